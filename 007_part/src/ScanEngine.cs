using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using Microsoft.Win32;

// The uninstaller's run (ScanForm): runs a program's uninstall command, reports its exit code, then lists
// what the program left behind: its folders in the program and data folders, its keys under Software.
public class ScanEngine
{
	private readonly string name;
	private readonly string command;
	private event EventHandler<ScanProgressEventArgs> finished;

	public ScanEngine(string name, string command)
	{
		this.name = name;
		this.command = command;
	}

	public string GetName()
	{
		return name;
	}

	public void AddFinishedHandler(EventHandler<ScanProgressEventArgs> handler)
	{
		finished += handler;
	}

	/// <summary>Starts the uninstall command; the handlers hear its exit code when it ends.</summary>
	public void Start()
	{
		string[] parts = SplitCommand(command);
		Process process = new Process { StartInfo = new ProcessStartInfo(parts[0], parts[1]) { UseShellExecute = false }, EnableRaisingEvents = true };
		process.Exited += (s, args) => finished?.Invoke(this, new ScanProgressEventArgs(process.ExitCode));
		process.Start();
	}

	/// <summary>The program's folders that are still there.</summary>
	public IEnumerable<string> RemainingFolders()
	{
		return new[] { Environment.SpecialFolder.ProgramFiles, Environment.SpecialFolder.ProgramFilesX86, Environment.SpecialFolder.ApplicationData, Environment.SpecialFolder.LocalApplicationData, Environment.SpecialFolder.CommonApplicationData }
			.Select(Environment.GetFolderPath)
			.Where(folder => folder != "")
			.Select(folder => Path.Combine(folder, name))
			.Distinct()
			.Where(Directory.Exists);
	}

	/// <summary>The program's keys under Software that are still there.</summary>
	public IEnumerable<RegistryKey> RemainingKeys()
	{
		return new[] { Registry.CurrentUser, Registry.LocalMachine }
			.Select(root => root.OpenSubKey(@"Software\" + name))
			.Where(key => key != null);
	}

	/// <summary>The program and the arguments of a command line; a quoted program may hold spaces.</summary>
	internal static string[] SplitCommand(string commandLine)
	{
		string line = commandLine.Trim();
		int end = line.StartsWith("\"") ? line.IndexOf('"', 1) : line.IndexOf(' ');
		if (end < 0)
		{
			return new[] { line.Trim('"'), "" };
		}
		return new[] { line.Substring(0, end + (line.StartsWith("\"") ? 1 : 0)).Trim('"'), line.Substring(end + 1).Trim() };
	}
}

public class ScanProgressEventArgs : EventArgs
{
	private readonly int exitCode;

	public ScanProgressEventArgs(int exitCode)
	{
		this.exitCode = exitCode;
	}

	public int ExitCode()
	{
		return exitCode;
	}
}
