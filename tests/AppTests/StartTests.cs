using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using Xunit;

// The program's start path: the pages SettingsPageBuilder builds and the main window made from them.
public class StartTests
{
	private static IEnumerable<T> Find<T>(Control root) => root.Controls.Cast<Control>().SelectMany(c => (c is T t ? new[] { t } : new T[0]).Concat(Find<T>(c)));

	private static object Call(object target, string name, params object[] args) => target.GetType().GetMethod(name, BindingFlags.Instance | BindingFlags.NonPublic).Invoke(target, args);

	private static ModulePage[] Build()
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
			Assert.IsType<NavigatorContent>(pages[0].a[0].f.c()[0]);
			Assert.IsType<ProfileDetailsPanel>(pages[0].a[1].f.c()[0]);
			Assert.Equal(new[] { typeof(PageGridControl), typeof(ReportView), typeof(ScanForm), typeof(TempFilesPanel), typeof(ScanControl), typeof(ScanRequest), typeof(SyncForm), typeof(PageDetailsControl) },
				pages[1].a.Select(entry => entry.f.c()[0].GetType()));
			Assert.Equal(4, pages[2].a[0].f.c().Length);
			Assert.IsType<ConfigurationPanel>(pages[2].a[3].f.c()[0]);
			Assert.IsType<SystemToolsControl>(pages[5].a.Last().f.c()[0]);
			Assert.All(pages, page => Assert.Equal(page.a.Count, page.bk.OfType<DevExpress.XtraBars.BarButtonItem>().Count()));
			Assert.Equal(pages.SelectMany(page => page.bk).Count(), pages.SelectMany(page => page.bk).Select(item => item.Id).Distinct().Count());
		}
	}

	[Fact]
	public void BooleanTweakControl_TogglesItsValueAndShowsItAfterAReload()
	{
		TweakCheckEdit check = Find<TweakCheckEdit>(Build()[2].a[0].f).First();
		bool before = check.Tweaker.Value;
		try
		{
			check.Checked = !check.Checked;
			Assert.Equal(!before, check.Tweaker.Value);
			Assert.Equal(!before, Find<TweakCheckEdit>(Build()[2].a[0].f).First().Checked);
		}
		finally
		{
			check.Tweaker.Value = before;
		}
	}

	[Fact]
	public void IntervalControl_WritesItsValue()
	{
		SpinEdit spin = Find<SpinEdit>(Build()[2].a[0].f.c()[2]).First();
		decimal before = spin.Value;
		decimal value = spin.Value == spin.Maximum ? spin.Minimum : spin.Maximum;
		try
		{
			spin.Value = value;
			Assert.Equal(value, Find<SpinEdit>(Build()[2].a[0].f.c()[2]).First().Value);
		}
		finally
		{
			spin.Value = before;
		}
	}

	[Fact]
	public void DashboardTile_OpensItsPageThroughShowModule()
	{
		ModulePage[] pages = Build();
		using (var form = new MainForm(pages))
		{
			var navigator = (NavigatorContent)pages[0].a[0].f.c()[0];
			navigator.ViewRequested(typeof(ScanForm));
			Assert.NotNull(pages[1].a[2].f.Parent);
			Assert.Same(pages[1], form.Ribbon.SelectedPage);
		}
	}

	[Fact]
	public void TimerRefresh_PutsTheSnapshotOnTheDashboard()
	{
		ModulePage[] pages = Build();
		using (var form = new MainForm(pages))
		{
			typeof(MainForm).GetField("shown", BindingFlags.Instance | BindingFlags.NonPublic).SetValue(form, true);
			Call(form, "OnTimerTick", form, EventArgs.Empty);
			Assert.Equal(MainForm.Data.GetDevices()[0].Label, Find<DeviceStatusPanel>(pages[0].a[0].f).Single().Title);
		}
	}

	[Fact]
	public void MainForm_RestoresTheWindowStateFromSettingsStore()
	{
		FormWindowState state = SettingsStore.a<FormWindowState>("MainWindowState", FormWindowState.Normal);
		int height = SettingsStore.a<int>("MainWindowHeight", 715);
		try
		{
			SettingsStore.b<FormWindowState>("MainWindowState", FormWindowState.Normal);
			SettingsStore.b<int>("MainWindowHeight", 777);
			using (var form = new MainForm(Build()))
			{
				Assert.Equal(777, form.Height);
			}
			SettingsStore.b<FormWindowState>("MainWindowState", FormWindowState.Maximized);
			using (var form = new MainForm(Build()))
			{
				Assert.Equal(FormWindowState.Maximized, form.WindowState);
			}
		}
		finally
		{
			SettingsStore.b<FormWindowState>("MainWindowState", state);
			SettingsStore.b<int>("MainWindowHeight", height);
		}
	}
}
