using Interfaces;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

// A shortcut of the start-up folders (StartupScanner), through WSH's shell object: its target, which
// can be set and saved.
public class ShortcutFile
{
	private readonly IWshShortcut shortcut;

	public ShortcutFile(string path)
	{
		shortcut = (IWshShortcut)NewLateBinding.LateGet(Interaction.CreateObject("WScript.Shell"), null, "CreateShortcut", new object[] { path }, null, null, null);
	}

	public string GetTarget()
	{
		return shortcut.TargetPath;
	}

	public void SetTarget(string target)
	{
		shortcut.TargetPath = target;
	}

	public void Save()
	{
		shortcut.Save();
	}
}
