/*
 * Lists the entries that a StartupScanner finds in a grid with a toolbar and a context menu, and
 * lets the user rescan, view file details, remove, launch or switch an entry. Refresh rebuilds the
 * DataTable schema and the context menu, then LoadEntries rescans and adds one row per scanner
 * entry before binding the table to the grid. The action handlers take the first selected row
 * handle and use it as an index into scanner.entries, so they rely on grid row order matching the
 * scanner's list order. Refresh has to run before LoadEntries can add rows, because only Refresh
 * gives the table its columns.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using DevExpress.XtraBars;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;

public class PageGridControl : BaseUserControl, IRefreshable2
{
    /// <summary>
    /// Built once in the constructor and shared by every handler; its entries list is refilled by
    /// each Scan, and its icons list is read by the unbound-column handler.
    /// </summary>
    private readonly StartupScanner scanner;

    /// <summary>
    /// Sequential value written into the first table column on each load, so row n carries n, which
    /// is its position in scanner.entries.
    /// </summary>
    private int rowCounter;

    private IContainer components;

    private GridControl gridControl;

    private GridView gridView;

    private GridColumn checkColumn;

    private GridColumn imageColumn;

    private GridColumn fileNameColumn;

    private RepositoryItemPictureEdit pictureEdit;

    private GridColumn checkStatusColumn;

    private GridColumn infoColumn;

    private GridColumn statusColumn;

    private GridColumn extraColumn;

    private GridColumn hiddenColumn;

    private DevExpress.XtraBars.BarManager barManager;

    private Bar operationsBar;

    private Bar mainMenuBar;

    private BarAndDockingController barAndDockingController;

    private BarDockControl barDockControlTop;

    private BarDockControl barDockControlBottom;

    private BarDockControl barDockControlLeft;

    private BarDockControl barDockControlRight;

    private BarButtonItem refreshButton;

    private BarButtonItem detailsButton;

    private BarButtonItem removeButton;

    private BarButtonItem launchButton;

    private bool modified;

    /// <summary>
    /// Kept across refreshes: Refresh calls Reset, which drops rows and columns, and LoadEntries
    /// calls Clear, which drops only rows.
    /// </summary>
    private readonly DataTable table = new DataTable(StringLookup.Resolve("", 5));

    public bool Modified
    {
        get
        {
            return this.modified;
        }

        set
        {
            this.modified = value;
        }
    }

    /// <summary>
    /// InitializeComponent must run first, since the following lines configure controls it creates.
    /// The ImageLoader glyphs replace those loaded from resources, and ApplyTexts then replaces the
    /// designer captions and names.
    /// </summary>
    public PageGridControl()
    {
        this.InitializeComponent();
        this.scanner = new StartupScanner();
        this.barAndDockingController.LookAndFeel.SkinName = "Caramel";
        this.gridControl.LookAndFeel.SkinName = "Caramel";
        this.barManager.AllowQuickCustomization = false;
        this.barManager.AllowCustomization = false;
        this.barManager.ShowFullMenus = false;
        this.refreshButton.Glyph = ImageLoader.GetBitmap("search.ico");
        this.detailsButton.Glyph = ImageLoader.GetBitmap("file_x.ico");
        this.removeButton.Glyph = ImageLoader.GetBitmap("information.ico");
        this.launchButton.Glyph = ImageLoader.GetBitmap("file_x.ico");
        this.ApplyTexts();
    }

    /// <summary>
    /// Runs Reset and then re-adds the columns, so the schema is rebuilt on every call. A new
    /// context menu replaces the previous one each time.
    /// </summary>
    public void Refresh()
    {
        try
        {
            this.table.Reset();
            // The order of these seven columns must match the seven values that LoadEntries passes
            // to Rows.Add; a different count or type makes Rows.Add throw.
            this.table.Columns.Add("#", typeof(int));
            this.table.Columns.Add("1", typeof(string));
            this.table.Columns.Add("+", typeof(bool));
            this.table.Columns.Add("2", typeof(string));
            this.table.Columns.Add("0", typeof(bool));
            this.table.Columns.Add("8", typeof(bool));
            this.table.Columns.Add(";", typeof(string));
            this.LoadEntries();
            // Menu images are scaled to 24 by 24 pixels.
            ContextMenuStrip contextMenuStrip = new ContextMenuStrip
            {
                ImageScalingSize = new Size(24, 24)
            };
            contextMenuStrip.Items.Add("8", ImageLoader.GetBitmap("button_cancel.ico"), this.OnRefreshClick);
            contextMenuStrip.Items.Add("/", ImageLoader.GetBitmap("file_x.ico"), this.OnShowDetails);
            contextMenuStrip.Items.Add("8", ImageLoader.GetBitmap("search.ico"), this.OnRemove);
            contextMenuStrip.Items.Add("#", ImageLoader.GetBitmap("information.ico"), this.OnLaunch);
            this.gridControl.ContextMenuStrip = contextMenuStrip;
        }
        catch (Exception ex)
        {
            // The error is reported and not rethrown, so a failure can leave the table or the menu
            // only partly built.
            ErrorLogger.ReportException(ex);
        }
    }

    /// <summary>
    /// Overwrites the captions, field names and names set in InitializeComponent. FieldName decides
    /// which table column a grid column binds to, so editing these values rebinds the grid.
    /// </summary>
    private void ApplyTexts()
    {
        this.panelTitle.Text = "WindowsDefenderShedCntrlDescr";
        this.checkColumn.Caption = "000";
        this.checkColumn.FieldName = "+";
        this.checkColumn.Name = "#";
        this.imageColumn.Caption = "000";
        this.imageColumn.FieldName = "+";
        this.imageColumn.Name = ";";
        this.fileNameColumn.Caption = "WindowsDefenderShellEntDescr";
        this.fileNameColumn.FieldName = "#";
        this.fileNameColumn.Name = "#";
        this.checkStatusColumn.Caption = "WindowsDefenderShellEntDescr";
        this.checkStatusColumn.FieldName = ";";
        this.checkStatusColumn.Name = "000";
        this.infoColumn.Caption = "000";
        this.infoColumn.FieldName = "0";
        this.infoColumn.Name = "+";
        this.statusColumn.Caption = "8";
        this.statusColumn.FieldName = "+";
        this.extraColumn.Caption = ";";
        this.extraColumn.FieldName = "#";
        this.extraColumn.Name = "#";
        this.hiddenColumn.Caption = "0";
        this.hiddenColumn.FieldName = "0";
        this.hiddenColumn.Name = "+";
        this.operationsBar.BarName = "mainMenu";
        this.operationsBar.Text = ";";
        this.refreshButton.Caption = "WindowsDefenderShellEntDescr";
        this.detailsButton.Caption = "8";
        this.removeButton.Caption = "+";
        this.launchButton.Caption = "WindowsDefenderShellEntDescr";
        this.mainMenuBar.BarName = "00";
        this.mainMenuBar.Text = "00";
        base.Appearance = "0";
    }

    /// <summary>
    /// Launches the entry of the first selected row and then reloads so that the grid shows the
    /// scanner's new state. With no selection, GetValue(0) throws, and the error is caught and
    /// reported.
    /// </summary>
    private void OnLaunch(object sender, EventArgs e)
    {
        try
        {
            // The selected handle is turned into text and parsed back into an int, then used as an
            // index into scanner.entries.
            int rowHandle = int.Parse(this.gridView.GetSelectedRows().GetValue(0).ToString());
            EntryData entry = this.scanner.entries[rowHandle];
            this.scanner.Launch(entry);
            this.LoadEntries();
        }
        catch (Exception ex)
        {
            ErrorLogger.ReportException(ex);
        }
    }

    /// <summary>
    /// Reads the display text of two cells in the first selected row, one used as a file path and
    /// one as a name. If the file exists, it collects its version fields and large shell icon and
    /// shows them in a modal ImageInfoForm.
    /// </summary>
    private void OnShowDetails(object sender, EventArgs e)
    {
        try
        {
            var path = gridView.GetRowCellDisplayText(gridView.GetSelectedRows()[0], gridView.Columns["0"]);
            var name = gridView.GetRowCellDisplayText(gridView.GetSelectedRows()[0], gridView.Columns["8"]);
            
            try
            {
                List<string> list = new List<string>();
                // File.Exists returns false for an empty or malformed path, so those cases take
                // the message branch and do not throw.
                if (!File.Exists(path.ToString()))
                {
                    MessageBoxes.d(string.Format("00000000000000", path));
                }
                else
                {
                    FileVersionInfo versionInfo = FileVersionInfo.GetVersionInfo(path.ToString());
                    try
                    {
                        // ImageInfoForm gets these values by position: the name first, then the
                        // version fields, with the path fourth. If an exception occurs partway,
                        // the list is shorter and the dialog still opens.
                        list.Add(name.ToString());
                        list.Add(versionInfo.OriginalFilename);
                        list.Add(versionInfo.InternalName);
                        list.Add(path.ToString());
                        list.Add(versionInfo.ProductName);
                        list.Add(versionInfo.ProductVersion);
                        list.Add(versionInfo.CompanyName);
                        list.Add(versionInfo.FileDescription);
                        list.Add(versionInfo.FileVersion);
                        list.Add(versionInfo.LegalCopyright);
                        list.Add(versionInfo.LegalTrademarks);
                        list.Add(versionInfo.Language);
                        list.Add(versionInfo.Comments);
                    }
                    catch (Exception ex)
                    {
                        ErrorLogger.ReportException(ex);
                    }
                    // Stays null if icon extraction fails, and the dialog then opens without an
                    // image; that failure goes to the event log and not to ReportException.
                    Image image = null;
                    try
                    {
                        image = IconExtractor.GetShellFileIcon(path.ToString(), IconExtractor.IconSize.Large, "").ToBitmap();
                    }
                    catch (Exception ex)
                    {
                        ErrorLogger.WriteToEventLog(ex);
                    }
                    new ImageInfoForm(list, image, name.ToString()).ShowDialog();
                }
            }
            catch (Exception ex)
            {
                ErrorLogger.ReportException(ex);
            }
        }
        catch (Exception ex)
        {
            ErrorLogger.ReportException(ex);
        }
    }

    /// <summary>
    /// Looks up the selected entry, asks a yes/no question naming it, and removes the entry only on
    /// Yes. It reloads whether or not the user confirmed.
    /// </summary>
    private void OnRemove(object sender, EventArgs e)
    {
        try
        {
            var name = gridView.GetRowCellDisplayText(gridView.GetSelectedRows()[0], gridView.Columns["8"]);
            var rowHandle = int.Parse(gridView.GetSelectedRows().GetValue(0).ToString());
            // The entry is resolved before the prompt, while the grid rows still match the current
            // scanner list.
            EntryData entry = this.scanner.entries[rowHandle];
            if (MessageBoxes.QuestionYesNo(string.Format("0000000000000000", name)) == DialogResult.Yes)
            {
                try
                {
                    Cursor = Cursors.WaitCursor;
                    this.scanner.RemoveEntry(entry);
                }
                catch (Exception ex)
                {
                    ErrorLogger.ReportException(ex);
                }
                finally
                {
                    // Restores the cursor even if RemoveEntry throws.
                    Cursor = Cursors.Default;
                }
            }

            this.LoadEntries();
        }
        catch (Exception ex)
        {
            ErrorLogger.ReportException(ex);
        }
    }

    /// <summary>
    /// Rescans and rebuilds the rows. For example, three scanned entries give rows numbered 0, 1
    /// and 2, and each number is that entry's index in scanner.entries, which the handlers depend
    /// on. The DataSource is assigned again after each fill.
    /// </summary>
    private void LoadEntries()
    {
        try
        {
            this.table.Clear();
            this.Cursor = Cursors.WaitCursor;
            this.scanner.Scan();
            this.rowCounter = 0;
            foreach (EntryData entry in this.scanner.entries)
            {
                this.table.Rows.Add(this.rowCounter, entry.Key, entry.IsEnabled, entry.Detail, entry.IsVisible, entry.IsSelected, entry.Category);
                this.rowCounter++;
            }

            this.gridControl.DataSource = this.table;
        }
        catch (Exception ex)
        {
            ErrorLogger.ReportException(ex);
        }
        finally
        {
            // Restores the cursor on both success and failure.
            this.Cursor = Cursors.Default;
        }
    }

    /// <summary>
    /// A null argument throws before the try block, so that exception reaches the caller instead of
    /// being reported. Otherwise it compares the displayed text of the selected row's cell with a
    /// fixed string and passes the result to SetEntryEnabled as the enabled flag.
    /// </summary>
    private void UpdateEntryState(EventArgs args)
    {
        if (args == null)
        {
            throw new ArgumentNullException(("m0"));
        }

        try
        {
            this.Cursor = Cursors.WaitCursor;
            var rowHandle = int.Parse(this.gridView.GetSelectedRows().GetValue(0).ToString());
            EntryData entry = this.scanner.entries[rowHandle];
            string state = this.gridView.GetRowCellDisplayText(rowHandle, this.gridView.Columns["#"]);
            this.scanner.SetEntryEnabled(entry, state == "0");
        }
        catch (Exception ex)
        {
            ErrorLogger.ReportException(ex);
        }
        finally
        {
            this.Cursor = Cursors.Default;
        }
    }

    /// <summary>
    /// Handler for the first context menu item, which reloads without rebuilding the schema.
    /// </summary>
    private void OnRefreshClick(object sender, EventArgs e)
    {
        this.LoadEntries();
    }

    /// <summary>
    /// Supplies cell values for the unbound column whose field is "0", only when the grid asks to
    /// read data. A null icon leaves the cell empty. Otherwise a new Bitmap copy is made on every
    /// request.
    /// </summary>
    private void OnCustomUnboundColumnData(object sender, CustomColumnDataEventArgs e)
    {
        if (e.Column.FieldName == "0" && e.IsGetData)
        {
            int intValue = (int)this.gridView.GetRowCellValue(e.RowHandle, "0");
            if (this.scanner.icons[intValue] == null)
            {
                return;
            }

            e.Value = new Bitmap(this.scanner.icons[intValue].ToBitmap());
        }
    }

    /// <summary>
    /// Raised for each edit before the value is committed, and forwards the event to
    /// UpdateEntryState.
    /// </summary>
    private void OnCellValueChanging(object sender, CellValueChangedEventArgs e)
    {
        this.UpdateEntryState(e);
    }

    /// <summary>
    /// Double-clicking a row opens the same details dialog as the menu item.
    /// </summary>
    private void OnGridDoubleClick(object sender, EventArgs e)
    {
        this.OnShowDetails(sender, e);
    }

    /// <summary>
    /// Toolbar Refresh reloads entries the same way the context menu does.
    /// </summary>
    private void OnRefreshItemClick(object sender, ItemClickEventArgs e)
    {
        this.LoadEntries();
    }

    /// <summary>
    /// The toolbar handlers below skip null event arguments and then forward to the same handlers
    /// the context menu uses.
    /// </summary>
    private void OnDetailsItemClick(object sender, ItemClickEventArgs e)
    {
        if (e != null)
        {
            this.OnShowDetails(sender, e);
        }
    }

    private void OnRemoveItemClick(object sender, ItemClickEventArgs e)
    {
        if (e != null)
        {
            this.OnRemove(sender, e);
        }
    }

    private void OnLaunchItemClick(object sender, ItemClickEventArgs e)
    {
        if (e != null)
        {
            this.OnLaunch(sender, e);
        }
    }

    /// <summary>
    /// components holds the bar manager and the docking controller, both created with this
    /// container, so disposing it frees them.
    /// </summary>
    protected override void Dispose(bool disposing)
    {
        if (disposing && this.components != null)
        {
            this.components.Dispose();
        }

        base.Dispose(disposing);
    }

    /// <summary>
    /// Creates the grid, columns, bars and buttons, and wires the grid events and button clicks to
    /// the handlers above. The BeginInit and EndInit pairs group property setup so that each
    /// component applies its settings once at the end.
    /// </summary>
    private void InitializeComponent()
    {
        this.components = new System.ComponentModel.Container();
        System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(PageGridControl));
        this.gridControl = new GridControl();
        this.gridView = new GridView();
        this.checkColumn = new GridColumn();
        this.imageColumn = new GridColumn();
        this.pictureEdit = new RepositoryItemPictureEdit();
        this.fileNameColumn = new GridColumn();
        this.checkStatusColumn = new GridColumn();
        this.infoColumn = new GridColumn();
        this.statusColumn = new GridColumn();
        this.extraColumn = new GridColumn();
        this.hiddenColumn = new GridColumn();
        this.barManager = new DevExpress.XtraBars.BarManager(this.components);
        this.operationsBar = new Bar();
        this.refreshButton = new BarButtonItem();
        this.detailsButton = new BarButtonItem();
        this.removeButton = new BarButtonItem();
        this.launchButton = new BarButtonItem();
        this.mainMenuBar = new Bar();
        this.barAndDockingController = new BarAndDockingController(this.components);
        this.barDockControlTop = new BarDockControl();
        this.barDockControlBottom = new BarDockControl();
        this.barDockControlLeft = new BarDockControl();
        this.barDockControlRight = new BarDockControl();
        this.gridControl.BeginInit();
        this.gridView.BeginInit();
        this.pictureEdit.BeginInit();
        this.barManager.BeginInit();
        this.barAndDockingController.BeginInit();
        this.SuspendLayout();
        // 
        // panelTitle
        // 
        this.panelTitle.ForeColor = System.Drawing.SystemColors.ControlText;
        this.panelTitle.Location = new System.Drawing.Point(0, 0);
        this.panelTitle.Size = new System.Drawing.Size(900, 18);
        this.panelTitle.Text = "0";
        // 
        // gridControl
        // 
        this.gridControl.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
        this.gridControl.Location = new System.Drawing.Point(3, 68);
        this.gridControl.LookAndFeel.UseDefaultLookAndFeel = false;
        this.gridControl.MainView = this.gridView;
        this.gridControl.Name = "1";
        this.gridControl.RepositoryItems.AddRange(new RepositoryItem[] {
        this.pictureEdit});
        this.gridControl.Size = new System.Drawing.Size(894, 342);
        this.gridControl.TabIndex = 9;
        this.gridControl.ViewCollection.AddRange(new DevExpress.XtraGrid.Views.Base.BaseView[] {
        this.gridView});
        // 
        // gridView
        // 
        this.gridView.Columns.AddRange(new GridColumn[] {
        this.checkColumn,
        this.imageColumn,
        this.fileNameColumn,
        this.checkStatusColumn,
        this.infoColumn,
        this.statusColumn,
        this.extraColumn,
        this.hiddenColumn});
        this.gridView.FocusRectStyle = DrawFocusRectStyle.RowFocus;
        this.gridView.GridControl = this.gridControl;
        this.gridView.Name = "0";
        this.gridView.OptionsCustomization.AllowColumnMoving = false;
        this.gridView.OptionsCustomization.AllowFilter = false;
        this.gridView.OptionsCustomization.AllowSort = false;
        this.gridView.OptionsSelection.EnableAppearanceFocusedCell = false;
        this.gridView.OptionsView.ShowGroupPanel = false;
        this.gridView.ShowButtonMode = DevExpress.XtraGrid.Views.Base.ShowButtonModeEnum.ShowForFocusedRow;
        this.gridView.CellValueChanging += new CellValueChangedEventHandler(this.OnCellValueChanging);
        this.gridView.CustomUnboundColumnData += new CustomColumnDataEventHandler(this.OnCustomUnboundColumnData);
        this.gridView.DoubleClick += new EventHandler(this.OnGridDoubleClick);
        // 
        // checkColumn
        // 
        this.checkColumn.AppearanceHeader.Options.UseTextOptions = true;
        this.checkColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        this.checkColumn.Caption = "000";
        this.checkColumn.FieldName = "+";
        this.checkColumn.Name = "#";
        this.checkColumn.OptionsColumn.AllowEdit = false;
        this.checkColumn.OptionsColumn.ReadOnly = true;
        this.checkColumn.UnboundType = DevExpress.Data.UnboundColumnType.Integer;
        this.checkColumn.Visible = true;
        this.checkColumn.VisibleIndex = 0;
        this.checkColumn.Width = 43;
        // 
        // imageColumn
        // 
        this.imageColumn.AppearanceHeader.Options.UseTextOptions = true;
        this.imageColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        this.imageColumn.Caption = "000";
        this.imageColumn.ColumnEdit = this.pictureEdit;
        this.imageColumn.FieldName = "+";
        this.imageColumn.Name = ";";
        this.imageColumn.OptionsColumn.AllowEdit = false;
        this.imageColumn.OptionsColumn.ReadOnly = true;
        this.imageColumn.UnboundType = DevExpress.Data.UnboundColumnType.Object;
        this.imageColumn.Visible = true;
        this.imageColumn.VisibleIndex = 1;
        this.imageColumn.Width = 38;
        // 
        // pictureEdit
        // 
        this.pictureEdit.Name = "1";
        // 
        // fileNameColumn
        // 
        this.fileNameColumn.AppearanceHeader.Options.UseTextOptions = true;
        this.fileNameColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        this.fileNameColumn.Caption = "WindowsDefenderShellEntDescr";
        this.fileNameColumn.FieldName = "#";
        this.fileNameColumn.Name = "0";
        this.fileNameColumn.OptionsColumn.AllowEdit = false;
        this.fileNameColumn.OptionsColumn.ReadOnly = true;
        this.fileNameColumn.UnboundType = DevExpress.Data.UnboundColumnType.String;
        this.fileNameColumn.Visible = true;
        this.fileNameColumn.VisibleIndex = 2;
        this.fileNameColumn.Width = 144;
        // 
        // checkStatusColumn
        // 
        this.checkStatusColumn.AppearanceHeader.Options.UseTextOptions = true;
        this.checkStatusColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        this.checkStatusColumn.Caption = "notVulnerable";
        this.checkStatusColumn.FieldName = ";";
        this.checkStatusColumn.Name = "#";
        this.checkStatusColumn.OptionsColumn.AllowEdit = false;
        this.checkStatusColumn.OptionsColumn.ReadOnly = true;
        this.checkStatusColumn.UnboundType = DevExpress.Data.UnboundColumnType.Boolean;
        this.checkStatusColumn.Visible = true;
        this.checkStatusColumn.VisibleIndex = 3;
        this.checkStatusColumn.Width = 41;
        // 
        // infoColumn
        // 
        this.infoColumn.AppearanceHeader.Options.UseTextOptions = true;
        this.infoColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        this.infoColumn.Caption = "000";
        this.infoColumn.FieldName = "+";
        this.infoColumn.Name = "0";
        this.infoColumn.OptionsColumn.AllowEdit = false;
        this.infoColumn.OptionsColumn.ReadOnly = true;
        this.infoColumn.UnboundType = DevExpress.Data.UnboundColumnType.Boolean;
        this.infoColumn.Visible = true;
        this.infoColumn.VisibleIndex = 4;
        this.infoColumn.Width = 69;
        // 
        // statusColumn
        // 
        this.statusColumn.AppearanceHeader.Options.UseTextOptions = true;
        this.statusColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        this.statusColumn.Caption = "8";
        this.statusColumn.FieldName = "+";
        this.statusColumn.Name = "+";
        this.statusColumn.OptionsColumn.AllowEdit = false;
        this.statusColumn.OptionsColumn.ReadOnly = true;
        this.statusColumn.UnboundType = DevExpress.Data.UnboundColumnType.String;
        this.statusColumn.Visible = true;
        this.statusColumn.VisibleIndex = 5;
        this.statusColumn.Width = 475;
        // 
        // extraColumn
        // 
        this.extraColumn.AppearanceHeader.Options.UseTextOptions = true;
        this.extraColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        this.extraColumn.Caption = ";";
        this.extraColumn.FieldName = "8";
        this.extraColumn.Name = "0";
        this.extraColumn.UnboundType = DevExpress.Data.UnboundColumnType.Boolean;
        this.extraColumn.Visible = true;
        this.extraColumn.VisibleIndex = 6;
        this.extraColumn.Width = 63;
        // 
        // hiddenColumn
        // 
        this.hiddenColumn.AppearanceHeader.Options.UseTextOptions = true;
        this.hiddenColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        this.hiddenColumn.Caption = ";";
        this.hiddenColumn.FieldName = "0";
        this.hiddenColumn.Name = ";";
        this.hiddenColumn.UnboundType = DevExpress.Data.UnboundColumnType.String;
        // 
        // barManager
        // 
        this.barManager.Bars.AddRange(new Bar[] {
        this.operationsBar,
        this.mainMenuBar});
        this.barManager.Controller = this.barAndDockingController;
        this.barManager.DockControls.Add(this.barDockControlTop);
        this.barManager.DockControls.Add(this.barDockControlBottom);
        this.barManager.DockControls.Add(this.barDockControlLeft);
        this.barManager.DockControls.Add(this.barDockControlRight);
        this.barManager.Form = this;
        this.barManager.Items.AddRange(new BarItem[] {
        this.refreshButton,
        this.detailsButton,
        this.removeButton,
        this.launchButton});
        this.barManager.MainMenu = this.mainMenuBar;
        this.barManager.MaxItemId = 4;
        // 
        // operationsBar
        // 
        this.operationsBar.BarName = "mainMenu";
        this.operationsBar.DockCol = 0;
        this.operationsBar.DockRow = 1;
        this.operationsBar.DockStyle = BarDockStyle.Top;
        this.operationsBar.LinksPersistInfo.AddRange(new LinkPersistInfo[] {
        new LinkPersistInfo(BarLinkUserDefines.PaintStyle, this.refreshButton, BarItemPaintStyle.CaptionGlyph),
        new LinkPersistInfo(BarLinkUserDefines.PaintStyle, this.detailsButton, "", true, true, true, 0, null, BarItemPaintStyle.CaptionGlyph),
        new LinkPersistInfo(BarLinkUserDefines.PaintStyle, this.removeButton, "", true, true, true, 0, null, BarItemPaintStyle.CaptionGlyph),
        new LinkPersistInfo(BarLinkUserDefines.PaintStyle, this.launchButton, "", true, true, true, 0, null, BarItemPaintStyle.CaptionGlyph)});
        this.operationsBar.Text = "000000";
        // 
        // refreshButton
        // 
        this.refreshButton.Caption = "WindowsDefenderShellEntDescr";
        this.refreshButton.Glyph = ((Image)(resources.GetObject("btnSearch.Glyph")));
        this.refreshButton.Id = 0;
        this.refreshButton.Name = ";";
        this.refreshButton.ItemClick += new ItemClickEventHandler(this.OnRefreshItemClick);
        // 
        // detailsButton
        // 
        this.detailsButton.Caption = ";";
        this.detailsButton.Glyph = ((Image)(resources.GetObject("btnShow.Glyph")));
        this.detailsButton.Id = 1;
        this.detailsButton.Name = "#";
        this.detailsButton.ItemClick += new ItemClickEventHandler(this.OnDetailsItemClick);
        // 
        // removeButton
        // 
        this.removeButton.Caption = ";";
        this.removeButton.Glyph = ((Image)(resources.GetObject("btnRemove.Glyph")));
        this.removeButton.Id = 2;
        this.removeButton.Name = "#";
        this.removeButton.ItemClick += new ItemClickEventHandler(this.OnRemoveItemClick);
        // 
        // launchButton
        // 
        this.launchButton.Caption = "WindowsDefenderShellEntDescr";
        this.launchButton.Glyph = ((Image)(resources.GetObject("btnHelp.Glyph")));
        this.launchButton.Id = 3;
        this.launchButton.Name = "+";
        this.launchButton.ItemClick += new ItemClickEventHandler(this.OnLaunchItemClick);
        // 
        // mainMenuBar
        // 
        this.mainMenuBar.BarName = ";";
        this.mainMenuBar.DockCol = 0;
        this.mainMenuBar.DockRow = 0;
        this.mainMenuBar.DockStyle = BarDockStyle.Top;
        this.mainMenuBar.OptionsBar.MultiLine = true;
        this.mainMenuBar.OptionsBar.UseWholeRow = true;
        this.mainMenuBar.Text = "000000";
        // 
        // barAndDockingController
        // 
        this.barAndDockingController.LookAndFeel.SkinName = "000000";
        this.barAndDockingController.LookAndFeel.UseDefaultLookAndFeel = false;
        this.barAndDockingController.PropertiesBar.AllowLinkLighting = false;
        // 
        // barDockControlTop
        // 
        this.barDockControlTop.CausesValidation = false;
        this.barDockControlTop.Dock = DockStyle.Top;
        this.barDockControlTop.Location = new System.Drawing.Point(0, 0);
        this.barDockControlTop.Size = new System.Drawing.Size(900, 67);
        // 
        // barDockControlBottom
        // 
        this.barDockControlBottom.CausesValidation = false;
        this.barDockControlBottom.Dock = DockStyle.Bottom;
        this.barDockControlBottom.Location = new System.Drawing.Point(0, 413);
        this.barDockControlBottom.Size = new System.Drawing.Size(900, 0);
        // 
        // barDockControlLeft
        // 
        this.barDockControlLeft.CausesValidation = false;
        this.barDockControlLeft.Dock = DockStyle.Left;
        this.barDockControlLeft.Location = new System.Drawing.Point(0, 67);
        this.barDockControlLeft.Size = new System.Drawing.Size(0, 346);
        // 
        // barDockControlRight
        // 
        this.barDockControlRight.CausesValidation = false;
        this.barDockControlRight.Dock = DockStyle.Right;
        this.barDockControlRight.Location = new System.Drawing.Point(900, 67);
        this.barDockControlRight.Size = new System.Drawing.Size(0, 346);
        // 
        // PageGridControl
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        base.Appearance = "1";
        this.Controls.Add(this.gridControl);
        this.Controls.Add(this.barDockControlLeft);
        this.Controls.Add(this.barDockControlRight);
        this.Controls.Add(this.barDockControlBottom);
        this.Controls.Add(this.barDockControlTop);
        this.Name = ";";
        this.Size = new System.Drawing.Size(900, 413);
        this.Controls.SetChildIndex(this.barDockControlTop, 0);
        this.Controls.SetChildIndex(this.barDockControlBottom, 0);
        this.Controls.SetChildIndex(this.barDockControlRight, 0);
        this.Controls.SetChildIndex(this.barDockControlLeft, 0);
        this.Controls.SetChildIndex(this.gridControl, 0);
        this.Controls.SetChildIndex(this.panelTitle, 0);
        this.gridControl.EndInit();
        this.gridView.EndInit();
        this.pictureEdit.EndInit();
        this.barManager.EndInit();
        this.barAndDockingController.EndInit();
        this.ResumeLayout(false);

    }
}
