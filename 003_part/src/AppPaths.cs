global using Palette = AppPaths;
using System;
using System.Drawing;
using System.IO;

// The program's folders, colours and flags (the pages call the class Palette).
// AppInfo builds its folder paths from hidden strings, which are empty here, so the data folder is made from its names.
internal class AppPaths
{
	public static readonly string Version = AppInfo.Version;
	public static readonly int ad = AppInfo.VersionCode;
	public static readonly string z = AppInfo.ProductName;
	public static readonly string Edition = AppInfo.Edition;
	public static readonly Color PanelBackColor = AppInfo.PanelBackColor;
	public static readonly Color LabelTextColor = AppInfo.LabelTextColor;
	public static readonly Color ButtonForeColor = AppInfo.ForegroundColor;
	public static readonly Color MainFormTxtColor = AppInfo.HeaderTextColor;
	// The edition flag: false, so the licence and trial checks stay in force.
	public static readonly bool __n5feceb66ffc86f38d952786c = false;
	public static readonly bool __n6b86b273ff34fce19d6b804e = false;
	public static readonly bool IsDefragmenterRunning = false;
	public static readonly bool ShowExtendedInfo = false;
	public static readonly bool ReplaceCaptions = false;

	// The data folder, ending in a separator.
	public static string DataFolder()
	{
		return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), AppInfo.CompanyName, AppInfo.ProductName) + Path.DirectorySeparatorChar;
	}

	// The log file.
	public static string LogFile()
	{
		return DataFolder() + AppInfo.ProductName + ".log";
	}

	// The file the module list (the log dock panel) is kept in.
	public static string ModuleListFile()
	{
		return DataFolder() + "ModuleList.xml";
	}
}
