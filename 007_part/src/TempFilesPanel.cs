using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors;

// The tweak scanner page the program shows: one node per
// folder the system keeps temporary files in, each scanned by a DirectoryScanner as the dashboard's DiskUsagePanel
// does; the run's time is kept under the key the dashboard shows as the last run.
public class TempFilesPanel : TweakerListPanel<DiskItem>
{
	private readonly List<TweakerNode<DiskItem>> nodes;
	private readonly SimpleButton checkButton = new SimpleButton();
	private readonly SimpleButton runButton = new SimpleButton();
	private readonly SimpleButton backButton = new SimpleButton();
	private readonly ListView list = new ListView { Dock = DockStyle.Fill, View = View.Details, FullRowSelect = true };

	public TempFilesPanel()
	{
		nodes = new[] { Path.GetTempPath(), Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) }
			.Where(Directory.Exists).Distinct()
			.Select(path => new TweakerNode<DiskItem>(path, new DirectoryScanner(path))).ToList();
		list.Columns.Add("", 420);
		list.Columns.Add("", 100, HorizontalAlignment.Right);
		var bar = new FlowLayoutPanel { Dock = DockStyle.Top, Height = 30 };
		bar.Controls.AddRange(nodes.Select(p => p.GetCheckBox()).Concat(new Control[] { checkButton, runButton, backButton }).ToArray());
		Controls.Add(list);
		Controls.Add(bar);
		list.BringToFront();
		InitializeItems();
	}

	protected override List<TweakerNode<DiskItem>> GetNodes() => nodes;

	protected override string GetNodeSettingsName() => GetType().Name;

	protected override Control GetCheckButton() => checkButton;

	protected override Control GetRunButton() => runButton;

	protected override bool RunsInline() => false;

	protected override IEnumerable<string> GetLastRunSettings() => new[] { StringLookup.Resolve("ZVUAL/]Jp/Z_ba", 3) };

	protected override ListView GetResultsList() => list;

	protected override Control GetBackButton() => backButton;

	protected override string GetItemKey(DiskItem item) => item.Path;

	protected override ListViewItem CreateListItem(DiskItem item) => new ListViewItem(new[] { item.Path, ByteSizeFormatter.FormatByteSize(item.Size) }) { Tag = item };
}
