/*
 * Shows two checkable lists that a ListLoader fills, and writes changes back through the loader
 * from start and stop actions on the toolbar and on the main list's context menu. Each action runs
 * inside WaitDialog.Execute, which calls startAlways or stopOnce. Those two methods call
 * SyncServicesInternal with different action strings. That method walks both lists, calling
 * SaveEntry per row, and then clears the lists and refills them from the loader, so the screen
 * shows what the loader reports after the writes. Each list's fifth column is zero width and holds
 * the state that the row's checkbox is compared against.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraBars;

public class SyncForm : BaseUserControl, IRefreshable2
{
    /// <summary>
    /// Supplies the rows through FillServiceLists and receives every write through SaveEntry; it is
    /// created once per control.
    /// </summary>
    private ListLoader serviceLoader;
    private bool busy;
    private System.Windows.Forms.ContextMenuStrip contextMenu;
    private System.ComponentModel.IContainer components;
    private System.Windows.Forms.Panel panel;
    public System.Windows.Forms.ListView MainList;
    private System.Windows.Forms.ColumnHeader columnHeader1;
    private System.Windows.Forms.ColumnHeader columnHeader2;
    private System.Windows.Forms.ColumnHeader columnHeader3;
    private System.Windows.Forms.ColumnHeader columnHeader4;
    /// <summary>
    /// Zero width, so column index 4 (SubItems[4]) stays hidden while still holding the comparison
    /// value.
    /// </summary>
    private System.Windows.Forms.ColumnHeader columnHeader5;
    public System.Windows.Forms.ListView BackupList;
    private System.Windows.Forms.ColumnHeader columnHeader6;
    private System.Windows.Forms.ColumnHeader columnHeader7;
    private System.Windows.Forms.ColumnHeader columnHeader8;
    private System.Windows.Forms.ColumnHeader columnHeader9;
    private System.Windows.Forms.ColumnHeader columnHeader10;
    private DevExpress.XtraBars.BarManager barManager;
    private DevExpress.XtraBars.Bar toolBar;
    private DevExpress.XtraBars.Bar mainMenuBar;
    private DevExpress.XtraBars.BarDockControl barDockControlTop;
    private DevExpress.XtraBars.BarDockControl barDockControlBottom;
    private DevExpress.XtraBars.BarDockControl barDockControlLeft;
    private DevExpress.XtraBars.BarDockControl barDockControlRight;
    private DevExpress.XtraBars.BarAndDockingController barAndDockingController;
    private DevExpress.XtraBars.BarButtonItem startButton;
    private DevExpress.XtraBars.BarButtonItem stopButton;
    /// <summary>
    /// Shows the entry being written during a sync and is reset to empty when the sync ends.
    /// </summary>
    private DevExpress.XtraBars.BarStaticItem statusItem;
    private System.Windows.Forms.ImageList imageList;

    public SyncForm()
    {
        // Must run first, because it creates MainList, barManager and the buttons that the next
        // lines use.
        this.InitializeComponent();
        this.serviceLoader = new ListLoader();
        this.contextMenu = new System.Windows.Forms.ContextMenuStrip();
        this.contextMenu.ImageScalingSize = new System.Drawing.Size(24, 24);
        // Menu clicks carry plain EventArgs, so these route to the EventArgs overloads, which
        // forward to the toolbar handlers.
        this.contextMenu.Items.Add(StringLookup.Resolve("yyyy4", 3), ImageLoader.GetBitmap(StringLookup.Resolve("yyyyc7", 6)), new System.EventHandler(this.startToolStripMenuItem_Click));
        this.contextMenu.Items.Add(StringLookup.Resolve("yyyyc", 7), ImageLoader.GetBitmap(StringLookup.Resolve("yyyyc9", 8)), new System.EventHandler(this.stopToolStripMenuItem_Click));
        // Only MainList gets the menu; BackupList is created hidden and disabled in
        // InitializeComponent.
        this.MainList.ContextMenuStrip = this.contextMenu;
        this.barManager.AllowQuickCustomization = false;
        this.barManager.AllowCustomization = false;
        this.barManager.ShowFullMenus = false;
        this.startButton.Glyph = ImageLoader.GetBitmap(StringLookup.Resolve("yyyy7", 0));
        this.stopButton.Glyph = ImageLoader.GetBitmap(StringLookup.Resolve("yyyyc9", 8));
        // Runs after InitializeComponent and replaces several captions and header texts set there.
        this.LocalizeDisplay();
    }

    public void LocalizeDisplay()
    {
        // columnHeader5 and columnHeader10 are left without text because they are the zero-width
        // comparison columns.
        this.columnHeader1.Text = StringLookup.Resolve("yyyyf", 0);
        this.columnHeader2.Text = StringLookup.Resolve("yyyyd", 7);
        this.columnHeader3.Text = StringLookup.Resolve("yyyyd", 7);
        this.columnHeader4.Text = StringLookup.Resolve("yyyy5", 4);
        this.columnHeader6.Text = StringLookup.Resolve("yyyyd", 7);
        this.columnHeader7.Text = StringLookup.Resolve("yyyyd", 7);
        this.columnHeader8.Text = StringLookup.Resolve("yyyyd", 7);
        this.columnHeader9.Text = StringLookup.Resolve("yyyyc9", 8);
        this.toolBar.BarName = StringLookup.Resolve("yyyyh", 5);
        this.toolBar.Text = StringLookup.Resolve("yyyy2", 1);
        this.startButton.Caption = StringLookup.Resolve("yyyyc", 2);
        this.stopButton.Caption = StringLookup.Resolve("yyyyc9", 8);
        this.mainMenuBar.BarName = StringLookup.Resolve("yyyyf", 0);
        this.mainMenuBar.Text = StringLookup.Resolve("yyyy5", 4);
    }

    private void startToolStripMenuItem_Click(object sender, System.EventArgs e)
    {
        // The cast gives the second argument the static type ItemClickEventArgs, so this calls the
        // other overload rather than itself. For a menu click the cast yields null, which the
        // target never reads.
        this.startToolStripMenuItem_Click(sender, e as DevExpress.XtraBars.ItemClickEventArgs);
    }

    private void stopToolStripMenuItem_Click(object sender, System.EventArgs e)
    {
        this.stopToolStripMenuItem_Click(sender, e as DevExpress.XtraBars.ItemClickEventArgs);
    }

    /// <summary>
    /// Hides Control.Refresh with `new`, so it only runs when called through this type or a
    /// reference of that type.
    /// </summary>
    public new void Refresh()
    {
        // Set right before Execute so the wait dialog is tied to the form that hosts this control.
        WaitDialog.ParentForm = this.ParentForm;
        WaitDialog.Execute(StringLookup.Resolve("yyyyd", 2), new System.Windows.Forms.MethodInvoker(this.ProcessListViews));
    }

    public bool Busy
    {
        get
        {
            return this.busy;
        }
        set
        {
            this.busy = value;
        }
    }

    private void startToolStripMenuItem_Click(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        // Start proceeds only on Yes; stop, below, runs without asking.
        if (System.Windows.Forms.MessageBox.Show(StringLookup.Resolve("yyyy0", 1), StringLookup.Resolve("yyyy5", 4), System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) == System.Windows.Forms.DialogResult.Yes)
        {
            WaitDialog.Execute(StringLookup.Resolve("yyyy2", 3), new System.Windows.Forms.MethodInvoker(this.startAlways));
        }
    }

    private void stopToolStripMenuItem_Click(object sender, DevExpress.XtraBars.ItemClickEventArgs e)
    {
        WaitDialog.Execute(StringLookup.Resolve("yyyyd", 0), new System.Windows.Forms.MethodInvoker(this.stopOnce));
    }

    private void SyncServicesInternal(string action)
    {
        // The first branch runs only when action equals this resolved string; any other value
        // takes the second branch.
        if (action == StringLookup.Resolve("yyyy0", 1))
        {
            foreach (System.Windows.Forms.ListViewItem listViewItem in this.BackupList.Items)
            {
                // Compares the checkbox as "true"/"false" with the hidden column, ignoring case. A
                // checked row holding "False" gives "true" != "false", so it is written; matching
                // rows are skipped.
                if (listViewItem.Checked.ToString().ToLower() != listViewItem.SubItems[4].Text.ToLower())
                {
                    // The caption is set and DoEvents is pumped before SaveEntry so the status bar
                    // repaints before the blocking write.
                    this.statusItem.Caption = listViewItem.SubItems[3].Text;
                    System.Windows.Forms.Application.DoEvents();
                    this.serviceLoader.SaveEntry(listViewItem.SubItems[3].Text, listViewItem.SubItems[1].Text);
                    // Adds 100 ms per changed row, so ten changed rows add about one second to the
                    // sync.
                    System.Threading.Thread.Sleep(100);
                }
                System.Windows.Forms.Application.DoEvents();
            }
            foreach (System.Windows.Forms.ListViewItem listViewItem in this.MainList.Items)
            {
                if (listViewItem.Checked.ToString().ToLower() != listViewItem.SubItems[4].Text.ToLower())
                {
                    // A row whose Text equals this resolved key gets a fixed four-call SaveEntry
                    // sequence instead of a write from its own columns. The sequence depends on
                    // the checkbox.
                    if (listViewItem.Text == StringLookup.Resolve("yyyy4", 4))
                    {
                        this.statusItem.Caption = StringLookup.Resolve("yyyyf", 0);
                        System.Windows.Forms.Application.DoEvents();
                        if (listViewItem.Checked)
                        {
                            this.serviceLoader.SaveEntry(StringLookup.Resolve("yyyyc2", 3), StringLookup.Resolve("yyyyd", 1));
                            this.serviceLoader.SaveEntry(StringLookup.Resolve("yyyyc2", 3), StringLookup.Resolve("yyyyc7", 3));
                            this.serviceLoader.SaveEntry(StringLookup.Resolve("yyyyc8", 7), StringLookup.Resolve("yyyy4", 4));
                            this.serviceLoader.SaveEntry(StringLookup.Resolve("yyyyf", 0), StringLookup.Resolve("yyyyd", 1));
                        }
                        else
                        {
                            this.serviceLoader.SaveEntry(StringLookup.Resolve("yyyyc", 2), StringLookup.Resolve("yyyyc7", 3));
                            this.serviceLoader.SaveEntry(StringLookup.Resolve("yyyyc3", 5), StringLookup.Resolve("yyyyf", 0));
                            this.serviceLoader.SaveEntry(StringLookup.Resolve("yyyyd", 1), StringLookup.Resolve("yyyy8", 7));
                            this.serviceLoader.SaveEntry(StringLookup.Resolve("yyyyc", 2), StringLookup.Resolve("yyyyc", 2));
                        }
                    }
                    else
                    {
                        this.statusItem.Caption = listViewItem.SubItems[3].Text;
                        System.Windows.Forms.Application.DoEvents();
                        this.serviceLoader.SaveEntry(listViewItem.SubItems[3].Text, listViewItem.SubItems[1].Text);
                    }
                    System.Threading.Thread.Sleep(100);
                }
                // Pumped for every row, changed or not, so the window keeps handling messages
                // during a long list.
                System.Windows.Forms.Application.DoEvents();
            }
        }
        else
        {
            // This branch writes every row whatever its checkbox state, then unchecks it.
            foreach (System.Windows.Forms.ListViewItem listViewItem in this.BackupList.Items)
            {
                this.statusItem.Caption = listViewItem.SubItems[3].Text;
                System.Windows.Forms.Application.DoEvents();
                this.serviceLoader.SaveEntry(listViewItem.SubItems[3].Text, StringLookup.Resolve("yyyyc8", 5));
                // Setting Checked from code raises ItemCheck, so listView1_ItemCheck also rewrites
                // SubItems[1] for this row.
                listViewItem.Checked = false;
                System.Windows.Forms.Application.DoEvents();
            }
            foreach (System.Windows.Forms.ListViewItem listViewItem in this.MainList.Items)
            {
                // Matched against a different resolved key from the one used in the first branch.
                if (listViewItem.Text == StringLookup.Resolve("yyyy4", 1))
                {
                    this.statusItem.Caption = StringLookup.Resolve("yyyyh", 4);
                    System.Windows.Forms.Application.DoEvents();
                    this.serviceLoader.SaveEntry(StringLookup.Resolve("yyyyg", 8), StringLookup.Resolve("yyyyc7", 3));
                    this.serviceLoader.SaveEntry(StringLookup.Resolve("yyyyc7", 3), StringLookup.Resolve("yyyyh", 4));
                    this.serviceLoader.SaveEntry(StringLookup.Resolve("yyyyc9", 0), StringLookup.Resolve("yyyyc8", 5));
                    this.serviceLoader.SaveEntry(StringLookup.Resolve("yyyyg", 8), StringLookup.Resolve("yyyyc7", 3));
                }
                else
                {
                    this.statusItem.Caption = listViewItem.SubItems[3].Text;
                    System.Windows.Forms.Application.DoEvents();
                    this.serviceLoader.SaveEntry(listViewItem.SubItems[3].Text, StringLookup.Resolve("yyyy9", 2));
                }
                // Raises listView2_ItemCheck for the row, as in the BackupList loop.
                listViewItem.Checked = false;
                System.Windows.Forms.Application.DoEvents();
            }
        }
        // Both lists are emptied and rebuilt from the loader, so the hidden comparison columns
        // match the stored state for the next sync.
        this.BackupList.Items.Clear();
        this.MainList.Items.Clear();
        this.serviceLoader.FillServiceLists(this.BackupList, this.MainList);
        this.statusItem.Caption = "";
    }

    private void listView1_ItemCheck(object sender, System.Windows.Forms.ItemCheckEventArgs e)
    {
        // ItemCheck fires before Checked changes, so Checked here is the state before the click. A
        // row that is unchecked now is being checked.
        if (!this.BackupList.Items[e.Index].Checked)
        {
            this.BackupList.Items[e.Index].SubItems[1].Text = StringLookup.Resolve("yyyy9", 2);
            return;
        }
        this.BackupList.Items[e.Index].SubItems[1].Text = StringLookup.Resolve("yyyy7", 3);
    }

    private void listView2_ItemCheck(object sender, System.Windows.Forms.ItemCheckEventArgs e)
    {
        // Follows the same before-change timing as listView1_ItemCheck.
        if (!this.MainList.Items[e.Index].Checked)
        {
            this.MainList.Items[e.Index].SubItems[1].Text = StringLookup.Resolve("yyyyc8", 8);
            return;
        }
        this.MainList.Items[e.Index].SubItems[1].Text = StringLookup.Resolve("yyyyc8", 8);
    }

    protected override void Dispose(bool disposing)
    {
        // components owns barManager, barAndDockingController and imageList, so disposing it
        // releases them.
        if (disposing && this.components != null)
        {
            this.components.Dispose();
        }
        base.Dispose(disposing);
    }

    /// <summary>
    /// Builds the layout. MainList fills the panel, and BackupList sits inside the same panel,
    /// hidden and disabled. Both lists use checkboxes with a zero-width fifth column. Two
    /// top-docked bars hold the start and stop buttons and the status item. ItemCheck handlers are
    /// attached here.
    /// </summary>
    private void InitializeComponent()
    {
        this.components = new System.ComponentModel.Container();
        this.panel = new System.Windows.Forms.Panel();
        this.MainList = new System.Windows.Forms.ListView();
        this.columnHeader1 = new System.Windows.Forms.ColumnHeader();
        this.columnHeader2 = new System.Windows.Forms.ColumnHeader();
        this.columnHeader3 = new System.Windows.Forms.ColumnHeader();
        this.columnHeader4 = new System.Windows.Forms.ColumnHeader();
        this.columnHeader5 = new System.Windows.Forms.ColumnHeader();
        this.BackupList = new System.Windows.Forms.ListView();
        this.columnHeader6 = new System.Windows.Forms.ColumnHeader();
        this.columnHeader7 = new System.Windows.Forms.ColumnHeader();
        this.columnHeader8 = new System.Windows.Forms.ColumnHeader();
        this.columnHeader9 = new System.Windows.Forms.ColumnHeader();
        this.columnHeader10 = new System.Windows.Forms.ColumnHeader();
        this.barManager = new DevExpress.XtraBars.BarManager(this.components);
        this.toolBar = new DevExpress.XtraBars.Bar();
        this.startButton = new DevExpress.XtraBars.BarButtonItem();
        this.stopButton = new DevExpress.XtraBars.BarButtonItem();
        this.mainMenuBar = new DevExpress.XtraBars.Bar();
        this.barAndDockingController = new DevExpress.XtraBars.BarAndDockingController(this.components);
        this.barDockControlTop = new DevExpress.XtraBars.BarDockControl();
        this.barDockControlBottom = new DevExpress.XtraBars.BarDockControl();
        this.barDockControlLeft = new DevExpress.XtraBars.BarDockControl();
        this.barDockControlRight = new DevExpress.XtraBars.BarDockControl();
        this.statusItem = new DevExpress.XtraBars.BarStaticItem();
        this.imageList = new System.Windows.Forms.ImageList(this.components);
        this.panel.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)this.barManager).BeginInit();
        ((System.ComponentModel.ISupportInitialize)this.barAndDockingController).BeginInit();
        base.SuspendLayout();
        this.panelTitle.Location = new System.Drawing.Point(0, 0);
        this.panelTitle.Size = new System.Drawing.Size(951, 18);
        this.panel.Controls.Add(this.MainList);
        this.panel.Controls.Add(this.BackupList);
        this.panel.Dock = System.Windows.Forms.DockStyle.Fill;
        this.panel.Location = new System.Drawing.Point(0, 49);
        this.panel.Name = StringLookup.Resolve("yyyyd", 3);
        this.panel.Size = new System.Drawing.Size(951, 410);
        this.panel.TabIndex = 0;
        this.MainList.CheckBoxes = true;
        this.MainList.Columns.AddRange(new System.Windows.Forms.ColumnHeader[]
        {
            this.columnHeader1,
            this.columnHeader2,
            this.columnHeader3,
            this.columnHeader4,
            this.columnHeader5
        });
        this.MainList.Dock = System.Windows.Forms.DockStyle.Fill;
        this.MainList.FullRowSelect = true;
        this.MainList.GridLines = true;
        this.MainList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable;
        this.MainList.Location = new System.Drawing.Point(0, 0);
        this.MainList.Name = StringLookup.Resolve("yyyyc8", 8);
        this.MainList.Size = new System.Drawing.Size(951, 410);
        this.MainList.TabIndex = 47;
        this.MainList.UseCompatibleStateImageBehavior = false;
        this.MainList.View = System.Windows.Forms.View.Details;
        this.MainList.ItemCheck += new System.Windows.Forms.ItemCheckEventHandler(this.listView2_ItemCheck);
        this.columnHeader1.Text = StringLookup.Resolve("yyyyd", 3);
        this.columnHeader1.Width = 458;
        this.columnHeader2.Text = StringLookup.Resolve("yyyyh", 5);
        this.columnHeader2.Width = 107;
        this.columnHeader3.Text = StringLookup.Resolve("yyyyf", 0);
        this.columnHeader3.Width = 69;
        this.columnHeader4.Text = StringLookup.Resolve("yyyyd", 3);
        this.columnHeader4.Width = 136;
        this.columnHeader5.Width = 0;
        this.BackupList.CheckBoxes = true;
        this.BackupList.Columns.AddRange(new System.Windows.Forms.ColumnHeader[]
        {
            this.columnHeader6,
            this.columnHeader7,
            this.columnHeader8,
            this.columnHeader9,
            this.columnHeader10
        });
        this.BackupList.Enabled = false;
        this.BackupList.Font = new System.Drawing.Font(StringLookup.Resolve("Verdana", 0), 12f, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, 0);
        this.BackupList.FullRowSelect = true;
        this.BackupList.GridLines = true;
        this.BackupList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable;
        this.BackupList.Location = new System.Drawing.Point(3, 23);
        this.BackupList.Name = StringLookup.Resolve("yyyyc2", 2);
        this.BackupList.Size = new System.Drawing.Size(483, 155);
        this.BackupList.TabIndex = 48;
        this.BackupList.UseCompatibleStateImageBehavior = false;
        this.BackupList.View = System.Windows.Forms.View.Details;
        this.BackupList.Visible = false;
        this.BackupList.ItemCheck += new System.Windows.Forms.ItemCheckEventHandler(this.listView1_ItemCheck);
        this.columnHeader6.Text = StringLookup.Resolve("yyyyc9", 7);
        this.columnHeader6.Width = 423;
        this.columnHeader7.Text = StringLookup.Resolve("yyyyd", 3);
        this.columnHeader7.Width = 80;
        this.columnHeader8.Text = StringLookup.Resolve("yyyyc8", 8);
        this.columnHeader8.Width = 57;
        this.columnHeader9.Text = StringLookup.Resolve("yyyyc9", 7);
        this.columnHeader9.Width = 111;
        this.columnHeader10.Width = 0;
        this.barManager.Bars.AddRange(new DevExpress.XtraBars.Bar[]
        {
            this.toolBar,
            this.mainMenuBar
        });
        this.barManager.Controller = this.barAndDockingController;
        this.barManager.DockControls.Add(this.barDockControlTop);
        this.barManager.DockControls.Add(this.barDockControlBottom);
        this.barManager.DockControls.Add(this.barDockControlLeft);
        this.barManager.DockControls.Add(this.barDockControlRight);
        this.barManager.Form = this;
        this.barManager.Items.AddRange(new DevExpress.XtraBars.BarItem[]
        {
            this.startButton,
            this.stopButton,
            this.statusItem
        });
        this.barManager.MainMenu = this.mainMenuBar;
        this.barManager.MaxItemId = 4;
        this.toolBar.BarName = StringLookup.Resolve("yyyy4", 2);
        this.toolBar.DockCol = 0;
        this.toolBar.DockRow = 1;
        this.toolBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top;
        this.toolBar.LinksPersistInfo.AddRange(new DevExpress.XtraBars.LinkPersistInfo[]
        {
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.startButton, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph),
            new DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.PaintStyle, this.stopButton, "", true, true, true, 0, null, DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph)
        });
        this.toolBar.Text = StringLookup.Resolve("yyyy0", 0);
        this.startButton.Caption = StringLookup.Resolve("yyyy4", 3);
        this.startButton.Id = 0;
        this.startButton.Name = StringLookup.Resolve("yyyy4", 3);
        this.startButton.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.startToolStripMenuItem_Click);
        this.stopButton.Caption = StringLookup.Resolve("yyyyc9", 8);
        this.stopButton.Id = 2;
        this.stopButton.Name = StringLookup.Resolve("yyyyc7", 2);
        this.stopButton.ItemClick += new DevExpress.XtraBars.ItemClickEventHandler(this.stopToolStripMenuItem_Click);
        this.mainMenuBar.BarName = StringLookup.Resolve("yyyyc8", 7);
        this.mainMenuBar.DockCol = 0;
        this.mainMenuBar.DockRow = 0;
        this.mainMenuBar.DockStyle = DevExpress.XtraBars.BarDockStyle.Top;
        this.mainMenuBar.OptionsBar.MultiLine = true;
        this.mainMenuBar.OptionsBar.UseWholeRow = true;
        this.mainMenuBar.Text = StringLookup.Resolve("yyyyc8", 7);
        this.barAndDockingController.LookAndFeel.UseDefaultLookAndFeel = true;
        this.barAndDockingController.PropertiesBar.AllowLinkLighting = false;
        this.barDockControlTop.CausesValidation = false;
        this.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top;
        this.barDockControlTop.Location = new System.Drawing.Point(0, 0);
        this.barDockControlTop.Size = new System.Drawing.Size(951, 49);
        this.barDockControlBottom.CausesValidation = false;
        this.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom;
        this.barDockControlBottom.Location = new System.Drawing.Point(0, 459);
        this.barDockControlBottom.Size = new System.Drawing.Size(951, 0);
        this.barDockControlLeft.CausesValidation = false;
        this.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left;
        this.barDockControlLeft.Location = new System.Drawing.Point(0, 49);
        this.barDockControlLeft.Size = new System.Drawing.Size(0, 410);
        this.barDockControlRight.CausesValidation = false;
        this.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right;
        this.barDockControlRight.Location = new System.Drawing.Point(951, 49);
        this.barDockControlRight.Size = new System.Drawing.Size(0, 410);
        this.statusItem.Id = 3;
        this.statusItem.Name = StringLookup.Resolve("yyyyf", 5);
        this.statusItem.TextAlignment = System.Drawing.StringAlignment.Near;
        this.imageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit;
        this.imageList.ImageSize = new System.Drawing.Size(16, 16);
        this.imageList.TransparentColor = System.Drawing.Color.Black;
        base.AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
        base.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        base.Controls.Add(this.panel);
        base.Controls.Add(this.barDockControlLeft);
        base.Controls.Add(this.barDockControlRight);
        base.Controls.Add(this.barDockControlBottom);
        base.Controls.Add(this.barDockControlTop);
        base.Name = StringLookup.Resolve("yyyyf", 5);
        base.Size = new System.Drawing.Size(951, 459);
        base.Controls.SetChildIndex(this.barDockControlTop, 0);
        base.Controls.SetChildIndex(this.barDockControlBottom, 0);
        base.Controls.SetChildIndex(this.barDockControlRight, 0);
        base.Controls.SetChildIndex(this.barDockControlLeft, 0);
        base.Controls.SetChildIndex(this.panel, 0);
        base.Controls.SetChildIndex(this.panelTitle, 0);
        this.panel.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)this.barManager).EndInit();
        ((System.ComponentModel.ISupportInitialize)this.barAndDockingController).EndInit();
        base.ResumeLayout(false);
    }

    private void ProcessListViews()
    {
        // Run by WaitDialog.Execute from Refresh. It fills both lists without clearing them first,
        // unlike the end of SyncServicesInternal.
        this.serviceLoader.FillServiceLists(this.BackupList, this.MainList);
    }

    private void startAlways()
    {
        // Passes the action string that selects the branch in SyncServicesInternal; it runs only
        // after the Yes confirmation.
        this.SyncServicesInternal(StringLookup.Resolve("yyyy9", 6));
    }

    private void stopOnce()
    {
        // Passes a different action string from startAlways, which decides which branch of
        // SyncServicesInternal runs.
        this.SyncServicesInternal(StringLookup.Resolve("yyyy4", 0));
    }
}
