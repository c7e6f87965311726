// Stands in for Windows Script Host's shell object (ProgId WScript.Shell) and its shortcut (IWshShortcut),
// which COM would give on Windows. CreateObject("WScript.Shell") makes WshShell here. A shortcut is kept as a
// small text file (target path, then arguments) at the shortcut's path, and read back from it.
using System.IO;
using System.Runtime.InteropServices;

namespace Interfaces
{
	[ProgId("WScript.Shell")]
	public class WshShell
	{
		public IWshShortcut CreateShortcut(string pathLink)
		{
			return new IWshShortcut(pathLink);
		}
	}

	public class IWshShortcut
	{
		public IWshShortcut(string fullName)
		{
			FullName = fullName;
			if (File.Exists(fullName))
			{
				string[] lines = File.ReadAllLines(fullName);
				TargetPath = lines.Length > 0 ? lines[0] : "";
				Arguments = lines.Length > 1 ? lines[1] : "";
			}
		}

		public string FullName { get; }

		public string TargetPath { get; set; } = "";

		public string Arguments { get; set; } = "";

		public void Save()
		{
			File.WriteAllLines(FullName, new[] { TargetPath, Arguments });
		}
	}
}
