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

	public static SampleSource a()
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

	public double d() => windows;

	public double e() => windows + office + chrome;

	public double f() => office;

	public double g() => chrome;

	public double h() => e();

	public DateTime i() => lastCleanup;
}

// A row of ScanControl's size table: a(string) its place, a(double) its size, b(string) its group.
public class SampleItem
{
	private string name;
	private double size;
	private string group;

	public void a(string value) => name = value;

	public void a(double value) => size = value;

	public void b(string value) => group = value;

	public string a() => name;

	public double b() => size;

	public string c() => group;
}
