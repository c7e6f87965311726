// The texts the main window (MainForm) reads from its missing resource file, in their plainest form.
namespace ADIS.Properties
{
	internal static class Resources
	{
		internal const string MainWindowTitle = AppInfo.ProductName + " {0}{1} {2}";
		internal const string Version = AppInfo.Version;
		internal const string Beta = "";
		internal const string VersionMessage = AppInfo.FullProductName;
		internal const string Main = "drive.png";
		internal const string UpdateGlyph = "update.png";
		internal const string HDDObserver = "HDD Observer";
		internal const string Launch = "Launch";
		internal const string Stop = "Stop";
		internal const string Info = "Info";
		internal const string Tweaks = "Tweaks";
		internal const string Calendar = "Calendar";
		internal const string CalendarDescription = "Windows version";
		internal const string Update = "Update";
		internal const string UpdateMessage = "Trial: {0} days left";
		internal const string LogPanel = "Log";
		internal const string Empty = "Log: empty";
		internal const string CleanedFilesBeta = "Log: 1 entry";
		internal const string CleanedFiles = "Log: {0} entries";
		internal const string ScalingMessage = "The screen is scaled to {0}. Some windows may look wrong. Continue?";
		internal const string HistoryMessage = "Opening the version history...";
		internal const string AlvatixLink = AppInfo.ProductHomeUrl + "/";
		internal const string History = "history";
		internal const string Releases = "releases";
		internal const string UACIsEnabled = "User Account Control is on. Run as administrator?";
		internal const string ScanErrorMessage = "Scanning...";
		internal const string IsRunning = "is running. Exit anyway?";
		internal const string And = "and";
		internal const string AreRunning = "are running. Exit anyway?";
		internal const string SmartBackupMessage = "Keep the backup made by this session?";
		internal const string DonateMessage = "Trial: {0} days left";
		internal const string CleanQuestion = "Clear the log and recent files?";
		internal const string Clearing = "Clearing...";
		internal const string Cleared = "Cleared.";
		internal const string HDDObserverDefaults = "Restore the HDD Observer defaults?";
		internal const string Windows = "Windows version information";
		internal const string CheckVersion = "Check the Windows version in the system settings.";
		internal const string HelpCommand = "hh.exe";
		internal const string HelpArguments = "\"{0}\\Help.chm\"";
		internal const string ObserverCommand = "HDDObserver.exe";
		internal const string ObserverArguments = "\"{0}\"";
	}
}
