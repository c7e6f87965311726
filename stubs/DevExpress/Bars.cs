// Stand-in for DevExpress (XtraBars): bar items are components that make one ToolStrip item per place
// they are linked into (bar, ribbon group, toolbar, status bar, menu); bars show as tool strips.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraBars.Ribbon;

namespace DevExpress.XtraBars
{
	public enum BarItemVisibility { Always, Never }
	public enum BarItemLinkAlignment { Default, Right }
	public enum BarButtonStyle { Default, Check }
	public enum BarLinkUserDefines { None, PaintStyle }
	public enum BarItemPaintStyle { Standard, CaptionGlyph }
	public enum BarDockStyle { None, Top }
	public enum MenuDrawMode { Default, LargeImagesText }

	public delegate void ItemClickEventHandler(object sender, ItemClickEventArgs e);

	public class ItemClickEventArgs : EventArgs
	{
		public ItemClickEventArgs(BarItem item) { Item = item; }
		public BarItem Item { get; }
	}

	public class BarItem : Component
	{
		private readonly List<ToolStripItem> links = new List<ToolStripItem>();
		private string caption, hint, description;
		private bool enabled = true;
		private BarItemVisibility visibility;
		private BarItemLinkAlignment alignment;
		private Image glyph, largeGlyph;

		public BarItem()
		{
			Appearance.Changed = Update;
		}

		public AppearanceObject Appearance { get; } = new AppearanceObject();
		public int Id { get; set; }
		public string Name { get; set; }
		public object Tag { get; set; }
		public int ImageIndex { get; set; }
		public int LargeImageIndex { get; set; }
		public int LargeWidth { get; set; }
		public RibbonItemStyles RibbonStyle { get; set; }
		public string Caption { get => caption; set { caption = value; Update(); } }
		public string Hint { get => hint; set { hint = value; Update(); } }
		public string Description { get => description; set { description = value; Update(); } }
		public bool Enabled { get => enabled; set { enabled = value; Update(); } }
		public BarItemVisibility Visibility { get => visibility; set { visibility = value; Update(); } }
		public BarItemLinkAlignment Alignment { get => alignment; set { alignment = value; Update(); } }
		public Image Glyph { get => glyph; set { glyph = value; Update(); } }
		public Image LargeGlyph { get => largeGlyph; set { largeGlyph = value; Update(); } }

		public event ItemClickEventHandler ItemClick;

		/// <summary>Makes the ToolStrip item that shows this item in one place; large ones show the large glyph above the text.</summary>
		internal ToolStripItem CreateLink(bool menu, bool large)
		{
			ToolStripItem t = menu ? new ToolStripMenuItem() : NewBarLink();
			t.Tag = large;
			if (large)
			{
				t.TextImageRelation = TextImageRelation.ImageAboveText;
				t.ImageScaling = ToolStripItemImageScaling.None;
				if (LargeWidth > 0)
				{
					t.AutoSize = false;
					t.Size = new Size(LargeWidth, 62);
				}
			}
			t.Click += (s, e) => PerformClick();
			t.Disposed += (s, e) => links.Remove(t);
			links.Add(t);
			UpdateLink(t);
			return t;
		}

		internal static void Fill(ToolStripItemCollection target, IEnumerable<BarItem> items, bool menu, bool large)
		{
			foreach (ToolStripItem old in target.Cast<ToolStripItem>().ToArray())
			{
				old.Dispose();
			}
			target.Clear();
			foreach (BarItem item in items.Where(i => i != null))
			{
				target.Add(item.CreateLink(menu, large));
			}
		}

		protected virtual ToolStripItem NewBarLink() => new ToolStripButton();

		internal void PerformClick()
		{
			OnClick();
			ItemClick?.Invoke(this, new ItemClickEventArgs(this));
		}

		protected virtual void OnClick() { }

		protected void Update()
		{
			foreach (ToolStripItem t in links.ToArray())
			{
				UpdateLink(t);
			}
		}

		// Mono hands window texts (titles, tips) to X11 as UTF-8: a lone surrogate in a text becomes a replacement character.
		internal static string Displayable(string text) => System.Text.Encoding.UTF8.GetString(System.Text.Encoding.UTF8.GetBytes(text ?? ""));

		protected virtual void UpdateLink(ToolStripItem t)
		{
			t.Text = Displayable(caption);
			t.ToolTipText = Displayable(hint ?? description);
			t.Enabled = enabled;
			t.Available = visibility != BarItemVisibility.Never;
			t.Alignment = alignment == BarItemLinkAlignment.Right ? ToolStripItemAlignment.Right : ToolStripItemAlignment.Left;
			t.Image = (bool)t.Tag ? largeGlyph ?? glyph : glyph;
			t.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText;
			if (Appearance.Options.UseForeColor && !Appearance.ForeColor.IsEmpty)
			{
				t.ForeColor = Appearance.ForeColor;
			}
			if (Appearance.Options.UseBackColor && !Appearance.BackColor.IsEmpty)
			{
				t.BackColor = Appearance.BackColor;
			}
		}
	}

	/// <summary>A button that can stay pressed (Down); its links show it checked.</summary>
	public class BarBaseButtonItem : BarItem
	{
		private bool down;
		public BarButtonStyle ButtonStyle { get; set; }
		public bool Down { get => down; set { down = value; Update(); } }

		protected override void UpdateLink(ToolStripItem t)
		{
			base.UpdateLink(t);
			if (t is ToolStripButton b)
			{
				b.Checked = down;
			}
			else if (t is ToolStripMenuItem m)
			{
				m.Checked = down;
			}
		}
	}

	public class BarButtonItem : BarBaseButtonItem
	{
		protected override void OnClick()
		{
			if (ButtonStyle == BarButtonStyle.Check)
			{
				Down = !Down;
			}
		}
	}

	public class BarCheckItem : BarBaseButtonItem
	{
		public bool Checked { get => Down; set => Down = value; }
		protected override void OnClick() => Checked = !Checked;
	}

	public class BarStaticItem : BarItem
	{
		public StringAlignment TextAlignment { get; set; }
		protected override ToolStripItem NewBarLink() => new ToolStripLabel();
	}

	public class BarSubItem : BarItem
	{
		public BarSubItem()
		{
			LinksPersistInfo.Changed = Update;
		}

		public ItemList<LinkPersistInfo> LinksPersistInfo { get; } = new ItemList<LinkPersistInfo>();
		public MenuDrawMode MenuDrawMode { get; set; }

		protected override ToolStripItem NewBarLink() => new ToolStripDropDownButton();

		protected override void UpdateLink(ToolStripItem t)
		{
			base.UpdateLink(t);
			Fill(((ToolStripDropDownItem)t).DropDownItems, LinksPersistInfo.Select(l => l.Item), true, false);
		}
	}

	public class BarLinkContainerItem : BarItem
	{
	}

	public class BarButtonGroup : BarItem
	{
	}

	public class LinkPersistInfo
	{
		public LinkPersistInfo(BarItem item) { Item = item; }
		public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, BarItemPaintStyle paintStyle) : this(item) { }
		public LinkPersistInfo(BarLinkUserDefines userDefine, BarItem item, string caption, bool a, bool b, bool c, int width, Image glyph, BarItemPaintStyle paintStyle) : this(item) { }
		internal BarItem Item { get; }
	}

	public class BarManagerCategory
	{
		public BarManagerCategory(string name, Guid guid) { Name = name; }
		public string Name { get; }
	}

	public class BarOptions
	{
		public bool UseWholeRow { get; set; }
		public bool MultiLine { get; set; }
	}

	/// <summary>One tool strip, shown by its BarManager on the form's top dock control.</summary>
	public class Bar : Component
	{
		internal BarManager Manager;
		internal readonly ToolStrip Strip = new ToolStrip { Dock = System.Windows.Forms.DockStyle.Top, GripStyle = ToolStripGripStyle.Hidden };

		public Bar()
		{
			LinksPersistInfo.Changed = () => Manager?.Build();
		}

		public string BarName { get; set; }
		public string Text { get; set; }
		public int DockCol { get; set; }
		public int DockRow { get; set; }
		public BarDockStyle DockStyle { get; set; }
		public BarOptions OptionsBar { get; } = new BarOptions();
		public ItemList<LinkPersistInfo> LinksPersistInfo { get; } = new ItemList<LinkPersistInfo>();
	}

	public class BarDockControl : Panel
	{
	}

	public class BarManager : Component, ISupportInitialize
	{
		private bool initializing;

		public BarManager(IContainer container)
		{
			container?.Add(this);
			Bars.Changed = delegate
			{
				foreach (Bar bar in Bars)
				{
					bar.Manager = this;
				}
				Build();
			};
		}

		private Control form;

		public ItemList<Bar> Bars { get; } = new ItemList<Bar>();
		public ItemList<BarItem> Items { get; } = new ItemList<BarItem>();
		public ItemList<BarDockControl> DockControls { get; } = new ItemList<BarDockControl>();
		public Control Form { get => form; set { form = value; Build(); } }
		public Bar MainMenu { get; set; }
		public BarAndDockingController Controller { get; set; }
		public int MaxItemId { get; set; }
		public bool AllowCustomization { get; set; }
		public bool AllowQuickCustomization { get; set; }
		public bool ShowFullMenus { get; set; }

		public void BeginInit() => initializing = true;

		public void EndInit()
		{
			initializing = false;
			Build();
		}

		/// <summary>Puts each bar that has links, row by row, on the top dock control (or on the form).</summary>
		internal void Build()
		{
			if (initializing || Form == null)
			{
				return;
			}
			Control host = DockControls.FirstOrDefault(d => d.Dock == DockStyle.Top) ?? Form;
			int height = 0;
			foreach (Bar bar in Bars.OrderBy(b => b.DockRow).ThenBy(b => b.DockCol))
			{
				BarItem.Fill(bar.Strip.Items, bar.LinksPersistInfo.Select(l => l.Item), false, false);
				bar.Strip.Visible = bar.LinksPersistInfo.Count > 0;
				if (bar.Strip.Parent != host)
				{
					host.Controls.Add(bar.Strip);
				}
				bar.Strip.SendToBack();
				height += bar.Strip.Visible ? bar.Strip.PreferredSize.Height : 0;
			}
			if (host != Form)
			{
				host.Height = height;
			}
		}
	}

	public class BarManagerProperties
	{
		public bool AllowLinkLighting { get; set; }
		public Size DefaultGlyphSize { get; set; }
		public Size DefaultLargeGlyphSize { get; set; }
	}

	public class BarAndDockingControllerAppearancesDocking
	{
		public AppearanceObject HidePanelButtonActive { get; } = new AppearanceObject();
		public AppearanceObject PanelCaptionActive { get; } = new AppearanceObject();
		public AppearanceObject ActiveTab { get; } = new AppearanceObject();
	}

	public class BarAndDockingController : Component, ISupportInitialize
	{
		public BarAndDockingController(IContainer container)
		{
			container?.Add(this);
		}

		public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
		public BarManagerProperties PropertiesBar { get; } = new BarManagerProperties();
		public BarAndDockingControllerAppearancesDocking AppearancesDocking { get; } = new BarAndDockingControllerAppearancesDocking();
		public void BeginInit() { }
		public void EndInit() { }
	}

	public class DefaultBarAndDockingController : Component
	{
		public DefaultBarAndDockingController(IContainer container)
		{
			container?.Add(this);
		}

		public BarAndDockingController Controller { get; } = new BarAndDockingController(null);
	}

	/// <summary>A drop-down menu of its item links, made anew each time they change (a drop-down button opens only a menu that has items).</summary>
	public class PopupMenu : Component, ISupportInitialize
	{
		internal readonly ContextMenuStrip Menu = new ContextMenuStrip();

		public PopupMenu(IContainer container)
		{
			container?.Add(this);
			ItemLinks.Changed = () => BarItem.Fill(Menu.Items, ItemLinks, true, false);
		}

		public ItemList<BarItem> ItemLinks { get; } = new ItemList<BarItem>();
		public RibbonControl Ribbon { get; set; }
		public string Name { get; set; }
		public bool ShowCaption { get; set; }
		public void BeginInit() { }
		public void EndInit() { }
	}
}

namespace DevExpress.XtraBars.Docking
{
	public enum DockingStyle { Float, Bottom }
	public enum DockVisibility { Visible, Hidden, AutoHide }

	public class DockPanelOptions
	{
		public bool AllowDockFill { get; set; }
		public bool AllowDockLeft { get; set; }
		public bool AllowDockRight { get; set; }
		public bool AllowDockTop { get; set; }
		public bool AllowFloating { get; set; }
		public bool FloatOnDblClick { get; set; }
		public bool ShowCloseButton { get; set; }
	}

	public class ControlContainer : Panel
	{
	}

	public class AutoHideContainer : Panel
	{
	}

	public class DockManager : Component, ISupportInitialize
	{
		public DockManager(IContainer container)
		{
			container?.Add(this);
		}

		public ItemList<AutoHideContainer> AutoHideContainers { get; } = new ItemList<AutoHideContainer>();
		public BarAndDockingController Controller { get; set; }
		public ContainerControl Form { get; set; }
		public System.Collections.Specialized.StringCollection TopZIndexControls { get; } = new System.Collections.Specialized.StringCollection();
		public void BeginInit() { }
		public void EndInit() { }
	}

	/// <summary>
	/// A panel docked at the bottom with a caption bar. Auto-hidden, it shows only the caption until the
	/// caption is clicked; HideSliding folds it back. Size is the unfolded size.
	/// </summary>
	public class DockPanel : Panel
	{
		private readonly Button caption = new Button { Dock = DockStyle.Top, Height = 22, FlatStyle = FlatStyle.Flat, TextAlign = ContentAlignment.MiddleLeft };
		private DockVisibility visibility;
		private Size size = new Size(200, 200);
		private bool open;

		public DockPanel()
		{
			caption.FlatAppearance.BorderSize = 0;
			caption.Click += (s, e) => { open = !open; Apply(); };
			Controls.Add(caption);
		}

		public DockPanelOptions Options { get; } = new DockPanelOptions();
		public DockingStyle SavedDock { get; set; }
		public Size FloatSize { get; set; }
		public Size OriginalSize { get; set; }
		public bool FloatVertical { get; set; }
		public Guid ID { get; set; }
		public int SavedIndex { get; set; }
		public DockVisibility Visibility { get => visibility; set { visibility = value; Apply(); } }
		public new Size Size { get => size; set { size = value; Apply(); } }

		public new DockingStyle Dock
		{
			get => base.Dock == DockStyle.None ? DockingStyle.Float : DockingStyle.Bottom;
			set => base.Dock = value == DockingStyle.Bottom ? DockStyle.Bottom : DockStyle.None;
		}

		public void HideSliding()
		{
			open = false;
			Apply();
		}

		protected override void OnTextChanged(EventArgs e)
		{
			base.OnTextChanged(e);
			caption.Text = Text;
		}

		protected override void OnControlAdded(ControlEventArgs e)
		{
			base.OnControlAdded(e);
			if (e.Control is ControlContainer)
			{
				e.Control.Dock = DockStyle.Fill;
				e.Control.BringToFront();
			}
		}

		private void Apply()
		{
			base.Visible = visibility != DockVisibility.Hidden;
			int height = visibility == DockVisibility.Hidden ? 0 : visibility == DockVisibility.AutoHide && !open ? caption.Height : size.Height;
			base.Size = new Size(size.Width, height);
			if (Parent is AutoHideContainer)
			{
				Parent.Height = height;
			}
		}

		protected override void OnParentChanged(EventArgs e)
		{
			base.OnParentChanged(e);
			Apply();
		}
	}
}
