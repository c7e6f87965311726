using System;
using System.Collections.Generic;
using System.IO;

// The folder-usage scan (DiskUsagePanel): every file under the folder, reported in batches with its size.
public partial class DirectoryScanner : ItemBuffer<DiskItem>, ISourceRegistrable
{
	private const long WarningSize = 100000000;
	private readonly string folder;

	public DirectoryScanner(string folder)
	{
		this.folder = folder;
	}

	protected override void Check()
	{
		if (!Directory.Exists(folder))
		{
			return;
		}
		long total = 0;
		var batch = new List<DiskItem>();
		var pending = new Stack<string>();
		pending.Push(folder);
		while (pending.Count > 0)
		{
			string dir = pending.Pop();
			try
			{
				foreach (string sub in Directory.GetDirectories(dir))
				{
					if ((File.GetAttributes(sub) & FileAttributes.ReparsePoint) == 0)
					{
						pending.Push(sub);
					}
				}
				foreach (string file in Directory.GetFiles(dir))
				{
					long size = new FileInfo(file).Length;
					batch.Add(new DiskItem(file, size, true));
					if (total < WarningSize && total + size >= WarningSize)
					{
						RaiseWarning();
					}
					total += size;
				}
			}
			catch (Exception ex) when (ex is IOException || ex is UnauthorizedAccessException)
			{
				ErrorLogger.WriteToEventLog(ex);
			}
			if (batch.Count >= 100)
			{
				AddBatch(batch.ToArray());
				batch.Clear();
			}
		}
		AddBatch(batch.ToArray());
	}
}
