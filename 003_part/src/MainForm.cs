/*
 * Hosts the application's module pages in a ribbon and swaps the selected entry's owner control
 * into the central panel, while a three-second timer polls a hardware monitor and pushes each
 * snapshot to the disk health panel and any observers. The constructor builds the designer layout,
 * finds the DiskHealthPanel and ScanRequest contents among the pages, registers the pages and
 * restores window and dock sizes, then binds the data source and adds one ribbon entry per drive
 * before starting the navigator. Timer ticks do nothing until the Shown handler finishes its
 * startup prompts and sets the shown flag. Every IRunable content is tracked while running, so the
 * window can post busy and idle messages and warn before closing. Closing saves the window state,
 * the dock panel size, the module list and recent files.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using DevExpress.XtraBars.Ribbon;
using Interfaces;
using System.Windows.Forms;
using ADIS.Properties;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using HDDObserver.Implementation;
using System.Drawing;
using DevExpress.XtraBars;
using DevExpress.XtraBars.Docking;
using Microsoft.Win32;

internal sealed partial class MainForm : RibbonForm, ISaveable
{
	/// <summary>
	/// Settings keys for the log dock panel. SaveWindowState writes all three; RestoreDockPanelSize
	/// reads back only width and height, with defaults of 930 and 170.
	/// </summary>
	private const string DockPanelStateKey = "MainDockPanelState";

	private const string DockPanelWidthKey = "MainDockPanelWidth";

	private const string DockPanelHeightKey = "MainDockPanelHeight";

	/// <summary>
	/// Static, so it is shared across instances. OnShown loads it from "FirstRunMessageShown"
	/// before that flag is set, so it is false on the first start and true afterwards;
	/// OnFormClosing reads it.
	/// </summary>
	private static bool startedBefore;

	/// <summary>
	/// Flipped on each of the first 12 shown ticks, so the update item alternates between a bare
	/// glyph and a glyph with a caption.
	/// </summary>
	private bool blinkUpdateItem = true;

	/// <summary>
	/// Must hold at least one page, because InitializeModules indexes pages[0] without a length
	/// check.
	/// </summary>
	private readonly ModulePage[] pages;

	/// <summary>
	/// The entry whose owner fills mainPanel. ActivateEntry returns early when it is asked for this
	/// entry again, and UpdateButtonStates presses only the buttons whose Tag is this object.
	/// </summary>
	private ModuleEntry currentEntry;

	/// <summary>
	/// RefreshData skips polling while this is null, even when dataEnabled is true.
	/// </summary>
	private HardwareMonitor dataSource;

	/// <summary>
	/// Counts only ticks after the form is shown; blinking stops once it passes 12, which is about
	/// 36 seconds at the 3000 ms interval.
	/// </summary>
	private int tickCount;

	private bool shown;

	/// <summary>
	/// These sinks are each null-checked in RefreshData, so any of them may be left unset.
	/// </summary>
	private PanelObserver[] panelObservers;

	private PanelObserver stateNotifier;

	private PanelObserver[] extraHooks;

	private DiskMonitor diskMonitor;

	private PanelObserver cacheSink;

	/// <summary>
	/// When false, RefreshData sends a null report to the navigator instead of polling.
	/// </summary>
	private bool dataEnabled;

	private readonly DiskHealthPanel navigator;

	/// <summary>
	/// Filled by the Started handlers and emptied by the Stopped handlers that WatchRunable
	/// attaches. It drives the idle message and the running-task warning on close.
	/// </summary>
	private readonly List<IRunable> runningRunables = new List<IRunable>();

	private IContainer components;

	private RibbonControl ribbonControl;

	private BarAndDockingController barController;

	private RibbonStatusBar statusBar;

	private BarButtonItem spareButtonItem;

	private RibbonPage tabsPage;

	private RibbonPageGroup tabsPageGroup;

	private BarButtonItem spareCalendarItem;

	private PopupMenu popupMenu;

	private BarButtonItem observerDefaultsItem;

	private BarButtonItem clearItem;

	private BarButtonItem aboutItem;

	private BarSubItem observerSubItem;

	private BarLinkContainerItem linkContainerItem;

	private BarButtonItem exitItem;

	private BarButtonItem restartItem;

	private BarButtonItem sleepItem;

	private BarButtonItem shutdownItem;

	private ApplicationMenu applicationMenu;

	private ImageList largeImages;

	private BarButtonItem calendarItem;

	private BarButtonGroup tabsButtonGroup;

	private DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit memoEditItem;

	private Timer refreshTimer;

	private DockManager dockManager;

	private DevExpress.XtraBars.Docking.DockPanel logDockPanel;

	private ControlContainer logPanelContainer;

	/// <summary>
	/// Lives inside the log dock panel. It is loaded from and saved to ModuleListFile, and its item
	/// count sets the panel caption.
	/// </summary>
	private ModuleList moduleList;

	private BarAndDockingController dockController;

	private AutoHideContainer autoHideContainer;

	private BarButtonItem observerItem;

	private PopupMenu dockPanelsMenu;

	private Panel mainPanel;

	private DevExpress.Utils.ImageCollection smallImages;

	private DevExpress.Utils.ImageCollection spareImages;

	private BarButtonItem updateItem;

	/// <summary>
	/// Read on closing to decide whether the running-task, backup and donate prompts appear. The
	/// getter returns true when the setting is absent.
	/// </summary>
	private static bool ConfirmExit
	{
		get
		{
			return SettingsStore.GetValue<bool>("ConfirmAppExit", true);
		}
		set
		{
			SettingsStore.SetValue<bool>("ShowBoostMessage", value);
		}
	}

	public MainForm(ModulePage[] modulePages)
	{
		InitializeComponent();
		pages = modulePages;
		// Looks only at the first entry of each page and at the first content of that entry's
		// owner. First throws InvalidOperationException if no DiskHealthPanel is found, so
		// construction fails.
		navigator = (DiskHealthPanel)modulePages
			.Select(page => page.Entries.First())
			.Select(entry => entry.Owner.GetContents().First())
			.First(content => content is DiskHealthPanel);
		// Unlike the navigator lookup, this searches every entry of every page, but still only the
		// first content of each owner.
		ScanRequest view = (ScanRequest)modulePages
			.SelectMany(page => page.Entries)
			.Select(entry => entry.Owner.GetContents().First())
			.First(content => content is ScanRequest);
		// Lets the health panel switch modules by type through the same matching that startup
		// tasks use.
		this.navigator.ViewRequested = this.ShowModule;
		this.navigator.HandleScanRequest(view);
		// Must run before LoadContent, because AddDiskPages appends to ribbonControl.Pages[0],
		// which this call fills.
		this.InitializeModules();
		FormStyler.ApplyColors(this);
		FormStyler.EnableSkins();
		base.HelpButton = false;
		observerItem.Visibility = BarItemVisibility.Never;
		// These skins override the ones set in InitializeComponent, which runs first.
		this.barController.LookAndFeel.SkinName = "DevExpress Dark Style";
		this.dockController.LookAndFeel.SkinName = "Office 2007 Green";
		this.ribbonControl.ColorScheme = RibbonControlColorScheme.Green;
		this.ribbonControl.RibbonStyle = RibbonControlStyle.MacOffice;
		this.ribbonControl.ShowFullScreenButton = DevExpress.Utils.DefaultBoolean.False;
		this.ribbonControl.AutoSaveLayoutToXmlPath = AppPaths.DataFolder() + "RibbonState.xml";
		this.ribbonControl.AutoSaveLayoutToXml = true;
		this.calendarItem.ItemClick += OnCalendarClick;
		// The designer sets the interval but not the handler; the Tick handler is attached only
		// here.
		this.refreshTimer.Interval = 3000;
		this.refreshTimer.Tick += new EventHandler(this.OnTimerTick);
		this.refreshTimer.Enabled = true;
		this.ApplyCaptions();
		this.UpdateStatusItems();
		// Replaces the MainWindowTitle text that InitializeModules set a few steps earlier.
		base.Text = Resources.VersionMessage;
		SettingsStore.SetValue<bool>("FirstWorkFlag", true);
		// Binding and drive pages are prepared before navigator.Start, so the navigator can
		// already hold drive 0's SMART info when it starts.
		this.LoadContent();
		this.navigator.Start();
	}

	/// <summary>
	/// Writes to the same file that InitializeModules loads and OnFormClosed also saves.
	/// </summary>
	public void Save()
	{
		this.moduleList.Save(AppPaths.ModuleListFile());
	}

	/// <summary>
	/// Overwrites the captions assigned in InitializeComponent with resource strings.
	/// </summary>
	private void ApplyCaptions()
	{
		this.observerSubItem.Caption = Resources.HDDObserver;
		this.exitItem.Caption = Resources.Launch;
		this.restartItem.Caption = Resources.Stop;
		this.sleepItem.Caption = Resources.Launch;
		this.shutdownItem.Caption = Resources.Stop;
		this.observerDefaultsItem.Caption = Resources.Info;
		this.clearItem.Caption = Resources.Info;
		this.aboutItem.Caption = Resources.Tweaks;
		this.observerItem.Caption = Resources.HDDObserver;
		this.calendarItem.Caption = Resources.Calendar;
		this.calendarItem.Description = Resources.CalendarDescription;
		this.updateItem.Caption = Resources.Update;
		this.logDockPanel.Text = Resources.LogPanel;
	}

	private void InitializeModules()
	{
		this.moduleList.AddChangedHandler(new EventHandler(this.OnModuleListChanged));
		this.moduleList.AddHideRequestedHandler(new EventHandler(this.OnModuleListHide));
		this.moduleList.Load(AppPaths.ModuleListFile());
		// Logger output from here on is routed into moduleList.
		Logger.SetView(this.moduleList);
		this.logDockPanel.HideSliding();
		base.Text = string.Format(Resources.MainWindowTitle, Resources.Version, Resources.Beta, AppPaths.Edition);
		RecentFiles.Load(AppPaths.DataFolder());
		Diagnostics2.a(new EventHandler(this.OnDiagnosticsChanged));
		// Removes any designer pages, so only module pages with items end up in the ribbon.
		this.ribbonControl.Pages.Clear();
		foreach (ModulePage page in this.pages)
		{
			// Pages without items are neither shown nor subscribed, but the loop below still scans
			// their entries for runables.
			if (page.Items.Count != 0)
			{
				page.Text = page.Text.ToUpperInvariant();
				this.ribbonControl.Pages.Add(page);
				page.ToolSelected += new EventHandler<EntryEventArgs>(this.OnEntrySelected);
				// Ribbon items must be registered here as well, or UpdateButtonStates will not
				// find their buttons.
				this.ribbonControl.Items.AddRange(page.Items.ToArray());
			}
		}
		for (int i = 0; i < this.pages.Length; i++)
		{
			foreach (ModuleEntry entry in this.pages[i].Entries)
			{
				foreach (BaseUserControl content in entry.Owner.GetContents())
				{
					if (content is IRunable runable)
					{
						this.WatchRunable(runable);
					}
				}
			}
		}
		// Raises the tool selection for the first entry of pages[0], so a module is selected as
		// soon as the form opens.
		if (this.pages[0].Entries.Count > 0)
		{
			this.pages[0].RaiseToolSelected(this.pages[0].Entries[0]);
		}
		this.mainPanel.BackColor = AppPaths.PanelBackColor;
		base.Shown += this.OnShown;
		base.FormClosed += this.OnFormClosed;
		this.RestoreWindowState();
		this.statusBar.AutoSize = false;
		this.statusBar.Height = 50;
		StartupTasks.RemoveHandlers();
		this.RestoreDockPanelSize();
		// The sender of a startup task request is passed to ShowModule as a module Type.
		StartupTasks.AddHandler(new EventHandler(this.OnStartupTaskRequested));
	}

	/// <summary>
	/// Both closures capture the runable itself, so Stopped removes the same instance that Started
	/// added. If Started fires twice, Remove drops only one copy.
	/// </summary>
	private void WatchRunable(IRunable runable)
	{
		runable.Started += delegate
		{
			try
			{
				runningRunables.Add(runable);
				WindowMessenger.Send(this.Handle, WindowMessage.Busy);
			}
			catch (Exception ex)
			{
				ErrorLogger.IgnoreException(ex);
			}
		};
		runable.Stopped += delegate
		{
			try
			{
				// The Handle is not touched once the form is disposing or disposed. Otherwise a
				// runable that stops during shutdown would access a handle that no longer exists.
				if (!base.Disposing && !base.IsDisposed)
				{
					this.runningRunables.Remove(runable);
					if (this.runningRunables.Count == 0)
					{
						WindowMessenger.Send(base.Handle, WindowMessage.Idle);
					}
				}
			}
			catch (Exception ex)
			{
				ErrorLogger.IgnoreException(ex);
			}
		};
	}

	private void AddDiskPages()
	{
		SmartReader reader = new SmartReader();
		// Init sits outside the try, so if it fails the exception reaches LoadContent's handler
		// and no drive is added.
		reader.Init();
		try
		{
			int driveNumber = 1;
			for (int i = 0; i < reader.HddCount; i++)
			{
				int index = i;
				HddInfo hddInfo = reader.Read(i);
				// Drives whose SMART data is not correct are skipped, and driveNumber counts only
				// the drives that are added. For example, if drive index 1 fails, indexes 0 and 2
				// are labelled "Drive 1" and "Drive 2".
				if (!hddInfo.IsSmartCorrect)
				{
					continue;
				}
				DiskContent content = new DiskContent(reader, index);
				content.AddStateChangedHandler(new EventHandler<StateChangedArgs>(this.OnDiskStateChanged));
				// Only physical index 0 feeds the navigator. If that drive is skipped, the
				// navigator gets no info here.
				if (index == 0)
				{
					this.navigator.SetHddInfo(hddInfo);
				}
				ModuleEntry entry = new ModuleEntry(new ContentGroup(new BaseUserControl[1] { content }), Resources.Main, $"Drive {driveNumber++}", Resources.Main, true);
				ModulePage page = (ModulePage)ribbonControl.Pages[0];
				// Records the item count before AddTool so that only the new items are registered.
				// For example, with 5 items before and 7 after, Skip(5) adds 2.
				int added = page.Items.Count;
				page.AddTool(entry);
				ribbonControl.Items.AddRange(page.Items.Skip(added).ToArray());
			}
		}
		catch (Exception ex)
		{
			// An exception on any drive ends the loop. Drives added before it stay in the ribbon.
			ErrorLogger.WriteToEventLog(ex);
		}
	}

	private void RefreshData()
	{
		try
		{
			if (dataEnabled)
			{
				if (dataSource != null)
				{
					// Every sink receives the same snapshot in a fixed order: navigator, panel
					// observers, state notifier, disk monitor, cache sink.
					Snapshot snapshot = dataSource.TakeSnapshot();
					if (snapshot != null)
					{
						navigator?.ShowReport(snapshot);
						if (panelObservers != null)
						{
							foreach (PanelObserver observer in panelObservers)
							{
								observer?.Update(snapshot);
							}
						}
						stateNotifier?.Update(snapshot);
						// diskMonitor receives only the snapshot's VideoAdapters collection and is
						// skipped when that collection is null.
						if (diskMonitor != null && snapshot.VideoAdapters != null)
						{
							diskMonitor.Update(snapshot.VideoAdapters);
						}
						cacheSink?.Update(snapshot);
					}
				}
				return;
			}
			navigator?.ShowReport(null);
		}
		catch (Exception ex)
		{
			// Any failure disables the timer for the rest of the session; nothing in this class
			// enables it again.
			refreshTimer.Enabled = false;
			ErrorLogger.ReportException(ex);
		}
	}

	private void OnModuleListChanged(object sender, EventArgs e)
	{
		int count = this.moduleList.Count();
		// For example, a count of 3 formats CleanedFiles with 3, a count of 1 uses
		// CleanedFilesBeta and 0 uses Empty.
		switch (count)
		{
		case 0:
			this.logDockPanel.Text = Resources.Empty;
			break;
		case 1:
			this.logDockPanel.Text = Resources.CleanedFilesBeta;
			break;
		default:
			this.logDockPanel.Text = string.Format(Resources.CleanedFiles, count);
			break;
		}
	}

	private void ShowModule(Type type)
	{
		foreach (ModulePage page in this.pages)
		{
			foreach (ModuleEntry item in page.Entries)
			{
				// An entry matches if its ItemType, its owner's first content type or its owner
				// type equals the requested type.
				if (item.ItemType != type && item.Owner.GetContents()[0].GetType() != type && item.Owner.GetType() != type)
				{
					continue;
				}
				// The method returns after the first match even if activation fails. A failed
				// activation neither starts the runable nor switches the ribbon page.
				if (this.ActivateEntry(item))
				{
					// Messages are pumped so the new panel can paint before the run starts. The
					// run starts only when the owner is Enabled.
					Application.DoEvents();
					if (item.Owner.GetContents()[0] is IRunable runable && item.Owner.Enabled)
					{
						runable.StartRun();
					}
					this.ribbonControl.SelectedPage = page;
				}
				return;
			}
		}
	}

	private void RestoreDockPanelSize()
	{
		try
		{
			int width = SettingsStore.GetValue<int>(DockPanelWidthKey, 930);
			int height = SettingsStore.GetValue<int>(DockPanelHeightKey, 170);
			this.logDockPanel.Size = new Size(width, height);
		}
		catch (Exception ex)
		{
			ErrorLogger.WriteToEventLog(ex);
		}
	}

	private void OnDiagnosticsChanged(object sender, EventArgs e)
	{
		UpdateStatusItems();
	}

	/// <summary>
	/// When the AppPaths flag is set, both items are shown with fixed captions. Otherwise
	/// Diagnostics2.b() decides whether both are hidden or both are shown.
	/// </summary>
	private void UpdateStatusItems()
	{
		if (AppPaths.__n5feceb66ffc86f38d952786c)
		{
			this.updateItem.Visibility = (this.calendarItem.Visibility = BarItemVisibility.Always);
			this.updateItem.Caption = "Version is locked, license is valid";
			this.calendarItem.Caption = "Constely Calendar";
		}
		else if (Diagnostics2.b())
		{
			this.updateItem.Visibility = (this.calendarItem.Visibility = BarItemVisibility.Never);
		}
		else
		{
			this.updateItem.Visibility = (this.calendarItem.Visibility = BarItemVisibility.Always);
		}
	}

	private void OnShown(object sender, EventArgs e)
	{
		try
		{
			// NotFirstWorkFlag stores the dialog's result, so cancelling the first-run dialog
			// makes it appear again on the next start.
			if (!SettingsStore.a<bool>("NotFirstWorkFlag", false))
			{
				SettingsStore.b<bool>("NotFirstWorkFlag", ShowFirstRunDialog());
				SettingsStore.b<bool>("ShowUACMessage", true);
			}
			Diagnostics2.b(true);
			// The application exits here unless RequestElevation returns true.
			if (Diagnostics2.d() && !RequestElevation())
			{
				Application.Exit();
				return;
			}
			if (!this.moduleList.IsHandleCreated)
			{
				this.moduleList.CreateControl();
			}
			MainForm.startedBefore = SettingsStore.a<bool>("FirstRunMessageShown", false);
			if (!MainForm.startedBefore)
			{
				MessageBoxes.d("enh_1_05");
				ShowHistoryMessage();
				SettingsStore.b<bool>("FirstRunMessageShown", true);
			}
			using (Graphics graphics = CreateGraphics())
			{
				float dpiX = graphics.DpiX;
				// The percentage is the DPI relative to 96. For example, 144 DPI gives 150%. The
				// prompt is shown once, whichever answer is given.
				if (dpiX > 96f && !SettingsStore.a<bool>("ScalingMessageShown", false))
				{
					if (MessageBoxes.b(string.Format(Resources.ScalingMessage, $"{dpiX / 96f * 100f:F0}%")) == DialogResult.Yes)
					{
						ProcessStartInfo startInfo = new ProcessStartInfo("ms-settings:display", "/screenresolution")
						{
							UseShellExecute = true
						};
						Process.Start(startInfo);
					}
					SettingsStore.b<bool>("ScalingMessageShown", true);
				}
			}
			if (Environment.MachineName.ToLower() == "devbox.example")
			{
				Logger.Write(new NotificationMessage("Attempt to start software", NotificationKind.Debug, "No license required", $"User authorization {(DateTime.Now - AppStartup.StartTime).TotalMilliseconds}"));
			}
			this.Activate();
			// Set last, so timer ticks begin refreshing only after every prompt above. If an
			// exception occurs first, the flag stays false and the timer never refreshes.
			shown = true;
		}
		catch (Exception ex)
		{
			ErrorLogger.b(ex);
		}
	}

	/// <summary>
	/// The two steps are guarded separately, so a failed data binding hides the side panels but the
	/// drive pages are still added.
	/// </summary>
	private void LoadContent()
	{
		try
		{
			this.BindDataSource();
		}
		catch (Exception ex)
		{
			navigator.HideSidePanels();
			ErrorLogger.ReportException(ex);
		}
		try
		{
			this.AddDiskPages();
		}
		catch (Exception ex2)
		{
			ErrorLogger.ReportException(ex2);
		}
	}

	private static void ShowHistoryMessage()
	{
		try
		{
			WaitDialog.Execute(null, Resources.HistoryMessage, delegate
			{
				Application.DoEvents();
				new BrowserLauncher($"{Resources.AlvatixLink}{Resources.History}").Launch();
			});
		}
		catch (Exception ex)
		{
			ErrorLogger.ReportException(ex);
		}
	}

	/// <summary>
	/// Returns true only when the first condition holds and the user confirms both dialogs; in
	/// every other case it returns false.
	/// </summary>
	private static bool RequestElevation()
	{
		if (!Diagnostics2.b() && Diagnostics2.a() <= 0)
		{
			if (MessageBoxes.b(Resources.UACIsEnabled) == DialogResult.Yes && ConfirmationDialog.b() == DialogResult.OK)
			{
				return true;
			}
			return false;
		}
		return false;
	}

	private static bool ShowFirstRunDialog()
	{
		SettingsDialog dialog = new SettingsDialog(AppPaths.__n5feceb66ffc86f38d952786c);
		return dialog.ShowDialog() == DialogResult.OK;
	}

	/// <summary>
	/// Runs after OnFormClosing, which has already saved the window and dock state. This handler
	/// closes the registry root keys and persists the module list, unselected items and recent
	/// files.
	/// </summary>
	private void OnFormClosed(object sender, FormClosedEventArgs e)
	{
		Registry.ClassesRoot.Close();
		Registry.CurrentUser.Close();
		Registry.LocalMachine.Close();
		Registry.Users.Close();
		Registry.CurrentConfig.Close();
		this.moduleList.Save(AppPaths.ModuleListFile());
		Scaners.Base.UnselectedItems.Get(AppPaths.DataFolder()).Save();
		RecentFiles.Save(AppPaths.DataFolder());
	}

	private void OnEntrySelected(object sender, EntryEventArgs e)
	{
		try
		{
			// Long jobs run inside a WaitDialog, except primary entries while the AppPaths flag is
			// set. Those go straight to ActivateEntry, which shows a details dialog for them.
			if (e.Tool.Owner.IsLongJob() && (!e.Tool.IsPrimary || !AppPaths.__n5feceb66ffc86f38d952786c))
			{
				WaitDialog.Execute(this, Resources.ScanErrorMessage, delegate
				{
					this.ActivateEntry(e.Tool);
				});
			}
			else
			{
				this.ActivateEntry(e.Tool);
			}
		}
		catch (Exception ex)
		{
			ErrorLogger.ReportException(ex);
		}
	}

	private bool ActivateEntry(ModuleEntry entry)
	{
		try
		{
			// Primary entries under the flag show a details dialog instead and return false, so
			// ShowModule neither starts them nor switches the page.
			if (entry.IsPrimary && AppPaths.__n5feceb66ffc86f38d952786c)
			{
				new DetailsDialog(entry.Caption).ShowDialog();
				this.UpdateButtonStates();
				return false;
			}
			// Re-selecting the current entry returns true without rebuilding the panel or
			// restarting its contents.
			if (this.currentEntry == entry)
			{
				return true;
			}
			this.currentEntry = entry;
			entry.Owner.SetCaption(entry.Caption + entry.Description);
			this.UpdateButtonStates();
			Application.DoEvents();
			// The old owner is removed before the new one is docked. The DoEvents calls let the UI
			// repaint between the button update, the swap and starting the contents.
			this.mainPanel.Controls.Clear();
			entry.Owner.Size = this.mainPanel.ClientSize;
			entry.Owner.Location = new Point(0, 0);
			entry.Owner.Dock = DockStyle.Fill;
			this.mainPanel.Controls.Add(entry.Owner);
			Application.DoEvents();
			entry.Owner.StartContents();
			entry.Owner.RefreshContents();
		}
		catch (Exception ex)
		{
			ErrorLogger.ReportException(ex);
			return false;
		}
		return true;
	}

	private void UpdateButtonStates()
	{
		for (int i = 0; i < ribbonControl.Items.Count; i++)
		{
			if (!(ribbonControl.Items[i] is BarButtonItem barButtonItem))
			{
				continue;
			}
			// Uses reference equality against currentEntry, so at most the buttons tagged with
			// that entry are pressed. Items other than BarButtonItem are skipped.
			barButtonItem.Down = barButtonItem.Tag == currentEntry;
		}
	}

	private void OnFormClosing(object sender, FormClosingEventArgs e)
	{
		try
		{
			// The closing prompts below run only when ConfirmExit is true. Window state is saved
			// either way unless the user cancels.
			StartupTasks.Clear();
			if (ConfirmExit)
			{
				IRunable[] running = this.runningRunables.ToArray();
				if (running.Length != 0)
				{
					// For example, runables A, B and C produce "A, B And C AreRunning" from the
					// resource words, while a single runable A produces "A IsRunning".
					string text = running[0].RunableName + " " + Resources.IsRunning;
					if (running.Length > 1)
					{
						text = string.Join(", ", running.Take(running.Length - 1).Select(runable => runable.RunableName)) + " " + Resources.And + " " + running[running.Length - 1].RunableName;
						text = text + " " + Resources.AreRunning;
					}
					if (MessageBoxes.QuestionYesNo(text) != DialogResult.Yes)
					{
						e.Cancel = true;
						return;
					}
				}
				if (SmartBackup.Exists())
				{
					DialogResult result = MessageBoxes.ShowQuestion(Resources.SmartBackupMessage, MessageBoxButtons.YesNoCancel);
					// Cancel aborts closing; No deletes the backup and then saves; Yes leaves the
					// backup as it is.
					switch (result)
					{
					case DialogResult.Cancel:
						e.Cancel = true;
						return;
					case DialogResult.No:
						SmartBackup.Delete();
						SmartBackup.Save();
						break;
					}
				}
				if (MainForm.startedBefore && !Diagnostics2.b() && !AppPaths.__n5feceb66ffc86f38d952786c)
				{
					new SplashForm(string.Format(Resources.DonateMessage, Diagnostics2.a())).ShowDialog();
				}
			}
			this.SaveWindowState();
			SHChangeNotify(134217728u, 0u, IntPtr.Zero, IntPtr.Zero);
		}
		catch (Exception ex)
		{
			ErrorLogger.ReportException(ex);
		}
	}

	/// <summary>
	/// Size and location are stored only in the Normal state. A minimized state is never stored, so
	/// the previous Normal or Maximized value is kept.
	/// </summary>
	private void SaveWindowState()
	{
		if (base.WindowState == FormWindowState.Normal)
		{
			SettingsStore.SetValue<int>("MainWindowLocationX", base.Location.X);
			SettingsStore.SetValue<int>("MainWindowLocationY", base.Location.Y);
			SettingsStore.SetValue<int>("MainWindowWidth", base.Width);
			SettingsStore.SetValue<int>("MainWindowHeight", base.Height);
		}
		if (base.WindowState != FormWindowState.Minimized)
		{
			SettingsStore.SetValue<FormWindowState>("MainWindowState", base.WindowState);
		}
		SettingsStore.SetValue<DockVisibility>(DockPanelStateKey, this.logDockPanel.Visibility);
		SettingsStore.SetValue<int>(DockPanelWidthKey, this.logDockPanel.Size.Width);
		SettingsStore.SetValue<int>(DockPanelHeightKey, this.logDockPanel.Size.Height);
		SettingsStore.a();
	}

	/// <summary>
	/// Size and location are applied only when the restored state is Normal, with defaults of
	/// 1005×715 at (50,50).
	/// </summary>
	private void RestoreWindowState()
	{
		try
		{
			base.WindowState = SettingsStore.GetValue<FormWindowState>("MainWindowState", FormWindowState.Normal);
			if (base.WindowState == FormWindowState.Normal)
			{
				base.Width = SettingsStore.GetValue<int>("MainWindowWidth", 1005);
				base.Height = SettingsStore.GetValue<int>("MainWindowHeight", 715);
				base.Location = new Point(SettingsStore.GetValue<int>("MainWindowLocationX", 50), SettingsStore.GetValue<int>("MainWindowLocationY", 50));
			}
		}
		catch (Exception ex)
		{
			ErrorLogger.WriteToEventLog(ex);
		}
	}

	private void OnAboutClick(object sender, ItemClickEventArgs e)
	{
		new AboutDialog().ShowDialog();
	}

	private void OnClearClick(object sender, ItemClickEventArgs e)
	{
		if (MessageBoxes.QuestionYesNo(Resources.CleanQuestion) == DialogResult.Yes)
		{
			WaitDialog.Execute(null, Resources.Clearing, delegate
			{
				new BrowserLauncher($"{Resources.AlvatixLink}{Resources.Releases}").Launch();
			});
			MessageBoxes.c(Resources.Cleared);
		}
	}

	private void OnResetObserverClick(object sender, ItemClickEventArgs e)
	{
		if (MessageBoxes.QuestionYesNo(Resources.HDDObserverDefaults) == DialogResult.Yes)
		{
			SmartBackup.Delete();
		}
	}

	private void OnExitClick(object sender, ItemClickEventArgs e)
	{
		ConfirmExit = false;
		base.Close();
	}

	/// <summary>
	/// The power action is requested before Close, so the closing handlers still run afterwards.
	/// </summary>
	private void OnRestartClick(object sender, ItemClickEventArgs e)
	{
		ConfirmExit = false;
		PowerActions.Run(ExitKind.Restart);
		base.Close();
	}

	private void OnSleepClick(object sender, ItemClickEventArgs e)
	{
		ConfirmExit = false;
		PowerActions.Run(ExitKind.Sleep);
		base.Close();
	}

	private void OnShutdownClick(object sender, ItemClickEventArgs e)
	{
		ConfirmExit = false;
		PowerActions.Run(ExitKind.Shutdown);
		base.Close();
	}

	private static void ShowVersionInfo()
	{
		if (AppPaths.__n5feceb66ffc86f38d952786c)
		{
			ShowWindowsVersion();
		}
		else
		{
			ConfirmationDialog.b();
		}
	}

	/// <summary>
	/// Tries the Windows about settings page first, then winver through cmd, and finally shows a
	/// message box if both launches throw.
	/// </summary>
	private static void ShowWindowsVersion()
	{
		try
		{
			Process.Start("ms-settings:about");
		}
		catch
		{
			try
			{
				Process.Start("cmd.exe", "/c winver");
			}
			catch
			{
				MessageBoxes.c($"Unable to launch {Resources.Windows}" + Environment.NewLine + Resources.CheckVersion);
			}
		}
	}

	private void OnTimerTick(object sender, EventArgs e)
	{
		try
		{
			if (!shown)
			{
				return;
			}
			RefreshData();
			tickCount++;
			// In this case the glyph and caption are cleared on every tick, although tickCount has
			// already been incremented.
			if (!AppPaths.__n5feceb66ffc86f38d952786c && Diagnostics2.b())
			{
				this.updateItem.Glyph = null;
				this.updateItem.Caption = null;
				return;
			}
			// Trace: tick 1 shows the glyph without a caption, tick 2 adds the caption, and so on.
			// Tick 12 is even, so the caption stays visible once blinking stops.
			if (tickCount <= 12)
			{
				if (blinkUpdateItem)
				{
					this.updateItem.Caption = null;
					Bitmap glyph = ImageLoader.GetBitmap(Resources.UpdateGlyph);
					this.updateItem.Glyph = glyph;
				}
				else
				{
					Bitmap glyph = ImageLoader.GetBitmap(Resources.UpdateGlyph);
					this.updateItem.Glyph = glyph;
					string caption = AppPaths.__n5feceb66ffc86f38d952786c ? "Version is locked, license is valid" : string.Format(Resources.UpdateMessage, Diagnostics2.a());
					this.updateItem.Caption = caption;
				}
				blinkUpdateItem = !blinkUpdateItem;
			}
		}
		catch (Exception ex)
		{
			refreshTimer.Enabled = false;
			ErrorLogger.ReportException(ex);
		}
	}

	private void OnUpdateClick(object sender, ItemClickEventArgs e)
	{
		ShowVersionInfo();
	}

	private void OnDockMouseMove(object sender, MouseEventArgs e)
	{
	}

	private void OnHelpButtonClicked(object sender, CancelEventArgs e)
	{
		try
		{
			// HelpArguments is formatted with the executable's directory; any launch failure is
			// reported, not thrown.
			string directory = Path.GetDirectoryName(Application.ExecutablePath);
			string arguments = string.Format(Resources.HelpArguments, directory);
			Process.Start(Resources.HelpCommand, arguments);
		}
		catch (Exception ex)
		{
			ErrorLogger.ReportException(ex);
		}
	}

	private void OnObserverClick(object sender, ItemClickEventArgs e)
	{
		try
		{
			string directory = Path.GetDirectoryName(Application.ExecutablePath);
			string arguments = string.Format(Resources.ObserverArguments, directory);
			Process.Start(Resources.ObserverCommand, arguments);
		}
		catch (Exception ex)
		{
			ErrorLogger.ReportException(ex);
		}
	}

	protected override void Dispose(bool disposing)
	{
		if (disposing && this.components != null)
		{
			this.components.Dispose();
		}
		base.Dispose(disposing);
	}

	/// <summary>
	/// Designer layout. The captions set here are overwritten by ApplyCaptions, and the timer's
	/// Tick handler is attached in the constructor. Item Id values stay within MaxItemId (39).
	/// </summary>
	private void InitializeComponent()
	{
		this.components = new Container();
		ComponentResourceManager resources = new ComponentResourceManager(typeof(MainForm));
		ribbonControl = new RibbonControl();
		applicationMenu = new ApplicationMenu(components);
		observerSubItem = new BarSubItem();
		exitItem = new BarButtonItem();
		restartItem = new BarButtonItem();
		sleepItem = new BarButtonItem();
		shutdownItem = new BarButtonItem();
		observerDefaultsItem = new BarButtonItem();
		clearItem = new BarButtonItem();
		aboutItem = new BarButtonItem();
		observerItem = new BarButtonItem();
		barController = new BarAndDockingController(components);
		smallImages = new DevExpress.Utils.ImageCollection(components);
		linkContainerItem = new BarLinkContainerItem();
		calendarItem = new BarButtonItem();
		updateItem = new BarButtonItem();
		largeImages = new ImageList(components);
		memoEditItem = new DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit();
		statusBar = new RibbonStatusBar();
		popupMenu = new PopupMenu(components);
		spareButtonItem = new BarButtonItem();
		tabsPage = new RibbonPage();
		tabsPageGroup = new RibbonPageGroup();
		spareCalendarItem = new BarButtonItem();
		tabsButtonGroup = new BarButtonGroup();
		refreshTimer = new Timer(components);
		dockManager = new DockManager(components);
		autoHideContainer = new AutoHideContainer();
		logDockPanel = new DevExpress.XtraBars.Docking.DockPanel();
		logPanelContainer = new ControlContainer();
		moduleList = new ModuleList();
		dockController = new BarAndDockingController(components);
		dockPanelsMenu = new PopupMenu(components);
		mainPanel = new Panel();
		spareImages = new DevExpress.Utils.ImageCollection(components);
		((System.ComponentModel.ISupportInitialize)ribbonControl).BeginInit();
		((System.ComponentModel.ISupportInitialize)applicationMenu).BeginInit();
		((System.ComponentModel.ISupportInitialize)barController).BeginInit();
		((System.ComponentModel.ISupportInitialize)smallImages).BeginInit();
		((System.ComponentModel.ISupportInitialize)memoEditItem).BeginInit();
		((System.ComponentModel.ISupportInitialize)popupMenu).BeginInit();
		((System.ComponentModel.ISupportInitialize)dockManager).BeginInit();
		autoHideContainer.SuspendLayout();
		logDockPanel.SuspendLayout();
		logPanelContainer.SuspendLayout();
		((System.ComponentModel.ISupportInitialize)dockController).BeginInit();
		((System.ComponentModel.ISupportInitialize)dockPanelsMenu).BeginInit();
		((System.ComponentModel.ISupportInitialize)spareImages).BeginInit();
		SuspendLayout();
		ribbonControl.ApplicationButtonDropDownControl = applicationMenu;
		ribbonControl.Categories.AddRange(new BarManagerCategory[2]
		{
			new BarManagerCategory("HDDObserver", new Guid("3e6ece56-11c1-418c-aa15-006f78381996")),
			new BarManagerCategory("Tabs", new Guid("4708afd7-3614-4f29-b9ff-066be4f1bf1a"))
		});
		ribbonControl.Controller = barController;
		ribbonControl.ExpandCollapseItem.Id = 0;
		ribbonControl.Images = smallImages;
		ribbonControl.Items.AddRange(new BarItem[13]
		{
			ribbonControl.ExpandCollapseItem,
			observerDefaultsItem,
			clearItem,
			aboutItem,
			observerSubItem,
			linkContainerItem,
			exitItem,
			restartItem,
			sleepItem,
			shutdownItem,
			calendarItem,
			observerItem,
			updateItem
		});
		ribbonControl.LargeImages = largeImages;
		ribbonControl.Location = new Point(0, 0);
		ribbonControl.MaxItemId = 39;
		ribbonControl.Name = "ribbonControl1";
		ribbonControl.RepositoryItems.AddRange(new DevExpress.XtraEditors.Repository.RepositoryItem[1] { memoEditItem });
		ribbonControl.ShowPageHeadersMode = ShowPageHeadersMode.Hide;
		ribbonControl.Size = new Size(928, 54);
		ribbonControl.StatusBar = statusBar;
		ribbonControl.Toolbar.ItemLinks.Add(observerSubItem);
		ribbonControl.Toolbar.ItemLinks.Add(observerDefaultsItem);
		ribbonControl.Toolbar.ItemLinks.Add(aboutItem);
		ribbonControl.Toolbar.ItemLinks.Add(observerItem);
		applicationMenu.ItemLinks.Add(observerSubItem);
		applicationMenu.ItemLinks.Add(observerDefaultsItem);
		applicationMenu.ItemLinks.Add(exitItem);
		applicationMenu.ItemLinks.Add(clearItem);
		applicationMenu.ItemLinks.Add(aboutItem);
		applicationMenu.ItemLinks.Add(observerItem);
		applicationMenu.Name = "applicationMenu1";
		applicationMenu.Ribbon = ribbonControl;
		applicationMenu.ShowRightPane = true;
		observerSubItem.Caption = "HDDOb&server";
		observerSubItem.Id = 19;
		observerSubItem.ImageIndex = 0;
		observerSubItem.LargeImageIndex = 4;
		observerSubItem.LinksPersistInfo.AddRange(new LinkPersistInfo[4]
		{
			new LinkPersistInfo(exitItem),
			new LinkPersistInfo(restartItem),
			new LinkPersistInfo(sleepItem),
			new LinkPersistInfo(shutdownItem)
		});
		observerSubItem.MenuDrawMode = MenuDrawMode.LargeImagesText;
		observerSubItem.Name = "barSubItem1";
		observerSubItem.RibbonStyle = RibbonItemStyles.Large;
		exitItem.Caption = "&Classic report";
		exitItem.Id = 21;
		exitItem.Name = "barSubItem11";
		exitItem.ItemClick += new ItemClickEventHandler(OnExitClick);
		restartItem.Caption = "&Report";
		restartItem.Id = 22;
		restartItem.Name = "barSubItem2";
		restartItem.ItemClick += new ItemClickEventHandler(OnRestartClick);
		sleepItem.Caption = "&Classic report";
		sleepItem.Id = 23;
		sleepItem.Name = "barSubItem21";
		sleepItem.ItemClick += new ItemClickEventHandler(OnSleepClick);
		shutdownItem.Caption = "&Report";
		shutdownItem.Id = 24;
		shutdownItem.LargeGlyph = (Image)resources.GetObject("barSubItem22.LargeGlyph");
		shutdownItem.Name = "barSubItem22";
		shutdownItem.ItemClick += new ItemClickEventHandler(OnShutdownClick);
		observerDefaultsItem.Caption = "&Scan";
		observerDefaultsItem.Id = 16;
		observerDefaultsItem.ImageIndex = 1;
		observerDefaultsItem.LargeGlyph = (Image)resources.GetObject("barButtonItem1.LargeGlyph");
		observerDefaultsItem.Name = "barButtonItem1";
		observerDefaultsItem.ItemClick += OnResetObserverClick;
		clearItem.Caption = "&About";
		clearItem.Id = 17;
		clearItem.Name = "barButtonItem2";
		clearItem.ItemClick += OnClearClick;
		aboutItem.Alignment = BarItemLinkAlignment.Right;
		aboutItem.Caption = "&About";
		aboutItem.Id = 18;
		aboutItem.ImageIndex = 2;
		aboutItem.LargeGlyph = (Image)resources.GetObject("barButtonItem3.LargeGlyph");
		aboutItem.Name = "barButtonItem3";
		aboutItem.ItemClick += this.OnAboutClick;
		observerItem.Caption = "&Scan";
		observerItem.Id = 37;
		observerItem.ImageIndex = 3;
		observerItem.Name = "barButtonItem4";
		observerItem.ItemClick += OnObserverClick;
		barController.AppearancesDocking.HidePanelButtonActive.BackColor = Color.FromArgb(255, 255, 128);
		barController.AppearancesDocking.HidePanelButtonActive.Options.UseBackColor = true;
		barController.AppearancesDocking.PanelCaptionActive.BackColor = Color.FromArgb(255, 255, 128);
		barController.AppearancesDocking.PanelCaptionActive.Options.UseBackColor = true;
		barController.LookAndFeel.SkinName = "DevExpress Style";
		barController.LookAndFeel.UseDefaultLookAndFeel = false;
		barController.PropertiesBar.AllowLinkLighting = false;
		barController.PropertiesBar.DefaultGlyphSize = new Size(16, 16);
		barController.PropertiesBar.DefaultLargeGlyphSize = new Size(32, 32);
		smallImages.ImageStream = (DevExpress.Utils.ImageCollectionStreamer)resources.GetObject("ribbonControl1.Images.ImageStream");
		linkContainerItem.Caption = "barLinkContainerItem1";
		linkContainerItem.Id = 20;
		linkContainerItem.Name = "barLinkContainerItem1";
		calendarItem.Alignment = BarItemLinkAlignment.Right;
		calendarItem.Caption = "Calendar";
		calendarItem.Description = "Calendar";
		calendarItem.Id = 25;
		calendarItem.Name = "barButtonItem6";
		updateItem.Caption = "About";
		updateItem.Id = 38;
		updateItem.Name = "barButtonItem7";
		updateItem.ItemClick += OnUpdateClick;
		largeImages.ImageStream = (ImageListStreamer)resources.GetObject("ADISLargeImageList.ImageStream");
		largeImages.TransparentColor = Color.Transparent;
		memoEditItem.Name = "repositoryItemMemoEdit1";
		statusBar.ForeColor = Color.FromArgb(21, 66, 139);
		statusBar.ItemLinks.Add(calendarItem);
		statusBar.ItemLinks.Add(aboutItem);
		statusBar.ItemLinks.Add(updateItem);
		statusBar.Location = new Point(0, 672);
		statusBar.Name = "ribbonStatusBar1";
		statusBar.Ribbon = ribbonControl;
		statusBar.Size = new Size(928, 27);
		popupMenu.ItemLinks.Add(observerSubItem);
		popupMenu.ItemLinks.Add(observerDefaultsItem);
		popupMenu.ItemLinks.Add(clearItem);
		popupMenu.ItemLinks.Add(aboutItem);
		popupMenu.Name = "barPopUpMenu1";
		popupMenu.Ribbon = ribbonControl;
		popupMenu.ShowCaption = true;
		spareButtonItem.Caption = "barButtonItem2";
		spareButtonItem.Id = 2;
		spareButtonItem.Name = "barButtonItem2";
		tabsPage.Name = "ribbonPage1";
		tabsPage.Text = "Tabs";
		tabsPageGroup.Name = "ribbonPageGroup1";
		tabsPageGroup.ShowCaptionButton = false;
		tabsPageGroup.Text = "Tabs";
		spareCalendarItem.Alignment = BarItemLinkAlignment.Right;
		spareCalendarItem.Caption = "Calendar";
		spareCalendarItem.Id = 1;
		spareCalendarItem.Name = "barButtonItem1";
		tabsButtonGroup.Alignment = BarItemLinkAlignment.Right;
		tabsButtonGroup.Caption = "Tabs";
		tabsButtonGroup.Id = 29;
		tabsButtonGroup.Name = "Tabs";
		refreshTimer.Interval = 3000;
		dockManager.AutoHideContainers.AddRange(new AutoHideContainer[1] { autoHideContainer });
		dockManager.Controller = dockController;
		dockManager.Form = this;
		dockManager.TopZIndexControls.AddRange(new string[4] { "DevExpress.XtraBars.BarDockControl", "System.Windows.Forms.StatusBar", "System.Windows.Forms.MenuStrip", "System.Windows.Forms.StatusStrip" });
		autoHideContainer.BackColor = Color.White;
		autoHideContainer.Controls.Add(logDockPanel);
		autoHideContainer.Dock = DockStyle.Bottom;
		autoHideContainer.ForeColor = Color.FromArgb(21, 66, 139);
		autoHideContainer.Location = new Point(0, 637);
		autoHideContainer.Name = "autoHideContainer1";
		autoHideContainer.Size = new Size(928, 35);
		logDockPanel.Controls.Add(logPanelContainer);
		logDockPanel.Dock = DevExpress.XtraBars.Docking.DockingStyle.Bottom;
		logDockPanel.FloatSize = new Size(600, 168);
		logDockPanel.FloatVertical = true;
		logDockPanel.ForeColor = Color.White;
		logDockPanel.ID = new Guid("317d5480-4f11-4a8a-8560-2c7e1f71affa");
		logDockPanel.Location = new Point(0, 400);
		logDockPanel.Name = "dockPanel1";
		logDockPanel.Options.AllowDockFill = false;
		logDockPanel.Options.AllowDockLeft = false;
		logDockPanel.Options.AllowDockRight = false;
		logDockPanel.Options.AllowDockTop = false;
		logDockPanel.Options.AllowFloating = false;
		logDockPanel.Options.FloatOnDblClick = false;
		logDockPanel.Options.ShowCloseButton = false;
		logDockPanel.OriginalSize = new Size(200, 200);
		logDockPanel.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Bottom;
		logDockPanel.SavedIndex = 0;
		logDockPanel.Size = new Size(918, 200);
		logDockPanel.Text = "Log";
		logDockPanel.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide;
		logDockPanel.MouseMove += OnDockMouseMove;
		logPanelContainer.Controls.Add(moduleList);
		logPanelContainer.Location = new Point(4, 38);
		logPanelContainer.Name = "dockPanel1_Container";
		logPanelContainer.Size = new Size(910, 158);
		logPanelContainer.TabIndex = 0;
		moduleList.AutoScroll = true;
		moduleList.BackColor = Color.White;
		moduleList.Dock = DockStyle.Fill;
		moduleList.Location = new Point(0, 0);
		moduleList.Name = "log";
		moduleList.Size = new Size(910, 158);
		moduleList.TabIndex = 0;
		moduleList.MouseMove += OnDockMouseMove;
		dockController.AppearancesDocking.ActiveTab.ForeColor = Color.Navy;
		dockController.AppearancesDocking.ActiveTab.Options.UseForeColor = true;
		dockController.AppearancesDocking.PanelCaptionActive.ForeColor = Color.Navy;
		dockController.AppearancesDocking.PanelCaptionActive.Options.UseForeColor = true;
		dockController.LookAndFeel.SkinName = "Office 2007 Blue";
		dockController.LookAndFeel.UseDefaultLookAndFeel = false;
		dockController.PropertiesBar.AllowLinkLighting = false;
		dockController.PropertiesBar.DefaultGlyphSize = new Size(16, 16);
		dockController.PropertiesBar.DefaultLargeGlyphSize = new Size(32, 32);
		dockPanelsMenu.Name = "DockPanels";
		dockPanelsMenu.Ribbon = ribbonControl;
		mainPanel.BackColor = SystemColors.GradientActiveCaption;
		mainPanel.Dock = DockStyle.Fill;
		mainPanel.ForeColor = Color.Red;
		mainPanel.Location = new Point(0, 54);
		mainPanel.Name = "mainPanel";
		mainPanel.Size = new Size(928, 583);
		mainPanel.TabIndex = 1;
		spareImages.ImageStream = (DevExpress.Utils.ImageCollectionStreamer)resources.GetObject("ribbonControl1.Images.ImageStream");
		AutoScaleDimensions = new SizeF(6f, 13f);
		AutoScaleMode = AutoScaleMode.Font;
		ClientSize = new Size(928, 699);
		Controls.Add(mainPanel);
		Controls.Add(autoHideContainer);
		Controls.Add(statusBar);
		Controls.Add(ribbonControl);
		Icon = (Icon)resources.GetObject("$this.Icon");
		Location = new Point(100, 100);
		MinimumSize = new Size(942, 700);
		Name = "MainForm";
		Ribbon = ribbonControl;
		StartPosition = FormStartPosition.Manual;
		StatusBar = statusBar;
		Text = "Alvatix";
		HelpButtonClicked += new CancelEventHandler(OnHelpButtonClicked);
		FormClosing += new FormClosingEventHandler(OnFormClosing);
		((System.ComponentModel.ISupportInitialize)ribbonControl).EndInit();
		((System.ComponentModel.ISupportInitialize)applicationMenu).EndInit();
		((System.ComponentModel.ISupportInitialize)barController).EndInit();
		((System.ComponentModel.ISupportInitialize)smallImages).EndInit();
		((System.ComponentModel.ISupportInitialize)memoEditItem).EndInit();
		((System.ComponentModel.ISupportInitialize)popupMenu).EndInit();
		((System.ComponentModel.ISupportInitialize)dockManager).EndInit();
		autoHideContainer.ResumeLayout(false);
		logDockPanel.ResumeLayout(false);
		logPanelContainer.ResumeLayout(false);
		((System.ComponentModel.ISupportInitialize)dockController).EndInit();
		((System.ComponentModel.ISupportInitialize)dockPanelsMenu).EndInit();
		((System.ComponentModel.ISupportInitialize)spareImages).EndInit();
		ResumeLayout(false);
	}

	/// <summary>
	/// Called once, from OnFormClosing, with both item pointers set to zero.
	/// </summary>
	[DllImport("shell32.dll", EntryPoint = "SHChangeNotify", CharSet = CharSet.Auto)]
	private static extern void SHChangeNotify(uint eventId, uint flags, nint item1, nint item2);

	/// <summary>
	/// Attached in the constructor and shares its action with the update item.
	/// </summary>
	private static void OnCalendarClick(object sender, ItemClickEventArgs e)
	{
		ShowVersionInfo();
	}

	private void OnModuleListHide(object sender, EventArgs e)
	{
		this.logDockPanel.HideSliding();
	}

	/// <summary>
	/// The sender must be a Type; any other sender throws InvalidCastException from the cast.
	/// </summary>
	private void OnStartupTaskRequested(object sender, EventArgs e)
	{
		this.ShowModule((Type)sender);
	}

	private void OnDiskStateChanged(object sender, StateChangedArgs e)
	{
		// Only drive index 0 updates the navigator, the same drive AddDiskPages uses for its
		// initial info.
		if (e.GetIndex() == 0)
		{
			this.navigator.SetHddInfo(e.GetInfo());
		}
	}
}
