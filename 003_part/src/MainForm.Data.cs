using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;
using HDDObserver.Implementation;

// The other half of the main window: the hardware data source and the pages the 3-second refresh feeds from it.
internal sealed partial class MainForm
{
	private static HardwareMonitor hardware;

	// The hardware monitor (made on first use) and its current snapshot, which the hardware pages are built from.
	internal static HardwareMonitor Hardware => hardware ?? (hardware = new HardwareMonitor());

	internal static Snapshot Data => Hardware.TakeSnapshot();

	private void BindDataSource()
	{
		this.dataSource = Hardware;
		BaseUserControl[] contents = this.pages.SelectMany(page => page.Entries).SelectMany(entry => entry.Owner.GetContents()).ToArray();
		this.panelObservers = contents.OfType<ReportView>().Select(view => new PanelObserver(view.RefreshRows))
			.Concat(contents.OfType<ProfileDetailsPanel>().Select(panel => new PanelObserver(panel.BindData))).ToArray();
		PageDetailsControl[] details = contents.OfType<PageDetailsControl>().ToArray();
		this.diskMonitor = new DiskMonitor(devices => Array.ForEach(details, page => page.ShowPageDetails(devices)));
		this.dataEnabled = true;
		this.navigator.ShowReport(this.dataSource.TakeSnapshot());
	}
}

// A page fed by the refresh: it gets each snapshot.
internal class PanelObserver
{
	private readonly Action<Snapshot> update;

	public PanelObserver(Action<Snapshot> update)
	{
		this.update = update;
	}

	public void Update(Snapshot snapshot) => update(snapshot);
}

// The storage device pages fed by the refresh: they get the snapshot's storage devices.
internal class DiskMonitor
{
	private readonly Action<VideoAdapter[]> update;

	public DiskMonitor(Action<VideoAdapter[]> update)
	{
		this.update = update;
	}

	public void Update(VideoAdapter[] devices) => update(devices);
}

// The log panel docked at the bottom of the main window: the program's notifications, kept in AppPaths.ModuleListFile() between runs.
internal class ModuleList : Panel
{
	private readonly ListBox list = new ListBox { Dock = DockStyle.Fill, IntegralHeight = false, BorderStyle = BorderStyle.None };
	private event EventHandler Changed;
	private event EventHandler HideRequested;

	public ModuleList()
	{
		Controls.Add(list);
		list.DoubleClick += (s, e) => HideRequested?.Invoke(this, EventArgs.Empty);
	}

	public void Add(string message)
	{
		list.Items.Add(message);
		Changed?.Invoke(this, EventArgs.Empty);
	}

	public void AddChangedHandler(EventHandler handler) => Changed += handler;

	public void AddHideRequestedHandler(EventHandler handler) => HideRequested += handler;

	public int Count() => list.Items.Count;

	public void Load(string file)
	{
		if (File.Exists(file))
		{
			list.Items.AddRange(XElement.Load(file).Elements().Select(item => (object)item.Value).ToArray());
			Changed?.Invoke(this, EventArgs.Empty);
		}
	}

	public void Save(string file) => new XElement("ModuleList", list.Items.Cast<object>().Select(item => new XElement("Item", item))).Save(file);
}

// What a drive page tells when its drive's state changes: the drive's index and what was read.
internal class StateChangedArgs : EventArgs
{
	private readonly int index;
	private readonly HddInfo info;

	public StateChangedArgs(int index, HddInfo info)
	{
		this.index = index;
		this.info = info;
	}

	public int GetIndex() => index;

	public HddInfo GetInfo() => info;
}

// The page of one drive: its SMART readings, read again on each show, and its state changes told to the main window.
internal class DiskContent : BaseUserControl
{
	private readonly SmartReader reader;
	private readonly int index;
	private readonly ListView view = new ListView { Dock = DockStyle.Fill, View = View.Details, FullRowSelect = true };
	private event EventHandler<StateChangedArgs> StateChanged;

	public DiskContent(SmartReader reader, int index)
	{
		this.reader = reader;
		this.index = index;
		view.Columns.Add("", 200);
		view.Columns.Add("", 200);
		Controls.Add(view);
		view.BringToFront();
		VisibleChanged += (s, e) => Read();
	}

	public void AddStateChangedHandler(EventHandler<StateChangedArgs> handler) => StateChanged += handler;

	private void Read()
	{
		HddInfo info = reader.Read(index);
		view.Items.Clear();
		foreach (var reading in new Dictionary<string, object> { { "Model", info.Model }, { "SMART", info.IsSmartCorrect }, { "Temperature", info.Temperature }, { "Reliability", info.Reliability }, { "Performance", info.Performance } })
		{
			view.Items.Add(new ListViewItem(new[] { reading.Key, Convert.ToString(reading.Value) }));
		}
		StateChanged?.Invoke(this, new StateChangedArgs(index, info));
	}
}
