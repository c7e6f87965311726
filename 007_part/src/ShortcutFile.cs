using Interfaces;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

// A shortcut of the start-up folders (StartupScanner), through WSH's shell object: f() its target,
// d(target) sets it, j() saves it.
public class ShortcutFile
{
	private readonly IWshShortcut shortcut;

	public ShortcutFile(string path)
	{
		shortcut = (IWshShortcut)NewLateBinding.LateGet(Interaction.CreateObject("WScript.Shell"), null, "CreateShortcut", new object[] { path }, null, null, null);
	}

	public string f()
	{
		return shortcut.TargetPath;
	}

	public void d(string target)
	{
		shortcut.TargetPath = target;
	}

	public void j()
	{
		shortcut.Save();
	}
}
