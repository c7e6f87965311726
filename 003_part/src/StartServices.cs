using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using Microsoft.Win32;

[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("AppTests")]

// The services AppStartup and MainForm call at start and at exit.

// Records the program under its company's key: the name and the program's id.
internal static class AppRegistrar
{
	public static void Register(string name, string value, Guid id)
	{
		using (RegistryKey key = Registry.CurrentUser.CreateSubKey(@"Software\" + AppInfo.CompanyName + @"\" + AppInfo.ProductName))
		{
			key.SetValue(name, value + id.ToString("B"));
		}
	}
}

// Start and end of the program's run: the process tracker runs while the program does; settings are written at the end.
internal static class AppLifecycle
{
	public static void Start() => ProcessTracker.StartMonitoring();

	public static void End()
	{
		ProcessTracker.StopMonitoring();
		SettingsStore.a();
	}
}

// Windows versions: Vista, and Windows 7 or later.
internal static class OsChecker
{
	private static Version Version => Environment.OSVersion.Platform == PlatformID.Win32NT ? Environment.OSVersion.Version : new Version(0, 0);

	public static bool IsVista() => Version.Major == 6 && Version.Minor == 0;

	public static bool IsWindows7OrLater() => Version >= new Version(6, 1);
}

// The main window's look: the program's colours and the form skins.
internal static class FormStyler
{
	public static void ApplyColors(Form form) => form.ForeColor = AppInfo.ForegroundColor;

	public static void EnableSkins() => DevExpress.Skins.SkinManager.EnableFormSkins();
}

// Start-up tasks: a module named on the command line (its type name) is opened once the main window listens.
internal static class StartupTasks
{
	private static Type requested;
	private static event EventHandler Requested;

	public static void ReadCommandLine() => requested = Environment.GetCommandLineArgs().Skip(1).Select(arg => typeof(StartupTasks).Assembly.GetType(arg.TrimStart('/', '-'))).FirstOrDefault(type => type != null);

	public static void RemoveHandlers() => Requested = null;

	public static void AddHandler(EventHandler handler)
	{
		Requested += handler;
		if (requested != null)
		{
			Requested(requested, EventArgs.Empty);
		}
	}

	public static void Clear()
	{
		requested = null;
		Requested = null;
	}
}

internal enum NotificationKind
{
	Debug,
	Info,
	Warning,
	Error
}

internal class NotificationMessage
{
	public NotificationMessage(string title, NotificationKind kind, string text, string details)
	{
		Title = title;
		Kind = kind;
		Text = text;
		Details = details;
	}

	public string Title { get; }
	public NotificationKind Kind { get; }
	public string Text { get; }
	public string Details { get; }

	public override string ToString() => $"{DateTime.Now:G} [{Kind}] {Title}: {Text} {Details}";
}

// Writes notifications into the log view (the main window's ModuleList).
internal static class Logger
{
	private static ModuleList view;

	public static void SetView(ModuleList logView) => view = logView;

	public static void Write(NotificationMessage message) => view?.Add(message.ToString());
}

// The recently used files, kept in the data folder.
internal static class RecentFiles
{
	public static readonly List<string> Items = new List<string>();

	public static void Load(string folder)
	{
		Items.Clear();
		if (File.Exists(folder + "RecentFiles.txt"))
		{
			Items.AddRange(File.ReadAllLines(folder + "RecentFiles.txt"));
		}
	}

	public static void Save(string folder) => File.WriteAllLines(folder + "RecentFiles.txt", Items);
}

namespace Scaners.Base
{
	// The items a user unchecked in the scanners, kept per data folder.
	internal class UnselectedItems
	{
		private static readonly Dictionary<string, UnselectedItems> lists = new Dictionary<string, UnselectedItems>();
		private readonly string file;
		public readonly HashSet<string> Items = new HashSet<string>();

		private UnselectedItems(string folder)
		{
			file = folder + "UnselectedItems.txt";
			if (File.Exists(file))
			{
				Items.UnionWith(File.ReadAllLines(file));
			}
		}

		public static UnselectedItems Get(string folder) => lists.TryGetValue(folder, out UnselectedItems list) ? list : lists[folder] = new UnselectedItems(folder);

		public void Save() => File.WriteAllLines(file, Items);
	}
}

internal enum WindowMessage
{
	Idle,
	Busy
}

// Shows a window busy while a job runs and idle again after.
internal static class WindowMessenger
{
	public static void Send(IntPtr handle, WindowMessage message)
	{
		Control window = Control.FromHandle(handle);
		if (window != null)
		{
			window.Cursor = message == WindowMessage.Busy ? Cursors.AppStarting : Cursors.Default;
		}
	}
}

// Opens an address in the user's browser.
internal class BrowserLauncher
{
	private readonly string url;

	public BrowserLauncher(string url)
	{
		this.url = url;
	}

	public void Launch() => Process.Start(new ProcessStartInfo(url) { UseShellExecute = true });
}

// The HDD Observer's backup of its settings: whether one is kept, dropping it (back to the defaults), and writing the settings.
internal static class SmartBackup
{
	private static string File => AppPaths.DataFolder() + "SmartBackup.xml";

	public static bool Exists() => System.IO.File.Exists(File);

	public static void Delete() => System.IO.File.Delete(File);

	public static void Save() => SettingsStore.a();
}

internal enum ExitKind
{
	Restart,
	Sleep,
	Shutdown
}

// Restarts, sends to sleep or shuts down the machine through the system's own command.
internal static class PowerActions
{
	public static void Run(ExitKind kind)
	{
		switch (kind)
		{
		case ExitKind.Restart:
			Process.Start("shutdown", "/r /t 0");
			break;
		case ExitKind.Sleep:
			Process.Start("rundll32.exe", "powrprof.dll,SetSuspendState 0,1,0");
			break;
		case ExitKind.Shutdown:
			Process.Start("shutdown", "/s /t 0");
			break;
		}
	}
}
