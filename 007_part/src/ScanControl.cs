/*
 * A WinForms panel that lists storage sizes from SampleSource in a grid and starts an external
 * cleanup program from a button. LoadData turns the source's figures into five SampleItem rows,
 * paints the smallest size into a tile image, binds a DataTable to the grid and fills the
 * last-cleanup label. The grid events draw that tile and highlight the row holding the minimum.
 * StartRun, RunCleanup and OnRunCompleted form one run: the UI thread starts it, a pool thread
 * runs the process, and the UI thread reloads the data afterwards, with isRunning shared between
 * the two threads.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Diagnostics;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Text;
using System.IO;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using Interfaces;

public class ScanControl : BaseUserControl, IRunable
{
	public ScanControl()
	{
		this.sampleSource = new SampleSource();
		this.samples = new List<SampleItem>();
		this.InitializeComponent();
		this.LoadData();
		// The skin is set after LoadData, which turns off the default look and feel for this
		// button.
		this.cleanButton.LookAndFeel.SkinName = StringLookup.Resolve(Constants.str_MetroBlue, 3);
	}

	private void LoadData()
	{
		// Replaces the SampleSource built in the constructor, so every reload reflects the
		// source's current figures.
		this.sampleSource = SampleSource.Read();

		SampleItem allItem = new SampleItem();
		allItem.SetName(StringLookup.Resolve(Constants.str_All, 4));
		allItem.SetSize(this.sampleSource.TotalSize());
		allItem.SetGroup(StringLookup.Resolve(Constants.str_Size, 7));

		SampleItem windowsItem = new SampleItem();
		windowsItem.SetName(StringLookup.Resolve(Constants.str_Windows, 5));
		windowsItem.SetSize(this.sampleSource.WindowsSize());
		windowsItem.SetGroup(StringLookup.Resolve(Constants.str_Windows, 5));

		SampleItem officeItem = new SampleItem();
		officeItem.SetName(StringLookup.Resolve(Constants.str_Office, 0));
		officeItem.SetSize(this.sampleSource.OfficeSize());
		officeItem.SetGroup(StringLookup.Resolve(Constants.str_Windows, 5));

		SampleItem chromeItem = new SampleItem();
		chromeItem.SetName(StringLookup.Resolve(Constants.str_Chrome, 3));
		chromeItem.SetSize(this.sampleSource.ChromeSize());
		chromeItem.SetGroup(StringLookup.Resolve(Constants.str_Chrome, 3));

		// The first and last rows both take TotalSize and differ only in their group text.
		SampleItem totalItem = new SampleItem();
		totalItem.SetName(StringLookup.Resolve(Constants.str_All, 4));
		totalItem.SetSize(this.sampleSource.TotalSize());
		totalItem.SetGroup(StringLookup.Resolve(Constants.str_Size_par, 2));

		this.samples = new List<SampleItem>
		{
			allItem,
			windowsItem,
			officeItem,
			chromeItem,
			totalItem
		};
		// Draws the smallest of the five sizes as white text on a 79x79 tile, matching the
		// ImageList's ImageSize.
		Bitmap image = new Bitmap(79, 79);
		Graphics graphics = Graphics.FromImage(image);
		graphics.FillRectangle(new SolidBrush(Color.FromArgb(0, 188, 244)), new Rectangle(0, 0, 79, 79));
		FontFamily family = new FontFamily(StringLookup.Resolve(Constants.str_Tahoma, 4));
		Font font = new Font(family, 48f, FontStyle.Bold, GraphicsUnit.Pixel);
		SolidBrush brush = new SolidBrush(Color.FromArgb(255, 255, 255));
		graphics.TextRenderingHint = TextRenderingHint.AntiAlias;
		graphics.DrawString(this.samples.Min((SampleItem item) => item.GetSize()).ToString(StringLookup.Resolve(Constants.str_N1, 3)), font, brush, new PointF(-2f, 5f));
		// Clearing first keeps the new tile at index 0, which OnCustomUnboundColumnData reads.
		this.imageList.Images.Clear();
		this.imageList.Images.Add(image);
		DataTable dataTable = new DataTable();
		dataTable.Columns.Add(StringLookup.Resolve(Constants.str_Location, 1), typeof(string));
		dataTable.Columns.Add(StringLookup.Resolve(Constants.str_Size, 5), typeof(string));
		dataTable.Columns.Add(StringLookup.Resolve(Constants.str_SizeNumber, 2), typeof(string));
		foreach (SampleItem sample in this.samples)
		{
			dataTable.Rows.Add(new object[]
			{
				sample.GetName(),
				sample.GetGroup(),
				sample.GetSize().ToString(StringLookup.Resolve(Constants.str_D2, 2))
			});
		}
		this.gridControl.DataSource = dataTable;
		// A LastCleanup equal to default(DateTime) counts as never cleaned and shows a fixed
		// string instead of the formatted date.
		this.lastCleanupLabel.Text = ((!(this.sampleSource.LastCleanup() != default(DateTime))) ? StringLookup.Resolve(Constants.str_No, 7) : string.Format(StringLookup.Resolve(Constants.str_Last_Cleanup_00, 3), this.sampleSource.LastCleanup()));
		this.cleanButton.Appearance.Options.UseForeColor = true;
		this.cleanButton.LookAndFeel.UseDefaultLookAndFeel = false;
		this.cleanButton.Appearance.ForeColor = Palette.LabelTextColor;
	}

	/// <summary>
	/// Supplies the value of the unbound picture column; each row gets the same tile at index 0,
	/// which exists only after LoadData has run.
	/// </summary>
	private void OnCustomUnboundColumnData(object sender, CustomColumnDataEventArgs e)
	{
		if (e.Column.FieldName == StringLookup.Resolve(Constants.str_Windows, 5) && e.IsGetData)
		{
			e.Value = this.imageList.Images[0];
		}
	}

	/// <summary>
	/// Merging every cell of the image column makes the single tile span all rows instead of
	/// repeating per row.
	/// </summary>
	private void OnCellMerge(object sender, CellMergeEventArgs e)
	{
		if (e.Column == this.imageColumn)
		{
			e.Handled = true;
			e.Merge = true;
		}
	}

	private void OnCleanButtonClick(object sender, EventArgs e)
	{
		this.StartRun();
	}

	/// <summary>
	/// Paints a grey background behind the size cell whose text equals the minimum size formatted
	/// with the looked-up format; setting Handled stops the grid's own drawing of that cell.
	/// </summary>
	private void OnCustomDrawCell(object sender, RowCellCustomDrawEventArgs e)
	{
		if (e.Column.FieldName == StringLookup.Resolve(Constants.str_SizeNumber, 8))
		{
			string text = e.CellValue.ToString();
			double minSize = this.samples.Min(item => item.GetSize());
			if (text == minSize.ToString(StringLookup.Resolve(Constants.str_SizeNumber, 8)))
			{
				Rectangle bounds = e.Bounds;
				SolidBrush brush = new SolidBrush(Color.FromArgb(216, 216, 216));
				e.Graphics.FillRectangle(brush, bounds);
				e.Appearance.DrawString(e.Cache, e.DisplayText, bounds);
				e.Handled = true;
			}
		}
	}

	/// <summary>
	/// Does nothing while a run is in progress. Otherwise it raises RunStarted on the caller's
	/// thread, disables the button and hands RunCleanup to the thread pool, so the UI stays
	/// responsive.
	/// </summary>
	public void StartRun()
	{
		if (this.isRunning)
		{
			return;
		}
		this.isRunning = true;
		if (this.RunStarted != null)
		{
			this.RunStarted(this, EventArgs.Empty);
		}
		this.cleanButton.Text = StringLookup.Resolve(Constants.str_Cancel_r_, 4);
		this.cleanButton.Enabled = false;
		ThreadPool.QueueUserWorkItem(new WaitCallback(this.RunCleanup));
	}

	public event EventHandler RunStarted;

	public event EventHandler RunFinished;

	public string Title
	{
		get
		{
			return StringLookup.Resolve(Constants.str_Clean_Update_Files, 8);
		}
	}
	/// <summary>
	/// The interface events forward to RunStarted and RunFinished, so subscribers through IRunable
	/// and through the class share one list.
	/// </summary>
	event EventHandler IRunable.Started { add => RunStarted += value; remove => RunStarted -= value; }
	event EventHandler IRunable.Stopped { add => RunFinished += value; remove => RunFinished -= value; }
	string IRunable.RunableName => Title;

	protected override void Dispose(bool disposing)
	{
		if (disposing && this.components != null)
		{
			this.components.Dispose();
		}
		base.Dispose(disposing);
	}

	/// <summary>
	/// Builds the button, grid, four columns, picture editor, image list and label, sets their
	/// layout and appearance, and wires the click and grid event handlers.
	/// </summary>
	private void InitializeComponent()
	{
		this.components = new global::System.ComponentModel.Container();
		this.cleanButton = new global::DevExpress.XtraEditors.SimpleButton();
		this.gridControl = new global::DevExpress.XtraGrid.GridControl();
		this.gridView = new global::DevExpress.XtraGrid.Views.Grid.GridView();
		this.locationColumn = new global::DevExpress.XtraGrid.Columns.GridColumn();
		this.sizeColumn = new global::DevExpress.XtraGrid.Columns.GridColumn();
		this.categoryColumn = new global::DevExpress.XtraGrid.Columns.GridColumn();
		this.imageColumn = new global::DevExpress.XtraGrid.Columns.GridColumn();
		this.pictureEdit = new global::DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit();
		this.imageList = new global::System.Windows.Forms.ImageList(this.components);
		this.lastCleanupLabel = new global::System.Windows.Forms.Label();
		((global::System.ComponentModel.ISupportInitialize)(this.gridControl)).BeginInit();
		((global::System.ComponentModel.ISupportInitialize)(this.gridView)).BeginInit();
		((global::System.ComponentModel.ISupportInitialize)(this.pictureEdit)).BeginInit();
		this.SuspendLayout();
		this.panelTitle.Location = new global::System.Drawing.Point(0, 0);
		this.panelTitle.Size = new global::System.Drawing.Size(803, 18);
		this.cleanButton.Location = new global::System.Drawing.Point(6, 27);
		this.cleanButton.Name = StringLookup.Resolve(Constants.str_ts1, 3);
		this.cleanButton.Size = new global::System.Drawing.Size(157, 31);
		this.cleanButton.TabIndex = 0;
		this.cleanButton.Text = StringLookup.Resolve(Constants.str_Clean_Update_Files, 8);
		this.cleanButton.Click += new global::System.EventHandler(this.OnCleanButtonClick);
		this.gridControl.Anchor = (global::System.Windows.Forms.AnchorStyles.Top | global::System.Windows.Forms.AnchorStyles.Bottom | global::System.Windows.Forms.AnchorStyles.Left | global::System.Windows.Forms.AnchorStyles.Right);
		this.gridControl.Location = new global::System.Drawing.Point(0, 66);
		this.gridControl.MainView = this.gridView;
		this.gridControl.Name = StringLookup.Resolve(Constants.str_DiskGridControl, 2);
		this.gridControl.RepositoryItems.AddRange(new global::DevExpress.XtraEditors.Repository.RepositoryItem[]
		{
			this.pictureEdit
		});
		this.gridControl.Size = new global::System.Drawing.Size(797, 127);
		this.gridControl.TabIndex = 2;
		this.gridControl.ViewCollection.AddRange(new global::DevExpress.XtraGrid.Views.Base.BaseView[]
		{
			this.gridView
		});
		this.gridView.Appearance.EvenRow.Options.UseBackColor = true;
		this.gridView.Appearance.EvenRow.Options.UseBorderColor = true;
		this.gridView.Appearance.EvenRow.Options.UseFont = true;
		this.gridView.Appearance.EvenRow.Options.UseForeColor = true;
		this.gridView.Appearance.EvenRow.Options.UseImage = true;
		this.gridView.Appearance.EvenRow.Options.UseTextOptions = true;
		this.gridView.Appearance.FixedLine.BackColor = global::System.Drawing.Color.Silver;
		this.gridView.Appearance.FixedLine.BackColor2 = global::System.Drawing.Color.Silver;
		this.gridView.Appearance.FixedLine.BorderColor = global::System.Drawing.Color.Transparent;
		this.gridView.Appearance.FixedLine.Options.UseBackColor = true;
		this.gridView.Appearance.FixedLine.Options.UseBorderColor = true;
		this.gridView.Appearance.FocusedCell.BackColor = global::System.Drawing.Color.FromArgb(51, 153, 254);
		this.gridView.Appearance.FocusedCell.BackColor2 = global::System.Drawing.Color.FromArgb(51, 153, 254);
		this.gridView.Appearance.FocusedRow.BackColor = global::System.Drawing.Color.FromArgb(51, 153, 254);
		this.gridView.Appearance.FocusedRow.BackColor2 = global::System.Drawing.Color.FromArgb(51, 153, 254);
		this.gridView.Appearance.FocusedRow.Options.UseBackColor = true;
		this.gridView.Appearance.HeaderPanel.BackColor = global::System.Drawing.Color.FromArgb(192, 64, 0);
		this.gridView.Appearance.HeaderPanel.BackColor2 = global::System.Drawing.Color.FromArgb(255, 128, 128);
		this.gridView.Appearance.HeaderPanel.Options.UseBackColor = true;
		this.gridView.Appearance.HeaderPanel.Options.UseBorderColor = true;
		this.gridView.Appearance.HeaderPanel.Options.UseFont = true;
		this.gridView.Appearance.HeaderPanel.Options.UseForeColor = true;
		this.gridView.Appearance.HeaderPanel.Options.UseImage = true;
		this.gridView.Appearance.HeaderPanel.Options.UseTextOptions = true;
		this.gridView.Appearance.HideSelectionRow.BackColor = global::System.Drawing.Color.FromArgb(51, 153, 254);
		this.gridView.Appearance.HideSelectionRow.BackColor2 = global::System.Drawing.Color.FromArgb(51, 153, 254);
		this.gridView.Appearance.HideSelectionRow.Options.UseBackColor = true;
		this.gridView.Appearance.HideSelectionRow.Options.UseBorderColor = true;
		this.gridView.Appearance.HideSelectionRow.Options.UseForeColor = true;
		this.gridView.Appearance.HideSelectionRow.Options.UseImage = true;
		this.gridView.Appearance.HideSelectionRow.Options.UseTextOptions = true;
		this.gridView.Appearance.HorzLine.BackColor = global::System.Drawing.Color.Transparent;
		this.gridView.Appearance.HorzLine.Options.UseBackColor = true;
		this.gridView.Appearance.HorzLine.Options.UseBorderColor = true;
		this.gridView.Appearance.HorzLine.Options.UseFont = true;
		this.gridView.Appearance.HorzLine.Options.UseForeColor = true;
		this.gridView.Appearance.HorzLine.Options.UseImage = true;
		this.gridView.Appearance.HorzLine.Options.UseTextOptions = true;
		this.gridView.Appearance.SelectedRow.BackColor = global::System.Drawing.Color.FromArgb(51, 153, 254);
		this.gridView.Appearance.SelectedRow.BackColor2 = global::System.Drawing.Color.FromArgb(51, 153, 254);
		this.gridView.Appearance.SelectedRow.Options.UseBackColor = true;
		this.gridView.Appearance.VertLine.Options.UseBackColor = true;
		this.gridView.Appearance.VertLine.Options.UseBorderColor = true;
		this.gridView.Appearance.VertLine.Options.UseFont = true;
		this.gridView.Appearance.VertLine.Options.UseForeColor = true;
		this.gridView.Appearance.VertLine.Options.UseImage = true;
		this.gridView.Appearance.VertLine.Options.UseTextOptions = true;
		this.gridView.Appearance.ViewCaption.BackColor = global::System.Drawing.Color.White;
		this.gridView.Appearance.ViewCaption.BackColor2 = global::System.Drawing.Color.White;
		this.gridView.Appearance.ViewCaption.Options.UseBackColor = true;
		this.gridView.Appearance.ViewCaption.Options.UseBorderColor = true;
		this.gridView.BorderStyle = global::DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
		this.gridView.Columns.AddRange(new global::DevExpress.XtraGrid.Columns.GridColumn[]
		{
			this.locationColumn,
			this.sizeColumn,
			this.categoryColumn,
			this.imageColumn
		});
		this.gridView.GridControl = this.gridControl;
		this.gridView.Name = StringLookup.Resolve(Constants.str_Clean_Update_Files, 4);
		this.gridView.OptionsEditForm.EditFormColumnCount = 1;
		this.gridView.OptionsSelection.EnableAppearanceFocusedCell = false;
		this.gridView.OptionsSelection.EnableAppearanceFocusedRow = false;
		this.gridView.OptionsView.AllowCellMerge = true;
		this.gridView.OptionsView.ShowGroupPanel = false;
		this.gridView.OptionsView.ShowIndicator = false;
		this.gridView.CellMerge += new global::DevExpress.XtraGrid.Views.Grid.CellMergeEventHandler(this.OnCellMerge);
		this.gridView.CustomDrawCell += new global::DevExpress.XtraGrid.Views.Base.RowCellCustomDrawEventHandler(this.OnCustomDrawCell);
		this.gridView.CustomUnboundColumnData += new global::DevExpress.XtraGrid.Views.Base.CustomColumnDataEventHandler(this.OnCustomUnboundColumnData);
		this.locationColumn.Caption = StringLookup.Resolve(Constants.str_Location, 1);
		this.locationColumn.FieldName = StringLookup.Resolve(Constants.str_All, 4);
		this.locationColumn.Name = StringLookup.Resolve(Constants.str_ts1, 3);
		this.locationColumn.OptionsColumn.AllowEdit = false;
		this.locationColumn.OptionsColumn.AllowMerge = DefaultBoolean.False;
		this.locationColumn.OptionsEditForm.Visible = DefaultBoolean.False;
		this.locationColumn.UnboundType = UnboundColumnType.String;
		this.locationColumn.Visible = true;
		this.locationColumn.VisibleIndex = 0;
		this.sizeColumn.Caption = StringLookup.Resolve(Constants.str_Size, 8);
		this.sizeColumn.FieldName = StringLookup.Resolve(Constants.str_Size, 7);
		this.sizeColumn.Name = StringLookup.Resolve(Constants.str_Size, 8);
		this.sizeColumn.OptionsColumn.AllowEdit = false;
		this.sizeColumn.OptionsColumn.AllowMerge = DefaultBoolean.False;
		this.sizeColumn.UnboundType = UnboundColumnType.String;
		this.sizeColumn.Visible = true;
		this.sizeColumn.VisibleIndex = 1;
		this.categoryColumn.Caption = StringLookup.Resolve(Constants.str_All, 4);
		this.categoryColumn.FieldName = StringLookup.Resolve(Constants.str_All, 4);
		this.categoryColumn.Name = StringLookup.Resolve(Constants.str_DiskGridControl, 2);
		this.categoryColumn.OptionsColumn.AllowEdit = false;
		this.categoryColumn.OptionsColumn.AllowMerge = DefaultBoolean.False;
		this.categoryColumn.UnboundType = UnboundColumnType.String;
		this.categoryColumn.Visible = true;
		this.categoryColumn.VisibleIndex = 2;
		this.imageColumn.Caption = StringLookup.Resolve(Constants.str_DiskGridControl, 2);
		this.imageColumn.ColumnEdit = this.pictureEdit;
		this.imageColumn.FieldName = StringLookup.Resolve(Constants.str_ts1, 0);
		this.imageColumn.Name = StringLookup.Resolve(Constants.str_Size, 7);
		this.imageColumn.OptionsColumn.AllowEdit = false;
		this.imageColumn.OptionsColumn.AllowMerge = DefaultBoolean.True;
		this.imageColumn.UnboundType = UnboundColumnType.Object;
		this.imageColumn.Visible = true;
		this.imageColumn.VisibleIndex = 3;
		this.pictureEdit.Name = StringLookup.Resolve(Constants.str_Windows, 5);
		this.imageList.ColorDepth = global::System.Windows.Forms.ColorDepth.Depth32Bit;
		this.imageList.ImageSize = new global::System.Drawing.Size(79, 79);
		this.imageList.TransparentColor = global::System.Drawing.Color.Transparent;
		this.lastCleanupLabel.AutoSize = true;
		this.lastCleanupLabel.Location = new global::System.Drawing.Point(170, 40);
		this.lastCleanupLabel.Name = StringLookup.Resolve(Constants.str_ts1, 0);
		this.lastCleanupLabel.Size = new global::System.Drawing.Size(64, 13);
		this.lastCleanupLabel.TabIndex = 6;
		this.lastCleanupLabel.Text = StringLookup.Resolve(Constants.str_Size, 7);
		base.AutoScaleDimensions = new global::System.Drawing.SizeF(6f, 13f);
		this.AutoScaleMode = global::System.Windows.Forms.AutoScaleMode.Font;
		this.Controls.Add(this.lastCleanupLabel);
		this.Controls.Add(this.gridControl);
		this.Controls.Add(this.cleanButton);
		this.Name = StringLookup.Resolve(Constants.str_Clean_Update_Files, 4);
		this.Size = new global::System.Drawing.Size(803, 433);
		this.Controls.SetChildIndex(this.cleanButton, 0);
		this.Controls.SetChildIndex(this.gridControl, 0);
		this.Controls.SetChildIndex(this.panelTitle, 0);
		this.Controls.SetChildIndex(this.lastCleanupLabel, 0);
		((global::System.ComponentModel.ISupportInitialize)(this.gridControl)).EndInit();
		((global::System.ComponentModel.ISupportInitialize)(this.gridView)).EndInit();
		((global::System.ComponentModel.ISupportInitialize)(this.pictureEdit)).EndInit();
		this.ResumeLayout(false);
		this.PerformLayout();
	}

	private void RunCleanup(object state)
	{
		try
		{
			// First throws if no file in the system directory has a matching name; the catch below
			// reports that like any other failure.
			var commandPath = new DirectoryInfo(Environment.SystemDirectory)
				.EnumerateFiles()
				.First(file => string.Equals(file.Name, StringLookup.Resolve(Constants.str_cleanmgr_exe, 6), StringComparison.CurrentCultureIgnoreCase));

			var process = new Process();

			process.StartInfo = new ProcessStartInfo
			{
				Arguments = StringLookup.Resolve(Constants.str_sagerun_5393_, 5),
				Verb = StringLookup.Resolve(Constants.str_som, 3),
				CreateNoWindow = true,
				FileName = commandPath.FullName,
				UseShellExecute = false,
				WindowStyle = ProcessWindowStyle.Hidden,
				RedirectStandardError = true,
			};

			process.Start();

			// Standard error is read to the end before WaitForExit, so a full pipe buffer cannot
			// leave both processes waiting on each other.
			string error = process.StandardError.ReadToEnd();
			if (!string.IsNullOrWhiteSpace(error) && error.ToLower().Contains(StringLookup.Resolve(Constants.str_error, 4)))
			{
				// Only a line containing the marker becomes the exception message; text without it
				// is ignored, and throwing skips WaitForExit.
				var firstLine = error.Split(new[] { Environment.NewLine }, StringSplitOptions.RemoveEmptyEntries).FirstOrDefault(line => line.ToLowerInvariant().Contains(StringLookup.Resolve(Constants.str_error, 4)));
				if (firstLine != null) throw new ApplicationException(StringLookup.Resolve(Constants.str_Problem_en_Error_, 3) + firstLine);
			}
			process.WaitForExit();
		}
		catch (Exception ex)
		{
			// ErrorLogger is called through Invoke so it runs on the UI thread.
			this.Invoke(new MethodInvoker(() => ErrorLogger.ReportException(ex)));
		}
		finally
		{
			// Invoke blocks until the UI thread has restored the button and reloaded the data;
			// only then is isRunning cleared, so a click cannot start a second run during the
			// reload.
			this.Invoke(new MethodInvoker(this.OnRunCompleted));
			this.isRunning = false;

			if (this.RunFinished != null)
			{
				// RunFinished is raised on the pool thread, so its handlers must marshal any UI
				// work themselves.
				this.RunFinished(this, EventArgs.Empty);
			}
		}
	}

	private void OnRunCompleted()
	{
		this.cleanButton.Text = StringLookup.Resolve(Constants.str_Clean_Update_Files, 2);
		this.cleanButton.Enabled = true;
		// Reloading refreshes the sizes, the tile and the last-cleanup label after the process
		// ends.
		this.LoadData();
	}

	private SampleSource sampleSource;

	private List<SampleItem> samples;

	/// <summary>
	/// Volatile because StartRun reads it on the UI thread while RunCleanup clears it on a pool
	/// thread.
	/// </summary>
	private volatile bool isRunning;

	private global::System.ComponentModel.IContainer components;

	private global::DevExpress.XtraEditors.SimpleButton cleanButton;

	private global::DevExpress.XtraGrid.GridControl gridControl;

	private global::DevExpress.XtraGrid.Views.Grid.GridView gridView;

	private global::DevExpress.XtraGrid.Columns.GridColumn locationColumn;

	private global::DevExpress.XtraGrid.Columns.GridColumn sizeColumn;

	private global::DevExpress.XtraGrid.Columns.GridColumn categoryColumn;

	private global::DevExpress.XtraGrid.Columns.GridColumn imageColumn;

	private global::System.Windows.Forms.ImageList imageList;

	private global::DevExpress.XtraEditors.Repository.RepositoryItemPictureEdit pictureEdit;

	private global::System.Windows.Forms.Label lastCleanupLabel;
}
