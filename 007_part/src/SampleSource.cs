using System;
using System.IO;
using System.Linq;

// The update-file cleanup's figures (ScanControl): the sizes in MB of the update downloads that the cleanup
// empties (Windows, Office, Chrome) and the date of the last cleanup, read from this machine's folders.
public class SampleSource
{
	private double windows;
	private double office;
	private double chrome;
	private DateTime lastCleanup;

	public static SampleSource Read()
	{
		string windowsFolder = Folder(Environment.SpecialFolder.Windows, @"SoftwareDistribution\Download");
		SampleSource source = new SampleSource
		{
			windows = SizeOf(windowsFolder),
			office = SizeOf(Folder(Environment.SpecialFolder.CommonProgramFiles, @"microsoft shared\ClickToRun\Updates")),
			chrome = SizeOf(Folder(Environment.SpecialFolder.LocalApplicationData, @"Google\Update\Download"))
		};
		source.lastCleanup = Directory.Exists(windowsFolder) ? Directory.GetLastWriteTime(windowsFolder) : default(DateTime);
		return source;
	}

	private static string Folder(Environment.SpecialFolder root, string path)
	{
		string folder = Environment.GetFolderPath(root);
		return folder == "" ? "" : Path.Combine(folder, path);
	}

	private static double SizeOf(string folder)
	{
		try
		{
			return folder == "" || !Directory.Exists(folder) ? 0 : new DirectoryInfo(folder).EnumerateFiles("*", SearchOption.AllDirectories).Sum(f => f.Length) / 1048576.0;
		}
		catch (Exception ex)
		{
			ErrorLogger.IgnoreException(ex);
			return 0;
		}
	}

	public double WindowsSize() => windows;

	public double TotalSize() => windows + office + chrome;

	public double OfficeSize() => office;

	public double ChromeSize() => chrome;

	public DateTime LastCleanup() => lastCleanup;
}

// A row of ScanControl's size table: its place, its size and its group.
public class SampleItem
{
	private string name;
	private double size;
	private string group;

	public void SetName(string value) => name = value;

	public void SetSize(double value) => size = value;

	public void SetGroup(string value) => group = value;

	public string GetName() => name;

	public double GetSize() => size;

	public string GetGroup() => group;
}
