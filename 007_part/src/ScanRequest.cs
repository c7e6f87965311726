using System;
using System.IO;
using System.Threading;

// The system-drive check that SystemDrivePanel starts and cancels (b: running, Start, e: cancel) and whose
// progress it shows (c: percent done and files checked, d: finished); DiskHealthPanel asks for it as a view.
public class ScanRequest : BaseUserControl
{
	private volatile bool cancel;

	public bool b { get; private set; }

	public event EventHandler<StatusChangedArgs> c;

	public event EventHandler d;

	public void Start()
	{
		b = true;
		cancel = false;
		ThreadPool.QueueUserWorkItem(_ => Run(Path.GetPathRoot(Environment.SystemDirectory + Path.DirectorySeparatorChar)));
	}

	public void e()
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
			scanner.AddBatchHandler((s, A) => files += A.GetBatch().Length);
			scanner.RefreshEntries(false);
			c?.Invoke(this, new StatusChangedArgs((i + 1) * 100 / top.Length, files));
		}
		b = false;
		d?.Invoke(this, EventArgs.Empty);
	}
}

public class StatusChangedArgs : EventArgs
{
	public readonly int a;
	public readonly int b;

	public StatusChangedArgs(int percent, int files)
	{
		a = percent;
		b = files;
	}
}
