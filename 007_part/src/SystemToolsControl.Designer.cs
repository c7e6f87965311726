using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraEditors;
using DevExpress.XtraTreeList;
using DevExpress.XtraTreeList.Columns;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;

public sealed partial class SystemToolsControl : BaseUserControl
{

	//UserControl overrides dispose to clean up the component list.
	protected override void Dispose(bool disposing)
	{
		if (disposing && components != null)
		{
			components.Dispose();
		}
		base.Dispose(disposing);
	}

	//Required by the Windows Form Designer
	private IContainer components;

	//NOTE: The following procedure is required by the Windows Form Designer
	//It can be modified using the Windows Form Designer.  
	//Do not modify it using the code editor.
	private void InitializeComponent()
	{
		this.components = new System.ComponentModel.Container();
		this.barManager1 = new DevExpress.XtraBars.BarManager(this.components);
		this.bar1 = new DevExpress.XtraBars.Bar();
		this.BarButtonItem1 = new DevExpress.XtraBars.BarButtonItem();
		this.BarButtonItem2 = new DevExpress.XtraBars.BarButtonItem();
		this.bar2 = new DevExpress.XtraBars.Bar();
		this.BarButtonItem3 = new DevExpress.XtraBars.BarButtonItem();
		this.BarButtonItem4 = new DevExpress.XtraBars.BarButtonItem();
		this.barDockControl1 = new DevExpress.XtraBars.BarDockControl();
		this.barDockControl2 = new DevExpress.XtraBars.BarDockControl();
		this.barDockControl3 = new DevExpress.XtraBars.BarDockControl();
		this.barDockControl4 = new DevExpress.XtraBars.BarDockControl();
		this.TreeList1 = new DevExpress.XtraTreeList.TreeList();
		this.TreeListColumn1 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
		this.TreeListColumn2 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
		this.TreeListColumn3 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
		this.TreeListColumn4 = new DevExpress.XtraTreeList.Columns.TreeListColumn();
		this.ImageList3 = new System.Windows.Forms.ImageList(this.components);
		this.DefaultBarAndDockingController1 = new DevExpress.XtraBars.DefaultBarAndDockingController(this.components);
		this.ImageList1 = new System.Windows.Forms.ImageList(this.components);
		this.barManager2 = new DevExpress.XtraBars.BarManager(this.components);
		this.Bar3 = new DevExpress.XtraBars.Bar();
		this.barDockControl5 = new DevExpress.XtraBars.BarDockControl();
		this.barDockControl6 = new DevExpress.XtraBars.BarDockControl();
		this.barDockControl7 = new DevExpress.XtraBars.BarDockControl();
		this.barDockControl8 = new DevExpress.XtraBars.BarDockControl();
		this.PanelControl2 = new DevExpress.XtraEditors.PanelControl();
		this.GroupControl2 = new DevExpress.XtraEditors.GroupControl();
		this.PictureEdit2 = new DevExpress.XtraEditors.PictureEdit();
		this.Button3 = new ActionButton();
		this.Button7 = new ActionButton();
		this.Button8 = new ActionButton();
		this.Button9 = new ActionButton();
		this.Button2 = new ActionButton();
		this.GroupControl1 = new DevExpress.XtraEditors.GroupControl();
		this.PictureEdit4 = new DevExpress.XtraEditors.PictureEdit();
		this.GroupBox5 = new System.Windows.Forms.GroupBox();
		this.Button12 = new ActionButton();
		this.Button6 = new ActionButton();
		this.GroupBox1 = new System.Windows.Forms.GroupBox();
		this.Button13 = new ActionButton();
		this.GroupBox4 = new System.Windows.Forms.GroupBox();
		this.Button4 = new ActionButton();
		this.Button14 = new ActionButton();
		this.GroupBox7 = new System.Windows.Forms.GroupBox();
		this.Button10 = new ActionButton();
		this.Button11 = new ActionButton();
		this.GroupBox3 = new System.Windows.Forms.GroupBox();
		this.Button1 = new ActionButton();
		this.Button5 = new ActionButton();
		this.FolderBrowserDialog1 = new System.Windows.Forms.FolderBrowserDialog();
		((System.ComponentModel.ISupportInitialize)this.barManager1).BeginInit();
		((System.ComponentModel.ISupportInitialize)this.TreeList1).BeginInit();
		((System.ComponentModel.ISupportInitialize)this.DefaultBarAndDockingController1.Controller).BeginInit();
		((System.ComponentModel.ISupportInitialize)this.barManager2).BeginInit();
		((System.ComponentModel.ISupportInitialize)this.PanelControl2).BeginInit();
		this.PanelControl2.SuspendLayout();
		((System.ComponentModel.ISupportInitialize)this.GroupControl2).BeginInit();
		this.GroupControl2.SuspendLayout();
		((System.ComponentModel.ISupportInitialize)this.PictureEdit2.Properties).BeginInit();
		((System.ComponentModel.ISupportInitialize)this.GroupControl1).BeginInit();
		this.GroupControl1.SuspendLayout();
		((System.ComponentModel.ISupportInitialize)this.PictureEdit4.Properties).BeginInit();
		this.GroupBox5.SuspendLayout();
		this.GroupBox1.SuspendLayout();
		this.GroupBox4.SuspendLayout();
		this.GroupBox7.SuspendLayout();
		this.GroupBox3.SuspendLayout();
		this.SuspendLayout();
		//
		//panelTitle
		//
		this.panelTitle.Location = new System.Drawing.Point(0, 0);
		this.panelTitle.Size = new System.Drawing.Size(863, 18);
		//
		//barManager1
		//
		this.barManager1.Bars.AddRange(new DevExpress.XtraBars.Bar[] {
			this.bar1,
			this.bar2
		});
		this.barManager1.DockControls.Add(this.barDockControl1);
		this.barManager1.DockControls.Add(this.barDockControl2);
		this.barManager1.DockControls.Add(this.barDockControl3);
		this.barManager1.DockControls.Add(this.barDockControl4);
		this.barManager1.Form = this;
		this.barManager1.Items.AddRange(new DevExpress.XtraBars.BarItem[] {
			this.BarButtonItem1,
			this.BarButtonItem2,
			this.BarButtonItem3,
			this.BarButtonItem4
		});
		this.barManager1.MainMenu = this.bar2;
		this.barManager1.MaxItemId = 4;
		//
		//bar1
		//
		this.bar1.BarName = "Tools";
		this.bar1.DockCol = 0;
		this.bar1.DockRow = 1;
		this.bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top;
		this.bar1.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
			new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.BarButtonItem1, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
			new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.BarButtonItem2, string.Empty, true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)
		});
		this.bar1.Text = "Tools";
		//
		//BarButtonItem1
		//
		this.BarButtonItem1.Caption = "Quick Browser";
		this.BarButtonItem1.Id = 0;
		this.BarButtonItem1.Name = "BarButtonItem1";
		this.BarButtonItem1.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.RefreshButton_Click);
		//
		//BarButtonItem2
		//
		this.BarButtonItem2.Caption = "Delete Shortcut";
		this.BarButtonItem2.Id = 1;
		this.BarButtonItem2.Name = "BarButtonItem2";
		this.BarButtonItem2.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.DeleteEntry_Click);
		//
		//bar2
		//
		this.bar2.BarName = "Main menu";
		this.bar2.DockCol = 0;
		this.bar2.DockRow = 0;
		this.bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top;
		this.bar2.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[] {
			new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.BarButtonItem3, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
			new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.BarButtonItem4, string.Empty, true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)
		});
		this.bar2.OptionsBar.UseWholeRow = true;
		this.bar2.Text = "Main menu";
		//
		//BarButtonItem3
		//
		this.BarButtonItem3.Caption = "Show Shortcuts";
		this.BarButtonItem3.Id = 2;
		this.BarButtonItem3.Name = "BarButtonItem3";
		this.BarButtonItem3.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.ShowEntries_Click);
		//
		//BarButtonItem4
		//
		this.BarButtonItem4.Caption = "Add Shortcut";
		this.BarButtonItem4.Id = 3;
		this.BarButtonItem4.Name = "BarButtonItem4";
		this.BarButtonItem4.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.ShowActions_Click);
		//
		//barDockControl1
		//
		this.barDockControl1.CausesValidation = false;
		this.barDockControl1.Dock = System.Windows.Forms.DockStyle.Top;
		this.barDockControl1.Location = new System.Drawing.Point(0, 22);
		this.barDockControl1.Size = new System.Drawing.Size(863, 49);
		//
		//barDockControl2
		//
		this.barDockControl2.CausesValidation = false;
		this.barDockControl2.Dock = System.Windows.Forms.DockStyle.Bottom;
		this.barDockControl2.Location = new System.Drawing.Point(0, 719);
		this.barDockControl2.Size = new System.Drawing.Size(863, 0);
		//
		//barDockControl3
		//
		this.barDockControl3.CausesValidation = false;
		this.barDockControl3.Dock = System.Windows.Forms.DockStyle.Left;
		this.barDockControl3.Location = new System.Drawing.Point(0, 71);
		this.barDockControl3.Size = new System.Drawing.Size(0, 648);
		//
		//barDockControl4
		//
		this.barDockControl4.CausesValidation = false;
		this.barDockControl4.Dock = System.Windows.Forms.DockStyle.Right;
		this.barDockControl4.Location = new System.Drawing.Point(863, 71);
		this.barDockControl4.Size = new System.Drawing.Size(0, 648);
		//
		//TreeList1
		//
		this.TreeList1.Appearance.Empty.BackColor = Color.White;
		this.TreeList1.Appearance.Empty.Options.UseBackColor = true;
		this.TreeList1.Appearance.EvenRow.BackColor = Color.FromArgb(231, 242, 254);
		this.TreeList1.Appearance.EvenRow.ForeColor = Color.Black;
		this.TreeList1.Appearance.EvenRow.Options.UseBackColor = true;
		this.TreeList1.Appearance.EvenRow.Options.UseForeColor = true;
		this.TreeList1.Appearance.FocusedCell.BackColor = Color.White;
		this.TreeList1.Appearance.FocusedCell.ForeColor = Color.Black;
		this.TreeList1.Appearance.FocusedCell.Options.UseBackColor = true;
		this.TreeList1.Appearance.FocusedCell.Options.UseForeColor = true;
		this.TreeList1.Appearance.FocusedRow.BackColor = Color.FromArgb(49, 106, 197);
		this.TreeList1.Appearance.FocusedRow.ForeColor = Color.White;
		this.TreeList1.Appearance.FocusedRow.Options.UseBackColor = true;
		this.TreeList1.Appearance.FocusedRow.Options.UseForeColor = true;
		this.TreeList1.Appearance.FooterPanel.BackColor = Color.FromArgb(221, 236, 254);
		this.TreeList1.Appearance.FooterPanel.BackColor2 = Color.FromArgb(132, 171, 228);
		this.TreeList1.Appearance.FooterPanel.BorderColor = Color.FromArgb(221, 236, 254);
		this.TreeList1.Appearance.FooterPanel.ForeColor = Color.Black;
		this.TreeList1.Appearance.FooterPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
		this.TreeList1.Appearance.FooterPanel.Options.UseBackColor = true;
		this.TreeList1.Appearance.FooterPanel.Options.UseBorderColor = true;
		this.TreeList1.Appearance.FooterPanel.Options.UseForeColor = true;
		this.TreeList1.Appearance.GroupButton.BackColor = Color.FromArgb(193, 216, 247);
		this.TreeList1.Appearance.GroupButton.BorderColor = Color.FromArgb(193, 216, 247);
		this.TreeList1.Appearance.GroupButton.ForeColor = Color.Black;
		this.TreeList1.Appearance.GroupButton.Options.UseBackColor = true;
		this.TreeList1.Appearance.GroupButton.Options.UseBorderColor = true;
		this.TreeList1.Appearance.GroupButton.Options.UseForeColor = true;
		this.TreeList1.Appearance.GroupFooter.BackColor = Color.FromArgb(193, 216, 247);
		this.TreeList1.Appearance.GroupFooter.BorderColor = Color.FromArgb(193, 216, 247);
		this.TreeList1.Appearance.GroupFooter.ForeColor = Color.Black;
		this.TreeList1.Appearance.GroupFooter.Options.UseBackColor = true;
		this.TreeList1.Appearance.GroupFooter.Options.UseBorderColor = true;
		this.TreeList1.Appearance.GroupFooter.Options.UseForeColor = true;
		this.TreeList1.Appearance.HeaderPanel.BackColor = Color.FromArgb(221, 236, 254);
		this.TreeList1.Appearance.HeaderPanel.BackColor2 = Color.FromArgb(132, 171, 228);
		this.TreeList1.Appearance.HeaderPanel.BorderColor = Color.FromArgb(221, 236, 254);
		this.TreeList1.Appearance.HeaderPanel.ForeColor = Color.Black;
		this.TreeList1.Appearance.HeaderPanel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical;
		this.TreeList1.Appearance.HeaderPanel.Options.UseBackColor = true;
		this.TreeList1.Appearance.HeaderPanel.Options.UseBorderColor = true;
		this.TreeList1.Appearance.HeaderPanel.Options.UseForeColor = true;
		this.TreeList1.Appearance.HideSelectionRow.BackColor = Color.FromArgb(106, 153, 228);
		this.TreeList1.Appearance.HideSelectionRow.ForeColor = Color.FromArgb(208, 224, 251);
		this.TreeList1.Appearance.HideSelectionRow.Options.UseBackColor = true;
		this.TreeList1.Appearance.HideSelectionRow.Options.UseForeColor = true;
		this.TreeList1.Appearance.HorzLine.BackColor = Color.FromArgb(99, 127, 196);
		this.TreeList1.Appearance.HorzLine.Options.UseBackColor = true;
		this.TreeList1.Appearance.OddRow.BackColor = Color.White;
		this.TreeList1.Appearance.OddRow.ForeColor = Color.Black;
		this.TreeList1.Appearance.OddRow.Options.UseBackColor = true;
		this.TreeList1.Appearance.OddRow.Options.UseForeColor = true;
		this.TreeList1.Appearance.Preview.BackColor = Color.FromArgb(249, 252, 255);
		this.TreeList1.Appearance.Preview.ForeColor = Color.FromArgb(88, 129, 185);
		this.TreeList1.Appearance.Preview.Options.UseBackColor = true;
		this.TreeList1.Appearance.Preview.Options.UseForeColor = true;
		this.TreeList1.Appearance.Row.BackColor = Color.White;
		this.TreeList1.Appearance.Row.ForeColor = Color.Black;
		this.TreeList1.Appearance.Row.Options.UseBackColor = true;
		this.TreeList1.Appearance.Row.Options.UseForeColor = true;
		this.TreeList1.Appearance.SelectedRow.BackColor = Color.FromArgb(69, 126, 217);
		this.TreeList1.Appearance.SelectedRow.ForeColor = Color.White;
		this.TreeList1.Appearance.SelectedRow.Options.UseBackColor = true;
		this.TreeList1.Appearance.SelectedRow.Options.UseForeColor = true;
		this.TreeList1.Appearance.TreeLine.BackColor = Color.FromArgb(59, 97, 156);
		this.TreeList1.Appearance.TreeLine.Options.UseBackColor = true;
		this.TreeList1.Appearance.VertLine.BackColor = Color.FromArgb(99, 127, 196);
		this.TreeList1.Appearance.VertLine.Options.UseBackColor = true;
		this.TreeList1.Columns.AddRange(new DevExpress.XtraTreeList.Columns.TreeListColumn[] {
			this.TreeListColumn1,
			this.TreeListColumn2,
			this.TreeListColumn3,
			this.TreeListColumn4
		});
		this.TreeList1.Dock = System.Windows.Forms.DockStyle.Fill;
		this.TreeList1.Location = new System.Drawing.Point(0, 71);
		this.TreeList1.LookAndFeel.SkinName = "Blue";
		this.TreeList1.LookAndFeel.UseDefaultLookAndFeel = false;
		this.TreeList1.Name = "TreeList1";
		this.TreeList1.OptionsBehavior.Editable = false;
		this.TreeList1.OptionsSelection.EnableAppearanceFocusedCell = false;
		this.TreeList1.OptionsView.AutoWidth = false;
		this.TreeList1.OptionsView.EnableAppearanceEvenRow = true;
		this.TreeList1.OptionsView.EnableAppearanceOddRow = true;
		this.TreeList1.SelectImageList = this.ImageList3;
		this.TreeList1.Size = new System.Drawing.Size(863, 648);
		this.TreeList1.TabIndex = 4;
		this.TreeList1.FocusedNodeChanged += new DevExpress.XtraTreeList.FocusedNodeChangedEventHandler(this.TreeList1_FocusedNodeChanged);
		//
		//TreeListColumn1
		//
		this.TreeListColumn1.Caption = "Name";
		this.TreeListColumn1.FieldName = "Type";
		this.TreeListColumn1.MinWidth = 207;
		this.TreeListColumn1.Name = "TreeListColumn1";
		this.TreeListColumn1.Visible = true;
		this.TreeListColumn1.VisibleIndex = 0;
		this.TreeListColumn1.Width = 339;
		//
		//TreeListColumn2
		//
		this.TreeListColumn2.Caption = "Value";
		this.TreeListColumn2.FieldName = "Data";
		this.TreeListColumn2.Name = "TreeListColumn2";
		this.TreeListColumn2.Visible = true;
		this.TreeListColumn2.VisibleIndex = 1;
		this.TreeListColumn2.Width = 540;
		//
		//TreeListColumn3
		//
		this.TreeListColumn3.Caption = "Extra";
		this.TreeListColumn3.FieldName = "Data";
		this.TreeListColumn3.Name = "TreeListColumn3";
		//
		//TreeListColumn4
		//
		this.TreeListColumn4.Caption = "Data";
		this.TreeListColumn4.FieldName = "Extra";
		this.TreeListColumn4.Name = "TreeListColumn4";
		//
		//ImageList3
		//
		this.ImageList3.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit;
		this.ImageList3.ImageSize = new System.Drawing.Size(16, 16);
		this.ImageList3.TransparentColor = Color.Transparent;
		//
		//DefaultBarAndDockingController1
		//
		this.DefaultBarAndDockingController1.Controller.LookAndFeel.SkinName = "McSkin";
		this.DefaultBarAndDockingController1.Controller.LookAndFeel.UseDefaultLookAndFeel = false;
		//
		//ImageList1
		//
		this.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit;
		this.ImageList1.ImageSize = new System.Drawing.Size(16, 16);
		this.ImageList1.TransparentColor = Color.Transparent;
		//
		//barManager2
		//
		this.barManager2.Bars.AddRange(new DevExpress.XtraBars.Bar[] {
			this.Bar3
		});
		this.barManager2.DockControls.Add(this.barDockControl5);
		this.barManager2.DockControls.Add(this.barDockControl6);
		this.barManager2.DockControls.Add(this.barDockControl7);
		this.barManager2.DockControls.Add(this.barDockControl8);
		this.barManager2.Form = this;
		this.barManager2.MainMenu = this.Bar3;
		this.barManager2.MaxItemId = 0;
		//
		//Bar3
		//
		this.Bar3.BarName = "Tools";
		this.Bar3.DockCol = 0;
		this.Bar3.DockRow = 0;
		this.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Top;
		this.Bar3.OptionsBar.MultiLine = true;
		this.Bar3.OptionsBar.UseWholeRow = true;
		this.Bar3.Text = "Tools";
		//
		//barDockControl5
		//
		this.barDockControl5.CausesValidation = false;
		this.barDockControl5.Dock = System.Windows.Forms.DockStyle.Top;
		this.barDockControl5.Location = new System.Drawing.Point(0, 0);
		this.barDockControl5.Size = new System.Drawing.Size(863, 22);
		//
		//barDockControl6
		//
		this.barDockControl6.CausesValidation = false;
		this.barDockControl6.Dock = System.Windows.Forms.DockStyle.Bottom;
		this.barDockControl6.Location = new System.Drawing.Point(0, 719);
		this.barDockControl6.Size = new System.Drawing.Size(863, 0);
		//
		//barDockControl7
		//
		this.barDockControl7.CausesValidation = false;
		this.barDockControl7.Dock = System.Windows.Forms.DockStyle.Left;
		this.barDockControl7.Location = new System.Drawing.Point(0, 22);
		this.barDockControl7.Size = new System.Drawing.Size(0, 697);
		//
		//barDockControl8
		//
		this.barDockControl8.CausesValidation = false;
		this.barDockControl8.Dock = System.Windows.Forms.DockStyle.Right;
		this.barDockControl8.Location = new System.Drawing.Point(863, 22);
		this.barDockControl8.Size = new System.Drawing.Size(0, 697);
		//
		//PanelControl2
		//
		this.PanelControl2.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
		this.PanelControl2.Controls.AddRange(new System.Windows.Forms.Control[] {
			this.GroupControl2,
			this.GroupControl1
		});
		this.PanelControl2.FireScrollEventOnMouseWheel = true;
		this.PanelControl2.Location = new System.Drawing.Point(0, 48);
		this.PanelControl2.Name = "PanelControl2";
		this.PanelControl2.Size = new System.Drawing.Size(863, 668);
		this.PanelControl2.TabIndex = 14;
		//
		//GroupControl2
		//
		this.GroupControl2.Controls.AddRange(new System.Windows.Forms.Control[] {
			this.PictureEdit2,
			this.Button3,
			this.Button7,
			this.Button8,
			this.Button9,
			this.Button2
		});
		this.GroupControl2.Location = new System.Drawing.Point(5, 290);
		this.GroupControl2.LookAndFeel.SkinName = "MoneyTwins";
		this.GroupControl2.LookAndFeel.UseDefaultLookAndFeel = false;
		this.GroupControl2.Name = "GroupControl2";
		this.GroupControl2.Size = new System.Drawing.Size(808, 161);
		this.GroupControl2.TabIndex = 1;
		this.GroupControl2.Text = "GroupControl2";
		//
		//PictureEdit2
		//
		this.PictureEdit2.Location = new System.Drawing.Point(14, 45);
		this.PictureEdit2.Name = "PictureEdit2";
		this.PictureEdit2.Size = new System.Drawing.Size(90, 90);
		this.PictureEdit2.TabIndex = 11;
		//
		//Button3
		//
		this.Button3.Appearance.ForeColor = SystemColors.ControlText;
		this.Button3.Appearance.Options.UseForeColor = true;
		this.Button3.Cursor = Cursors.Default;
		this.Button3.Location = new System.Drawing.Point(463, 71);
		this.Button3.LookAndFeel.SkinName = "Office 2007 Green";
		this.Button3.LookAndFeel.UseDefaultLookAndFeel = false;
		this.Button3.Name = "Button3";
		this.Button3.Size = new System.Drawing.Size(327, 27);
		this.Button3.TabIndex = 4;
		this.Button3.Text = "Button3";
		this.Button3.a = null;
		this.Button3.Click += new System.EventHandler(this._Extra_MS_SH_Click);
		//
		//Button7
		//
		this.Button7.Appearance.ForeColor = SystemColors.ControlText;
		this.Button7.Appearance.Options.UseForeColor = true;
		this.Button7.Cursor = Cursors.Default;
		this.Button7.Location = new System.Drawing.Point(463, 38);
		this.Button7.LookAndFeel.SkinName = "Office 2007 Silver";
		this.Button7.LookAndFeel.UseDefaultLookAndFeel = false;
		this.Button7.Name = "Button7";
		this.Button7.Size = new System.Drawing.Size(327, 27);
		this.Button7.TabIndex = 3;
		this.Button7.Text = "Button7";
		this.Button7.a = null;
		this.Button7.Click += new System.EventHandler(this._Extra_MS_SC_Click);
		//
		//Button8
		//
		this.Button8.Appearance.ForeColor = SystemColors.ControlText;
		this.Button8.Appearance.Options.UseForeColor = true;
		this.Button8.Cursor = Cursors.Default;
		this.Button8.Location = new System.Drawing.Point(116, 123);
		this.Button8.LookAndFeel.SkinName = "Office 2007 Green";
		this.Button8.LookAndFeel.UseDefaultLookAndFeel = false;
		this.Button8.Name = "Button8";
		this.Button8.Size = new System.Drawing.Size(327, 27);
		this.Button8.TabIndex = 2;
		this.Button8.Text = "Button8";
		this.Button8.a = null;
		this.Button8.Click += new System.EventHandler(this._Extra_MS_AV_Click);
		//
		//Button9
		//
		this.Button9.Appearance.ForeColor = SystemColors.ControlText;
		this.Button9.Appearance.Options.UseForeColor = true;
		this.Button9.Cursor = Cursors.Default;
		this.Button9.Location = new System.Drawing.Point(116, 80);
		this.Button9.LookAndFeel.SkinName = "DevExpress Style";
		this.Button9.LookAndFeel.UseDefaultLookAndFeel = false;
		this.Button9.Name = "Button9";
		this.Button9.Size = new System.Drawing.Size(327, 27);
		this.Button9.TabIndex = 1;
		this.Button9.Text = "Button9";
		this.Button9.a = null;
		this.Button9.Click += new System.EventHandler(this._Extra_MS_WU_Click);
		//
		//Button2
		//
		this.Button2.Appearance.ForeColor = SystemColors.ControlText;
		this.Button2.Appearance.Options.UseForeColor = true;
		this.Button2.Cursor = Cursors.Default;
		this.Button2.Location = new System.Drawing.Point(116, 38);
		this.Button2.LookAndFeel.SkinName = "Office 2007 Black";
		this.Button2.LookAndFeel.UseDefaultLookAndFeel = false;
		this.Button2.Name = "Button2";
		this.Button2.Size = new System.Drawing.Size(327, 27);
		this.Button2.TabIndex = 0;
		this.Button2.Text = "Button2";
		this.Button2.a = null;
		this.Button2.Click += new System.EventHandler(this._Extra_MS_DPS_Click);
		//
		//GroupControl1
		//
		this.GroupControl1.Controls.AddRange(new System.Windows.Forms.Control[] {
			this.PictureEdit4,
			this.GroupBox5,
			this.GroupBox1,
			this.GroupBox4,
			this.GroupBox7,
			this.GroupBox3
		});
		this.GroupControl1.Location = new System.Drawing.Point(5, 5);
		this.GroupControl1.LookAndFeel.SkinName = "Xmas 2008 Blue";
		this.GroupControl1.LookAndFeel.UseDefaultLookAndFeel = false;
		this.GroupControl1.Name = "GroupControl1";
		this.GroupControl1.Size = new System.Drawing.Size(808, 279);
		this.GroupControl1.TabIndex = 0;
		this.GroupControl1.Text = "GroupControl1";
		//
		//PictureEdit4
		//
		this.PictureEdit4.Location = new System.Drawing.Point(14, 36);
		this.PictureEdit4.Name = "PictureEdit4";
		this.PictureEdit4.Size = new System.Drawing.Size(90, 90);
		this.PictureEdit4.TabIndex = 10;
		//
		//GroupBox5
		//
		this.GroupBox5.Controls.AddRange(new System.Windows.Forms.Control[] {
			this.Button12,
			this.Button6
		});
		this.GroupBox5.Location = new System.Drawing.Point(457, 118);
		this.GroupBox5.Name = "GroupBox5";
		this.GroupBox5.Size = new System.Drawing.Size(342, 89);
		this.GroupBox5.TabIndex = 9;
		this.GroupBox5.TabStop = false;
		this.GroupBox5.Text = "GroupBox5";
		//
		//Button12
		//
		this.Button12.Appearance.ForeColor = SystemColors.ControlText;
		this.Button12.Appearance.Options.UseForeColor = true;
		this.Button12.Cursor = Cursors.Default;
		this.Button12.Location = new System.Drawing.Point(6, 52);
		this.Button12.LookAndFeel.SkinName = "Office 2007 Silver";
		this.Button12.LookAndFeel.UseDefaultLookAndFeel = false;
		this.Button12.Name = "Button12";
		this.Button12.Size = new System.Drawing.Size(327, 27);
		this.Button12.TabIndex = 6;
		this.Button12.Text = "Button12";
		this.Button12.a = null;
		this.Button12.Click += new System.EventHandler(this._Extra_System_EXUPD_Click);
		//
		//Button6
		//
		this.Button6.Appearance.ForeColor = SystemColors.ControlText;
		this.Button6.Appearance.Options.UseForeColor = true;
		this.Button6.Cursor = Cursors.Default;
		this.Button6.Location = new System.Drawing.Point(6, 19);
		this.Button6.LookAndFeel.SkinName = "McSkin";
		this.Button6.LookAndFeel.UseDefaultLookAndFeel = false;
		this.Button6.Name = "Button6";
		this.Button6.Size = new System.Drawing.Size(327, 27);
		this.Button6.TabIndex = 5;
		this.Button6.Text = "Button6";
		this.Button6.a = null;
		this.Button6.Click += new System.EventHandler(this._Extra_MS_PR_ON_Click);
		//
		//GroupBox1
		//
		this.GroupBox1.Controls.AddRange(new System.Windows.Forms.Control[] {
			this.Button13
		});
		this.GroupBox1.Location = new System.Drawing.Point(110, 213);
		this.GroupBox1.Name = "GroupBox1";
		this.GroupBox1.Size = new System.Drawing.Size(341, 56);
		this.GroupBox1.TabIndex = 7;
		this.GroupBox1.TabStop = false;
		this.GroupBox1.Text = "GroupBox1";
		//
		//Button13
		//
		this.Button13.Appearance.ForeColor = SystemColors.ControlText;
		this.Button13.Appearance.Options.UseForeColor = true;
		this.Button13.Cursor = Cursors.Default;
		this.Button13.Location = new System.Drawing.Point(6, 19);
		this.Button13.LookAndFeel.SkinName = "McSkin";
		this.Button13.LookAndFeel.UseDefaultLookAndFeel = false;
		this.Button13.Name = "Button13";
		this.Button13.Size = new System.Drawing.Size(327, 27);
		this.Button13.TabIndex = 6;
		this.Button13.Text = "Button13";
		this.Button13.a = null;
		this.Button13.Click += new System.EventHandler(this._Extra_MS_UAC_POL_Click);
		//
		//GroupBox4
		//
		this.GroupBox4.Controls.AddRange(new System.Windows.Forms.Control[] {
			this.Button4,
			this.Button14
		});
		this.GroupBox4.Location = new System.Drawing.Point(457, 24);
		this.GroupBox4.Name = "GroupBox4";
		this.GroupBox4.Size = new System.Drawing.Size(342, 88);
		this.GroupBox4.TabIndex = 8;
		this.GroupBox4.TabStop = false;
		this.GroupBox4.Text = "GroupBox4";
		//
		//Button4
		//
		this.Button4.Appearance.ForeColor = SystemColors.ControlText;
		this.Button4.Appearance.Options.UseForeColor = true;
		this.Button4.Cursor = Cursors.Default;
		this.Button4.Location = new System.Drawing.Point(6, 52);
		this.Button4.LookAndFeel.SkinName = "Office 2007 Green";
		this.Button4.LookAndFeel.UseDefaultLookAndFeel = false;
		this.Button4.Name = "Button4";
		this.Button4.Size = new System.Drawing.Size(327, 27);
		this.Button4.TabIndex = 6;
		this.Button4.Text = "Button4";
		this.Button4.a = null;
		this.Button4.Click += new System.EventHandler(this._Extra_MS_MS_Click);
		//
		//Button14
		//
		this.Button14.Appearance.ForeColor = SystemColors.ControlText;
		this.Button14.Appearance.Options.UseForeColor = true;
		this.Button14.Cursor = Cursors.Default;
		this.Button14.Location = new System.Drawing.Point(6, 19);
		this.Button14.LookAndFeel.SkinName = "McSkin";
		this.Button14.LookAndFeel.UseDefaultLookAndFeel = false;
		this.Button14.Name = "Button14";
		this.Button14.Size = new System.Drawing.Size(327, 27);
		this.Button14.TabIndex = 5;
		this.Button14.Text = "Button14";
		this.Button14.a = null;
		this.Button14.Click += new System.EventHandler(this._Extra_MS_LM_Click);
		//
		//GroupBox7
		//
		this.GroupBox7.Controls.AddRange(new System.Windows.Forms.Control[] {
			this.Button10,
			this.Button11
		});
		this.GroupBox7.Location = new System.Drawing.Point(110, 118);
		this.GroupBox7.Name = "GroupBox7";
		this.GroupBox7.Size = new System.Drawing.Size(341, 89);
		this.GroupBox7.TabIndex = 7;
		this.GroupBox7.TabStop = false;
		this.GroupBox7.Text = "GroupBox7";
		//
		//Button10
		//
		this.Button10.Appearance.ForeColor = SystemColors.ControlText;
		this.Button10.Appearance.Options.UseForeColor = true;
		this.Button10.Cursor = Cursors.Default;
		this.Button10.Location = new System.Drawing.Point(6, 52);
		this.Button10.LookAndFeel.SkinName = "MoneyTwins";
		this.Button10.LookAndFeel.UseDefaultLookAndFeel = false;
		this.Button10.Name = "Button10";
		this.Button10.Size = new System.Drawing.Size(327, 27);
		this.Button10.TabIndex = 6;
		this.Button10.Text = "Button10";
		this.Button10.a = null;
		this.Button10.Click += new System.EventHandler(this._Extra_MS_SR_Click);
		//
		//Button11
		//
		this.Button11.Appearance.ForeColor = SystemColors.ControlText;
		this.Button11.Appearance.Options.UseForeColor = true;
		this.Button11.Cursor = Cursors.Default;
		this.Button11.Location = new System.Drawing.Point(6, 19);
		this.Button11.LookAndFeel.SkinName = "Office 2007 Black";
		this.Button11.LookAndFeel.UseDefaultLookAndFeel = false;
		this.Button11.Name = "Button11";
		this.Button11.Size = new System.Drawing.Size(327, 27);
		this.Button11.TabIndex = 5;
		this.Button11.Text = "Button11";
		this.Button11.a = null;
		this.Button11.Click += new System.EventHandler(this._Extra_MS_UAC_Click);
		//
		//GroupBox3
		//
		this.GroupBox3.Controls.AddRange(new System.Windows.Forms.Control[] {
			this.Button1,
			this.Button5
		});
		this.GroupBox3.Location = new System.Drawing.Point(110, 24);
		this.GroupBox3.Name = "GroupBox3";
		this.GroupBox3.Size = new System.Drawing.Size(341, 88);
		this.GroupBox3.TabIndex = 3;
		this.GroupBox3.TabStop = false;
		this.GroupBox3.Text = "GroupBox3";
		//
		//Button1
		//
		this.Button1.Appearance.ForeColor = SystemColors.ControlText;
		this.Button1.Appearance.Options.UseForeColor = true;
		this.Button1.Cursor = Cursors.Default;
		this.Button1.Location = new System.Drawing.Point(6, 52);
		this.Button1.LookAndFeel.SkinName = "Office 2007 Green";
		this.Button1.LookAndFeel.UseDefaultLookAndFeel = false;
		this.Button1.Name = "Button1";
		this.Button1.Size = new System.Drawing.Size(327, 27);
		this.Button1.TabIndex = 6;
		this.Button1.Text = "Button1";
		this.Button1.a = null;
		this.Button1.Click += new System.EventHandler(this._Extra_MS_FW_Click);
		//
		//Button5
		//
		this.Button5.Appearance.ForeColor = SystemColors.ControlText;
		this.Button5.Appearance.Options.UseForeColor = true;
		this.Button5.Cursor = Cursors.Default;
		this.Button5.Location = new System.Drawing.Point(6, 19);
		this.Button5.LookAndFeel.SkinName = "Office 2007 Black";
		this.Button5.LookAndFeel.UseDefaultLookAndFeel = false;
		this.Button5.Name = "Button5";
		this.Button5.Size = new System.Drawing.Size(327, 27);
		this.Button5.TabIndex = 5;
		this.Button5.Text = "Button5";
		this.Button5.a = null;
		this.Button5.Click += new System.EventHandler(this._Extra_MS_AU_Click);
		//
		//SystemToolsControl
		//
		this.AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
		this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
		this.Controls.Add(this.PanelControl2);
		this.Controls.Add(this.TreeList1);
		this.Controls.Add(this.barDockControl3);
		this.Controls.Add(this.barDockControl4);
		this.Controls.Add(this.barDockControl2);
		this.Controls.Add(this.barDockControl1);
		this.Controls.Add(this.barDockControl7);
		this.Controls.Add(this.barDockControl8);
		this.Controls.Add(this.barDockControl6);
		this.Controls.Add(this.barDockControl5);
		this.Name = "tq";
		this.Size = new System.Drawing.Size(863, 719);
		this.Controls.SetChildIndex(this.barDockControl5, 0);
		this.Controls.SetChildIndex(this.barDockControl6, 0);
		this.Controls.SetChildIndex(this.barDockControl8, 0);
		this.Controls.SetChildIndex(this.barDockControl7, 0);
		this.Controls.SetChildIndex(this.barDockControl1, 0);
		this.Controls.SetChildIndex(this.barDockControl2, 0);
		this.Controls.SetChildIndex(this.barDockControl4, 0);
		this.Controls.SetChildIndex(this.barDockControl3, 0);
		this.Controls.SetChildIndex(this.TreeList1, 0);
		this.Controls.SetChildIndex(this.PanelControl2, 0);
		this.Controls.SetChildIndex(this.panelTitle, 0);
		((System.ComponentModel.ISupportInitialize)this.barManager1).EndInit();
		((System.ComponentModel.ISupportInitialize)this.TreeList1).EndInit();
		((System.ComponentModel.ISupportInitialize)this.DefaultBarAndDockingController1.Controller).EndInit();
		((System.ComponentModel.ISupportInitialize)this.barManager2).EndInit();
		((System.ComponentModel.ISupportInitialize)this.PanelControl2).EndInit();
		this.PanelControl2.ResumeLayout(false);
		((System.ComponentModel.ISupportInitialize)this.GroupControl2).EndInit();
		this.GroupControl2.ResumeLayout(false);
		((System.ComponentModel.ISupportInitialize)this.PictureEdit2.Properties).EndInit();
		((System.ComponentModel.ISupportInitialize)this.GroupControl1).EndInit();
		this.GroupControl1.ResumeLayout(false);
		((System.ComponentModel.ISupportInitialize)this.PictureEdit4.Properties).EndInit();
		this.GroupBox5.ResumeLayout(false);
		this.GroupBox1.ResumeLayout(false);
		this.GroupBox4.ResumeLayout(false);
		this.GroupBox7.ResumeLayout(false);
		this.GroupBox3.ResumeLayout(false);
		this.ResumeLayout(false);

	}



	private BarManager barManager1;
	private Bar bar1;
	private Bar bar2;
	private BarButtonItem BarButtonItem1;
	private BarButtonItem BarButtonItem2;
	private BarDockControl barDockControl1;
	private BarDockControl barDockControl2;
	private BarDockControl barDockControl3;
	private BarDockControl barDockControl4;
	private TreeList TreeList1;
	private TreeListColumn TreeListColumn1;
	private TreeListColumn TreeListColumn2;
	private TreeListColumn TreeListColumn3;
	private TreeListColumn TreeListColumn4;
	private DefaultBarAndDockingController DefaultBarAndDockingController1;
	private ImageList ImageList1;
	private ImageList ImageList3;
	private BarDockControl barDockControl5;
	private BarDockControl barDockControl6;
	private BarDockControl barDockControl7;
	private BarDockControl barDockControl8;
	private BarManager barManager2;
	private Bar Bar3;
	private BarButtonItem BarButtonItem3;
	private BarButtonItem BarButtonItem4;
	private PanelControl PanelControl2;
	private GroupControl GroupControl1;
	private GroupBox GroupBox5;
	private ActionButton Button12;
	private ActionButton Button6;
	private GroupControl GroupControl2;
	private ActionButton Button3;
	private ActionButton Button7;
	private ActionButton Button8;
	private ActionButton Button9;
	private ActionButton Button2;
	private PictureEdit PictureEdit4;
	private GroupBox GroupBox1;
	private ActionButton Button13;
	private GroupBox GroupBox4;
	private ActionButton Button4;
	private ActionButton Button14;
	private GroupBox GroupBox7;
	private ActionButton Button10;
	private ActionButton Button11;
	private GroupBox GroupBox3;
	private ActionButton Button1;
	private ActionButton Button5;
	private PictureEdit PictureEdit2;
	private System.Windows.Forms.FolderBrowserDialog FolderBrowserDialog1;
} //end of root class
