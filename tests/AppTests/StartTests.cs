using System;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using Interfaces;
using Microsoft.Win32;
using Xunit;

// The program's start path: the pages SettingsPageBuilder builds and the main window made from them.
public class StartTests
{
	private static IEnumerable<T> Find<T>(Control root) => root.Controls.Cast<Control>().SelectMany(c => (c is T t ? new[] { t } : new T[0]).Concat(Find<T>(c)));

	internal static object Call(object target, string name, params object[] args) => target.GetType().GetMethod(name, BindingFlags.Instance | BindingFlags.NonPublic).Invoke(target, args);

	internal static ModulePage[] Build()
	{
		using (var progress = new BuildProgress())
		{
			return SettingsPageBuilder.BuildPages(progress);
		}
	}

	[Fact]
	public void MainForm_OpensSixPagesWithTheirEntries()
	{
		ModulePage[] pages = Build();
		using (var form = new MainForm(pages))
		{
			Assert.Equal(6, form.Ribbon.Pages.Count);
			Assert.IsType<DiskHealthPanel>(pages[0].Entries[0].Owner.GetContents()[0]);
			Assert.IsType<ProfileDetailsPanel>(pages[0].Entries[1].Owner.GetContents()[0]);
			Assert.Equal(new[] { typeof(PageGridControl), typeof(ReportView), typeof(ScanForm), typeof(TempFilesPanel), typeof(ScanControl), typeof(ScanRequest), typeof(SyncForm), typeof(PageDetailsControl) },
				pages[1].Entries.Select(entry => entry.Owner.GetContents()[0].GetType()));
			Assert.Equal(4, pages[2].Entries[0].Owner.GetContents().Length);
			Assert.IsType<ConfigurationPanel>(pages[2].Entries[3].Owner.GetContents()[0]);
			Assert.IsType<SystemToolsControl>(pages[5].Entries.Last().Owner.GetContents()[0]);
			Assert.All(pages, page => Assert.Equal(page.Entries.Count, page.Items.OfType<DevExpress.XtraBars.BarButtonItem>().Count()));
			Assert.Equal(pages.SelectMany(page => page.Items).Count(), pages.SelectMany(page => page.Items).Select(item => item.Id).Distinct().Count());
		}
	}

	// Runs a test that writes HKCU\path\name through a tweak, then puts back what was there (keys it made too).
	private static void RestoringUserValue(string path, string name, Action test)
	{
		string kept = path;
		while (kept.Length > 0 && Registry.CurrentUser.OpenSubKey(kept) == null)
		{
			kept = kept.Substring(0, Math.Max(0, kept.LastIndexOf('\\')));
		}
		object before = Registry.CurrentUser.OpenSubKey(path)?.GetValue(name);
		RegistryValueKind kind = before == null ? RegistryValueKind.Unknown : Registry.CurrentUser.OpenSubKey(path).GetValueKind(name);
		try
		{
			test();
		}
		finally
		{
			if (kept != path)
			{
				Registry.CurrentUser.DeleteSubKeyTree(path.Substring(0, (path + "\\").IndexOf('\\', kept.Length + (kept.Length > 0 ? 1 : 0))));
			}
			else if (before == null)
			{
				Registry.CurrentUser.OpenSubKey(path, true).DeleteValue(name, false);
			}
			else
			{
				Registry.CurrentUser.OpenSubKey(path, true).SetValue(name, before, kind);
			}
		}
	}

	[Fact]
	public void BooleanTweakControl_TogglesItsValueAndShowsItAfterAReload()
	{
		const string path = @"Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced";
		Func<TweakCheckEdit> find = () => Find<TweakCheckEdit>(Build()[5].Entries[0].Owner).Single(check => check.Tweaker is UserDwordToggleTweak);
		RestoringUserValue(path, "DisableThumbnailOnNetworkFolders", () =>
		{
			TweakCheckEdit check = find();
			bool before = check.Checked;
			check.Checked = !before;
			Assert.Equal(before ? 0 : 1, Registry.CurrentUser.OpenSubKey(path).GetValue("DisableThumbnailOnNetworkFolders"));
			Assert.Equal(!before, find().Checked);
		});
	}

	[Fact]
	public void VistaOnlyTweakControl_IsDisabledUnlessOnVista()
	{
		Func<TweakCheckEdit> find = () => Build().SelectMany(page => page.Entries).SelectMany(entry => Find<TweakCheckEdit>(entry.Owner)).Single(check => check.Tweaker is VistaMachineTweak);
		bool before = VistaOnlyAttribute.IsOnVista;
		try
		{
			VistaOnlyAttribute.IsOnVista = OsChecker.IsVista() || OsChecker.IsWindows7OrLater();
			Assert.False(find().Enabled);
			VistaOnlyAttribute.IsOnVista = true;
			Assert.True(find().Enabled);
		}
		finally
		{
			VistaOnlyAttribute.IsOnVista = before;
		}
	}

	[Fact]
	public void IntervalControl_WritesItsValue()
	{
		const string path = @"Control Panel\Desktop";
		Func<SpinEdit> find = () => Find<SpinEdit>(Build()[2].Entries[0].Owner.GetContents()[2]).ElementAt(1);
		RestoringUserValue(path, "HungAppTimeout", () =>
		{
			SpinEdit spin = find();
			decimal value = spin.Value == spin.Maximum ? spin.Minimum : spin.Maximum;
			spin.Value = value;
			Assert.Equal(value.ToString(), Registry.CurrentUser.OpenSubKey(path).GetValue("HungAppTimeout"));
			Assert.Equal(value, find().Value);
		});
	}

	// A group's rows are as tall as their tallest control, in any column; one column takes any number of controls.
	[Fact]
	public void ColumnLayoutPanel_SizesItsRowsByTheTallestControlOfEachRow()
	{
		Func<int, Control> box = height => new Panel { Height = height };
		using (var group = new ColumnLayoutPanel("", box(20), box(20), box(80), box(20), box(30)))
		{
			Assert.Equal((int)((80 + 30) * 1.2), group.Controls.OfType<TableLayoutPanel>().Single().Height);
		}
		using (var group = new ColumnLayoutPanel("", 1, box(20), box(30), box(40)))
		{
			TableLayoutPanel table = group.Controls.OfType<TableLayoutPanel>().Single();
			Assert.Equal(3, table.RowCount);
			Assert.Equal((int)((20 + 30 + 40) * 1.2), table.Height);
		}
	}

	// The first-run download request refuses an empty name (it stays open, nothing is sent), then sends once both fields are filled.
	[Fact]
	public void FirstRunDialog_RefusesAnEmptyNameThenSendsItsTwoRequests()
	{
		var free = new TcpListener(IPAddress.Loopback, 0);
		free.Start();
		int port = ((IPEndPoint)free.LocalEndpoint).Port;
		free.Stop();
		var listener = new HttpListener();
		listener.Prefixes.Add($"http://*:{port}/");
		listener.Start();
		IWebProxy proxy = WebRequest.DefaultWebProxy;
		try
		{
			WebRequest.DefaultWebProxy = new WebProxy($"http://127.0.0.1:{port}/");
			bool openAfterRefusal = false;
			int step = 0;
			using (var timer = new Timer { Interval = 300 })
			{
				timer.Tick += (s, e) =>
				{
					SettingsDialog dialog = Application.OpenForms.OfType<SettingsDialog>().SingleOrDefault();
					if (dialog == null)
					{
						return;
					}
					if (step++ == 0)
					{
						DialogTests.Field<TextEdit>(dialog, "emailEdit").Text = "ann@example.com";
					}
					else
					{
						openAfterRefusal = dialog.Visible && dialog.DialogResult == DialogResult.None;
						DialogTests.Field<TextEdit>(dialog, "nameEdit").Text = "Ann";
					}
					DialogTests.Field<SimpleButton>(dialog, "requestButton").PerformClick();
				};
				timer.Start();
				Assert.True((bool)typeof(MainForm).GetMethod("ShowFirstRunDialog", BindingFlags.Static | BindingFlags.NonPublic).Invoke(null, null));
			}
			Assert.True(openAfterRefusal);
			var urls = new List<string>();
			for (int i = 0; i < 2; i++)
			{
				IAsyncResult next = listener.BeginGetContext(null, null);
				Assert.True(next.AsyncWaitHandle.WaitOne(10000));
				HttpListenerContext context = listener.EndGetContext(next);
				urls.Add(context.Request.Url.Query);
				context.Response.Close();
			}
			Assert.Equal(new[] { "?downloadName=PcSuite&firstName=Ann&lastName=&email=ann@example.com&message=&subscribe=true", "?downloadName=PcSuite_Portable&firstName=Ann&lastName=&email=ann@example.com&message=&subscribe=false" }, urls.OrderBy(url => url));
		}
		finally
		{
			WebRequest.DefaultWebProxy = proxy;
			listener.Close();
		}
	}

	[Fact]
	public void DashboardTile_OpensItsPageThroughShowModule()
	{
		ModulePage[] pages = Build();
		using (var form = new MainForm(pages))
		{
			var navigator = (DiskHealthPanel)pages[0].Entries[0].Owner.GetContents()[0];
			navigator.ViewRequested(typeof(ScanForm));
			Assert.NotNull(pages[1].Entries[2].Owner.Parent);
			Assert.Same(pages[1], form.Ribbon.SelectedPage);
		}
	}

	[Theory]
	[InlineData(typeof(PageGridControl))]
	[InlineData(typeof(SyncForm))]
	[InlineData(typeof(SystemToolsControl))]
	[InlineData(typeof(ScanForm))]
	[InlineData(typeof(ScanControl))]
	[InlineData(typeof(ProfileDetailsPanel))]
	[InlineData(typeof(ReportView))]
	[InlineData(typeof(PageDetailsControl))]
	[InlineData(typeof(TempFilesPanel))]
	public void ShowModule_OpensThePageInTheMainWindow(Type type)
	{
		ModulePage[] pages = Build();
		using (var form = new MainForm(pages))
		{
			ModuleEntry entry = pages.SelectMany(page => page.Entries).Single(item => item.Owner.GetContents()[0].GetType() == type);
			bool stopped = !(entry.Owner.GetContents()[0] is IRunable);
			if (entry.Owner.GetContents()[0] is IRunable runable)
			{
				// A page that runs when opened (the update-file cleanup) ends its run before the window goes.
				runable.Stopped += (s, e) => stopped = true;
			}
			Call(form, "ShowModule", type);
			Assert.NotNull(entry.Owner.Parent);
			Assert.True(ToolPagesTests.PumpUntil(() => stopped));
		}
	}

	[Fact]
	public void TimerRefresh_PutsTheSnapshotOnTheDashboardAndTheHardwarePageShown()
	{
		ModulePage[] pages = Build();
		using (var form = new MainForm(pages))
		{
			Call(form, "ShowModule", typeof(ProfileDetailsPanel));
			var name = (TextEdit)typeof(ProfileDetailsPanel).GetField("nameTextEdit", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(pages[0].Entries[1].Owner.GetContents()[0]);
			name.Text = "";
			typeof(MainForm).GetField("shown", BindingFlags.Instance | BindingFlags.NonPublic).SetValue(form, true);
			Call(form, "OnTimerTick", form, EventArgs.Empty);
			Assert.Equal(MainForm.Data.ItemInfos[0].Label, Find<DeviceStatusPanel>(pages[0].Entries[0].Owner).Single().Title);
			Assert.Equal(MainForm.Data.BiosInfo.Name, name.Text);
		}
	}

	[Fact]
	public void MainForm_RestoresTheWindowStateFromSettingsStore()
	{
		FormWindowState state = SettingsStore.GetValue<FormWindowState>("MainWindowState", FormWindowState.Normal);
		int height = SettingsStore.GetValue<int>("MainWindowHeight", 715);
		try
		{
			SettingsStore.SetValue<FormWindowState>("MainWindowState", FormWindowState.Normal);
			SettingsStore.SetValue<int>("MainWindowHeight", 777);
			using (var form = new MainForm(Build()))
			{
				Assert.Equal(777, form.Height);
			}
			SettingsStore.SetValue<FormWindowState>("MainWindowState", FormWindowState.Maximized);
			using (var form = new MainForm(Build()))
			{
				Assert.Equal(FormWindowState.Maximized, form.WindowState);
			}
		}
		finally
		{
			SettingsStore.SetValue<FormWindowState>("MainWindowState", state);
			SettingsStore.SetValue<int>("MainWindowHeight", height);
		}
	}

	// A page the window no longer shows is finalized, not disposed: its finalizer (Dispose(false)) leaves its run and controls alone.
	[Fact]
	public void ScannerPageLeftAfterItsRun_IsFinalizedWithoutStoppingAgain()
	{
		ModulePage[] pages = Build();
		using (var form = new MainForm(pages))
		{
			var page = (TempFilesPanel)pages[1].Entries[3].Owner.GetContents()[0];
			int stops = 0;
			page.Stopped += (s, e) => stops++;
			Call(form, "ShowModule", typeof(TempFilesPanel));
			Assert.True(ToolPagesTests.PumpUntil(() => stops == 1));
			Call(form, "ShowModule", typeof(ScanForm));
			typeof(Control).GetMethod("Dispose", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(page, new object[] { false });
			Assert.Equal(1, stops);
		}
	}

	// The scanner page's ribbon command starts a run while the page is idle; the run's pool thread changes the page's check boxes through the window's thread.
	[Fact]
	public void ScannerPageRibbonCommand_StartsARunThatChangesItsBoxesOnTheWindowsThread()
	{
		ModulePage[] pages = Build();
		using (var form = new MainForm(pages))
		{
			var page = (TempFilesPanel)pages[1].Entries[3].Owner.GetContents()[0];
			var box = (CheckEdit)DialogTests.Field<List<TweakerNode<DiskItem>>>(page, "nodes")[0].GetCheckBox();
			bool was = box.Checked;
			var threads = new List<int>();
			int stops = 0;
			box.EnabledChanged += (s, e) => threads.Add(System.Threading.Thread.CurrentThread.ManagedThreadId);
			page.Stopped += (s, e) => stops++;
			try
			{
				box.Checked = true;
				Assert.NotEqual(IntPtr.Zero, page.Handle); // its window made, as when the main window shows it
				Call(form, "ShowModule", typeof(TempFilesPanel));
				Assert.True(ToolPagesTests.PumpUntil(() => stops == 1));
				var command = pages[1].Items.OfType<DevExpress.XtraBars.BarCheckItem>().Single();
				Assert.True(command.Enabled);

				typeof(DevExpress.XtraBars.BarItem).GetMethod("PerformClick", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(command, null);
				Assert.True(ToolPagesTests.PumpUntil(() => stops == 2));
				Assert.NotEmpty(threads);
				Assert.All(threads, id => Assert.Equal(System.Threading.Thread.CurrentThread.ManagedThreadId, id));
			}
			finally
			{
				box.Checked = was;
			}
		}
	}
}
