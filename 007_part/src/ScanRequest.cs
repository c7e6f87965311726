using System;
using System.IO;
using System.Threading;

// The system-drive check that SystemDrivePanel starts and cancels (IsRunning, Start, Cancel) and whose
// progress it shows (ProgressChanged: percent done and files checked; Finished); DiskHealthPanel asks for it as a view.
public class ScanRequest : BaseUserControl
{
	private volatile bool cancel;

	public bool IsRunning { get; private set; }

	public event EventHandler<StatusChangedArgs> ProgressChanged;

	public event EventHandler Finished;

	public void Start()
	{
		IsRunning = true;
		cancel = false;
		ThreadPool.QueueUserWorkItem(_ => Run(Path.GetPathRoot(Environment.SystemDirectory + Path.DirectorySeparatorChar)));
	}

	public void Cancel()
	{
		cancel = true;
	}

	private void Run(string root)
	{
		string[] top = new string[0];
		try
		{
			top = Directory.GetDirectories(root);
		}
		catch (Exception ex)
		{
			ErrorLogger.WriteToEventLog(ex);
		}
		int files = 0;
		for (int i = 0; i < top.Length && !cancel; i++)
		{
			var scanner = new DirectoryScanner(top[i]);
			scanner.AddBatchHandler((s, e) => files += e.GetBatch().Length);
			scanner.RefreshEntries(false);
			ProgressChanged?.Invoke(this, new StatusChangedArgs((i + 1) * 100 / top.Length, files));
		}
		IsRunning = false;
		Finished?.Invoke(this, EventArgs.Empty);
	}
}

public class StatusChangedArgs : EventArgs
{
	public readonly int Percent;
	public readonly int Files;

	public StatusChangedArgs(int percent, int files)
	{
		Percent = percent;
		Files = files;
	}
}
