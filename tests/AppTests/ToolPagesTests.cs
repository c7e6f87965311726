using System;
using System.Data;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Views.Grid;
using DevExpress.XtraTreeList;
using Interfaces;
using Microsoft.Win32;
using Xunit;

// The tool pages, each on data made for the test: HKCU keys, temp folders, a process the test starts.
public class ToolPagesTests
{
	private static string NewName() => "h7test" + Guid.NewGuid().ToString("N");

	// Runs the action while a timer gives the answer to the message boxes it opens (the code's error reports close); returns how many it answered.
	internal static int Answering(Action action, DialogResult answer = DialogResult.Cancel)
	{
		int answered = 0;
		using (System.Windows.Forms.Timer closer = new System.Windows.Forms.Timer { Interval = 200 })
		{
			closer.Tick += (s, e) =>
			{
				foreach (Form box in Application.OpenForms.Cast<Form>().Where(f => f.GetType().Name.Contains("MessageBox")).ToArray())
				{
					box.DialogResult = answer;
					answered++;
				}
			};
			closer.Start();
			action();
		}
		return answered;
	}

	// Pumps the UI thread until the condition holds, closing the message boxes the code's error reports open.
	internal static bool PumpUntil(Func<bool> done, int milliseconds = 15000)
	{
		Answering(() =>
		{
			Stopwatch watch = Stopwatch.StartNew();
			while (!done() && watch.ElapsedMilliseconds < milliseconds)
			{
				Application.DoEvents();
				Thread.Sleep(20);
			}
		});
		return done();
	}

	[Fact]
	public void StartupScanner_ListsAnEntryOfTheUserKey()
	{
		// The Run keys' paths are hidden strings (empty here), so the scan reads the values of HKCU itself.
		string name = NewName();
		Registry.CurrentUser.SetValue(name, Path.Combine(Path.GetTempPath(), name + ".exe"));
		try
		{
			Assert.Contains(new StartupScanner().Scan(), e => e.Key == name);
		}
		finally
		{
			Registry.CurrentUser.DeleteValue(name, false);
		}
	}

	[Fact]
	public void StartupManager_ShowsAnEntryAndOpensAgainWithoutAnError()
	{
		string name = NewName();
		Registry.CurrentUser.SetValue(name, Path.Combine(Path.GetTempPath(), name + ".exe"));
		try
		{
			ModulePage[] pages = StartTests.Build();
			using (MainForm form = new MainForm(pages))
			{
				PageGridControl page = (PageGridControl)pages[1].Entries[0].Owner.GetContents()[0];
				// Opened as the ribbon opens it, then again from the dashboard's tile after another page: no error box.
				Assert.Equal(0, Answering(() =>
				{
					StartTests.Call(form, "ShowModule", typeof(PageGridControl));
					StartTests.Call(form, "ShowModule", typeof(ReportView));
					((DiskHealthPanel)pages[0].Entries[0].Owner.GetContents()[0]).ViewRequested(typeof(PageGridControl));
				}));
				GridView view = DialogTests.Field<GridView>(page, "gridView");
				Assert.Contains(DialogTests.Field<GridControl>(page, "gridControl").Rows.Cast<DataGridViewRow>(), row => Equals(view.GetRowCellValue((int)row.Tag, "1"), name));
			}
		}
		finally
		{
			Registry.CurrentUser.DeleteValue(name, false);
		}
	}

	[Fact]
	public void PathResolver_FindsAFileInThePathFoldersAndNormalisesSystemPaths()
	{
		string folder = Path.Combine(Path.GetTempPath(), NewName());
		Directory.CreateDirectory(folder);
		File.WriteAllText(Path.Combine(folder, "tool.exe"), "");
		string path = Environment.GetEnvironmentVariable("PATH");
		Environment.SetEnvironmentVariable("PATH", folder);
		try
		{
			MethodInfo find = typeof(StartupScanner).Assembly.GetType("PathResolver").GetMethod("FindInPath");
			Assert.Equal(Path.Combine(folder, "tool.exe"), find.Invoke(null, new object[] { "tool.exe" }));

			// A command line after syswow64 keeps its path; a bare file name lands in the system folder.
			MethodInfo normalize = find.DeclaringType.GetMethod("NormalizeSystemPath", BindingFlags.Static | BindingFlags.NonPublic);
			Assert.Equal("\\tool.exe", normalize.Invoke(null, new object[] { "SysWOW64\\tool.exe, 1" }));
			Assert.Equal(Environment.SystemDirectory + "\\tool.exe", normalize.Invoke(null, new object[] { "syswow64 tool.exe" }));
		}
		finally
		{
			Environment.SetEnvironmentVariable("PATH", path);
			Directory.Delete(folder, true);
		}
	}

	[Fact]
	public void ListLoader_SaveEntryWritesTheServiceStartValue()
	{
		string service = NewName();
		string path = @"SYSTEM\CurrentControlSet\Services\" + service;
		try
		{
			new ListLoader().SaveEntry(service, "manual");

			using (RegistryKey key = Registry.CurrentUser.OpenSubKey(path))
			{
				Assert.Equal(0, key.GetValue(""));
			}
		}
		finally
		{
			Registry.CurrentUser.DeleteSubKeyTree(path, false);
			Registry.Users.DeleteSubKeyTree(path, false);
		}
	}

	[Fact]
	public void ShellRegistry_ShowsAVerbInTheTreeAndDeletesIt()
	{
		string cls = NewName();
		ShellIntegration.ShellRegistry shell = new ShellIntegration.ShellRegistry();
		try
		{
			Assert.True(shell.RegisterVerb(cls, "h7verb", "Caption", "cmd"));
			using (TreeList tree = new TreeList())
			{
				shell.PopulateUserKeys(tree, @"Software\Classes\" + cls + @"\shell", "verbs", 0);

				Assert.Equal("h7verb", tree.Nodes[0].Nodes[0].GetValue(0));
			}
			shell.DeleteKeyTreeQuietly(Registry.CurrentUser, @"Software\Classes\" + cls);
			Assert.Null(Registry.CurrentUser.OpenSubKey(@"Software\Classes\" + cls));
		}
		finally
		{
			Registry.CurrentUser.DeleteSubKeyTree(@"Software\Classes\" + cls, false);
		}
	}

	[Fact]
	public void SystemToolsControl_FillsItsTreeWhenShown()
	{
		using (Form form = new Form())
		{
			SystemToolsControl page = new SystemToolsControl();
			form.Controls.Add(page);
			TreeList tree = (TreeList)typeof(SystemToolsControl).GetField("TreeList1", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(page);

			// Shown inside the pump, whose timer closes the error box a failed load opens.
			Assert.True(PumpUntil(() =>
			{
				if (!form.Visible)
				{
					form.Show();
				}
				return tree.Nodes.Count > 0;
			}, 3000));
		}
	}

	[Fact]
	public void SystemToolsControl_FocusedVerbEnablesDeleteAndLeavesTheTreeAfterIt()
	{
		// The page's shell keys are hidden strings (empty here), so its user group lists the keys at the root of HKCU.
		string name = NewName();
		Registry.CurrentUser.CreateSubKey(name + @"\command").SetValue("", "cmd");
		try
		{
			using (Form form = new Form())
			{
				SystemToolsControl page = (SystemToolsControl)StartTests.Build()[5].Entries.Last().Owner.GetContents()[0];
				form.Controls.Add(page);
				TreeList tree = DialogTests.Field<TreeList>(page, "TreeList1");
				BarItem delete = DialogTests.Field<BarItem>(page, "BarButtonItem2");
				Func<TreeNode> find = () => ((TreeView)tree).Nodes.Cast<TreeNode>().SelectMany(group => group.Nodes.Cast<TreeNode>()).FirstOrDefault(node => node.Text == name);
				Assert.True(PumpUntil(() =>
				{
					if (!form.Visible)
					{
						form.Show();
					}
					return find() != null;
				}, 3000));
				TreeNode verb = find();
				tree.SelectedNode = verb.Parent;
				Assert.False(delete.Enabled);

				tree.SelectedNode = verb;
				Assert.True(delete.Enabled);

				Answering(() => typeof(BarItem).GetMethod("PerformClick", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(delete, null), DialogResult.Yes);
				Assert.Null(find());
			}
		}
		finally
		{
			Registry.CurrentUser.DeleteSubKeyTree(name, false);
		}
	}

	[Fact]
	public void SystemToolsControl_CreateShortcutSavesAShortcutToTheFolder()
	{
		// What the send-to folder action does with the folder the user picks, here in the temp folder.
		string link = Path.Combine(Path.GetTempPath(), NewName() + ".lnk");
		Interfaces.IWshShortcut shortcut = (Interfaces.IWshShortcut)new SystemToolsControl().CreateShortcut(link);
		shortcut.TargetPath = Path.GetTempPath();
		shortcut.Save();

		Assert.Equal(Path.GetTempPath(), new Interfaces.IWshShortcut(link).TargetPath);
		File.Delete(link);
	}

	[Fact]
	public void ScanForm_UninstallRunsTheSelectedProgramsCommand()
	{
		// No uninstall key makes a record here (the value names are hidden strings, empty): the page gets one made for the test, in LoadEntries' columns.
		string name = NewName(), mark = Path.Combine(Path.GetTempPath(), name);
		using (Form form = new Form())
		{
			ScanForm page = new ScanForm();
			form.Controls.Add(page);
			form.Show();
			typeof(ScanForm).GetField("entries", BindingFlags.Static | BindingFlags.NonPublic).SetValue(null, new[] { new InstalledProgram { DisplayName = name, UninstallString = "/bin/sh -c \"echo done > " + mark + "\"" } });
			DataTable table = new DataTable();
			Array.ForEach(new[] { "image", "path", "size", "date", "fil", "publisher" }, column => table.Columns.Add(column, typeof(object)));
			table.Rows.Add(0, name, "", "", "", "");
			GridControl grid = DialogTests.Field<GridControl>(page, "gridControl");
			grid.DataSource = table;
			grid.Rows[0].Selected = true;

			DialogTests.Field<SimpleButton>(page, "uninstallButton").PerformClick();

			// The run ends with the page loading its list again.
			Assert.True(PumpUntil(() => grid.DataSource != table));
			Assert.True(File.Exists(mark));
			File.Delete(mark);
		}
	}

	[Fact]
	public void ScanEngine_RunsTheUninstallCommand()
	{
		string mark = Path.Combine(Path.GetTempPath(), NewName());
		int exitCode = -1;
		ManualResetEvent ended = new ManualResetEvent(false);
		ScanEngine engine = new ScanEngine("h7program", "/bin/sh -c \"echo done > " + mark + "\"");
		engine.AddFinishedHandler((s, e) => { exitCode = e.ExitCode(); ended.Set(); });

		engine.Start();

		Assert.True(ended.WaitOne(10000));
		Assert.Equal(0, exitCode);
		Assert.True(File.Exists(mark));
		File.Delete(mark);
	}

	[Fact]
	public void ScanControl_CleanupRunRaisesItsEvents()
	{
		using (Form form = new Form())
		{
			ScanControl page = new ScanControl();
			form.Controls.Add(page);
			form.Show();
			bool started = false, stopped = false;
			IRunable runable = page;
			runable.Started += (s, e) => started = true;
			runable.Stopped += (s, e) => stopped = true;

			runable.StartRun();

			Assert.True(started);
			Assert.True(PumpUntil(() => stopped));
		}
	}

	[Fact]
	public void ProcessTracker_ReportsAStartedAndEndedProcess()
	{
		long started = -1, stopped = -1;
		EventHandler<ProcessEventArgs> onStart = (s, e) => { if (e.Process.name == "sleep") started = e.Process.pid; };
		EventHandler<ProcessEventArgs> onStop = (s, e) => { if (e.Process.pid == started) stopped = e.Process.pid; };
		ProcessTracker.ProcessStarted += onStart;
		ProcessTracker.ProcessStopped += onStop;
		ProcessTracker.StartMonitoring();
		try
		{
			Thread.Sleep(1500);
			using (Process process = Process.Start("sleep", "30"))
			{
				Assert.True(SpinWait.SpinUntil(() => started == process.Id, 10000));
				process.Kill();
				Assert.True(SpinWait.SpinUntil(() => stopped == process.Id, 10000));
			}
		}
		finally
		{
			ProcessTracker.StopMonitoring();
			ProcessTracker.ProcessStarted -= onStart;
			ProcessTracker.ProcessStopped -= onStop;
		}
	}
}
