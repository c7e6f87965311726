using System.Diagnostics;
using System.IO;

// ListLoader's text for a service's file: its description, empty when the file is missing.
public static class ValueFormatter
{
	public static string FileDescription(string path)
	{
		return File.Exists(path) ? FileVersionInfo.GetVersionInfo(path).FileDescription ?? "" : "";
	}
}
