// Stand-in for DevExpress (XtraBars.Ribbon): the ribbon is a panel with two tool strips, one with the
// application button, page headers and quick-access items, one with the selected page's groups.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;

namespace DevExpress.XtraBars.Ribbon
{
	public enum RibbonItemStyles { Default, Large }
	public enum ShowPageHeadersMode { Default, Show, Hide }
	public enum RibbonControlColorScheme { Default, Green }
	public enum RibbonControlStyle { Default, MacOffice }

	public class RibbonForm : XtraForm
	{
		public RibbonControl Ribbon { get; set; }
		public RibbonStatusBar StatusBar { get; set; }
	}

	public class RibbonPage : Component
	{
		internal RibbonControl Ribbon;

		public RibbonPage()
		{
			Groups.Changed = Changed;
		}

		public string Name { get; set; }
		public ItemList<RibbonPageGroup> Groups { get; } = new ItemList<RibbonPageGroup>();
		private string text;
		public string Text { get => text; set { text = value; Changed(); } }

		internal void Changed()
		{
			foreach (RibbonPageGroup group in Groups)
			{
				group.Page = this;
			}
			Ribbon?.Rebuild();
		}
	}

	public class RibbonPageGroup : Component
	{
		internal RibbonPage Page;

		public RibbonPageGroup()
		{
			ItemLinks.Changed = () => Page?.Changed();
		}

		public ItemList<BarItem> ItemLinks { get; } = new ItemList<BarItem>();
		public string Name { get; set; }
		public string Text { get; set; }
		public bool ShowCaptionButton { get; set; }
	}

	public class RibbonQuickAccessToolbar
	{
		internal RibbonQuickAccessToolbar(Action changed) { ItemLinks.Changed = changed; }
		public ItemList<BarItem> ItemLinks { get; } = new ItemList<BarItem>();
	}

	public class ApplicationMenu : PopupMenu
	{
		public ApplicationMenu(IContainer container) : base(container) { }
		public bool ShowRightPane { get; set; }
	}

	public class RibbonStatusBar : StatusStrip
	{
		public RibbonStatusBar()
		{
			LayoutStyle = ToolStripLayoutStyle.HorizontalStackWithOverflow;
			ItemLinks.Changed = () => BarItem.Fill(Items, ItemLinks, false, false);
		}

		public ItemList<BarItem> ItemLinks { get; } = new ItemList<BarItem>();
		public RibbonControl Ribbon { get; set; }
	}

	public class RibbonControl : Panel, ISupportInitialize
	{
		private readonly ToolStrip header = new ToolStrip { Dock = DockStyle.Top, GripStyle = ToolStripGripStyle.Hidden };
		private readonly ToolStrip page = new ToolStrip { Dock = DockStyle.Top, GripStyle = ToolStripGripStyle.Hidden, ImageScalingSize = new Size(32, 32), AutoSize = false, Height = 66 };
		private RibbonPage selected;
		private ShowPageHeadersMode headersMode;
		private bool initializing;

		public RibbonControl()
		{
			Dock = DockStyle.Top;
			Controls.Add(page);
			Controls.Add(header);
			Toolbar = new RibbonQuickAccessToolbar(Rebuild);
			Pages.Changed = delegate
			{
				foreach (RibbonPage p in Pages)
				{
					p.Ribbon = this;
				}
				selected = Pages.Contains(selected) ? selected : Pages.FirstOrDefault();
				Rebuild();
			};
		}

		public ItemList<BarItem> Items { get; } = new ItemList<BarItem>();
		public ItemList<RibbonPage> Pages { get; } = new ItemList<RibbonPage>();
		public ItemList<BarManagerCategory> Categories { get; } = new ItemList<BarManagerCategory>();
		public ItemList<RepositoryItem> RepositoryItems { get; } = new ItemList<RepositoryItem>();
		public RibbonQuickAccessToolbar Toolbar { get; }
		public BarButtonItem ExpandCollapseItem { get; } = new BarButtonItem();
		public BarAndDockingController Controller { get; set; }
		public RibbonStatusBar StatusBar { get; set; }
		public object Images { get; set; }
		public object LargeImages { get; set; }
		public int MaxItemId { get; set; }
		public RibbonControlColorScheme ColorScheme { get; set; }
		public RibbonControlStyle RibbonStyle { get; set; }
		public DefaultBoolean ShowFullScreenButton { get; set; }
		public bool AutoSaveLayoutToXml { get; set; }
		public string AutoSaveLayoutToXmlPath { get; set; }

		public PopupMenu ApplicationButtonDropDownControl { get; set; }
		public ShowPageHeadersMode ShowPageHeadersMode { get => headersMode; set { headersMode = value; Rebuild(); } }
		public RibbonPage SelectedPage { get => selected; set { selected = value; Rebuild(); } }

		public void BeginInit() => initializing = true;

		public void EndInit()
		{
			initializing = false;
			Rebuild();
		}

		/// <summary>Shows the page headers, the quick-access items and the selected page's groups.</summary>
		internal void Rebuild()
		{
			if (initializing)
			{
				return;
			}
			BarItem.Fill(header.Items, Toolbar.ItemLinks, false, false);
			if (ApplicationButtonDropDownControl != null)
			{
				header.Items.Insert(0, new ToolStripDropDownButton("\u2630") { DropDown = ApplicationButtonDropDownControl.Menu, ShowDropDownArrow = false });
			}
			// The stand-in has no other way to a page than its header: several pages always show theirs.
			if (headersMode != ShowPageHeadersMode.Hide || Pages.Count > 1)
			{
				int i = header.Items.Count > 0 && ApplicationButtonDropDownControl != null ? 1 : 0;
				foreach (RibbonPage p in Pages)
				{
					RibbonPage target = p;
					header.Items.Insert(i++, new ToolStripButton(BarItem.Displayable(p.Text)) { Checked = p == selected, Tag = false, Font = new Font(header.Font, FontStyle.Bold) });
					header.Items[i - 1].Click += (s, e) => SelectedPage = target;
				}
			}
			BarItem.Fill(page.Items, Enumerable.Empty<BarItem>(), false, true);
			foreach (RibbonPageGroup group in selected?.Groups ?? Enumerable.Empty<RibbonPageGroup>())
			{
				if (page.Items.Count > 0)
				{
					page.Items.Add(new ToolStripSeparator());
				}
				foreach (BarItem item in group.ItemLinks)
				{
					page.Items.Add(item.CreateLink(false, true));
				}
			}
			page.Visible = page.Items.Count > 0;
			Height = header.PreferredSize.Height + (page.Items.Count > 0 ? page.Height : 0);
		}
	}
}
