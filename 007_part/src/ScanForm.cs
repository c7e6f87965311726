using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;
using DevExpress.XtraGrid.Views.Grid;
using Microsoft.VisualBasic;
using Microsoft.Win32;

public class ScanForm : BaseUserControl
{
	private IContainer components;

	public ScanForm()
	{
		this.InitializeComponent();
		this.LoadEntries();
		this.uninstallButton.LookAndFeel.SkinName = "Liquid Sky";
		this.refreshButton.LookAndFeel.SkinName = "Black";
		this.uninstallButton.Appearance.Options.UseForeColor = true;
		this.uninstallButton.LookAndFeel.UseDefaultLookAndFeel = false;
		this.uninstallButton.Appearance.ForeColor = Palette.ButtonForeColor;
		this.refreshButton.Appearance.Options.UseForeColor = true;
		this.refreshButton.LookAndFeel.UseDefaultLookAndFeel = false;
		this.refreshButton.Appearance.ForeColor = Palette.ButtonForeColor;
	}

	private void LoadEntries()
	{
		ScanForm.entries = EntityMapper.ToRecords(ScanItemSource.a()).ToArray<FileEntry>();
		DataTable dataTable = new DataTable();
		dataTable.Columns.Add("image", typeof(object));
		dataTable.Columns.Add("path", typeof(string));
		dataTable.Columns.Add("size", typeof(string));
		dataTable.Columns.Add("date", typeof(string));
		dataTable.Columns.Add("fil", typeof(string));
		dataTable.Columns.Add("publisher", typeof(string));
		foreach (FileEntry current in ScanForm.entries)
		{
			this.imageList.Images.Add((Image)current.a() ?? new Bitmap(16, 16));
			dataTable.Rows.Add(new object[]
			{
				this.imageList.Images.Count - 1,
				current.b(),
				current.h(),
				(current.f() == DateTime.MinValue) ? "" : current.f().ToString("d"),
				ByteSizeFormatter.FormatByteSize(current.d() * 1024L, true),
				current.c()
			});
		}
		this.gridControl.DataSource = dataTable;
	}

	private void OnCustomUnboundColumnData(object sender, CustomColumnDataEventArgs e)
	{
		if (!(e.Column.FieldName == "path") || !e.IsGetData)
			return;
		int num = (int)((ColumnView)this.gridView).GetRowCellValue(e.RowHandle, "image");
		e.Value = (object)new Bitmap(this.imageList.Images[num]);
	}

	private void OnUninstallClick(object sender, EventArgs e)
	{
		if (((ColumnView)this.gridView).SelectedRowsCount <= 0)
			return;
		int rowHandle = ((ColumnView)this.gridView).GetSelectedRows()[0];
		string text = ((ColumnView)this.gridView).GetRowCellDisplayText(rowHandle, this.nameColumn);

		FileEntry selected = ScanForm.entries.FirstOrDefault<FileEntry>(entry => entry.b() == text);
		if (selected != null && !string.IsNullOrWhiteSpace(selected.i()))
		{
			ScanForm.scanEngine = new ScanEngine(selected.b(), selected.i());
			ScanForm.scanEngine.a(
				new EventHandler<ScanProgressEventArgs>(this.OnScanProgress));
			ScanForm.scanEngine.e();
		}
	}

	private void OnScanFinished(int exitCode)
	{
		if (exitCode != 0)
		{
			MessageBox.Show("Kaldırma işlemi hata ile sonuçlandı.", "Hata");
		}
		string[] array = ScanForm.scanEngine.g().ToArray<string>();
		RegistryKey[] array2 = ScanForm.scanEngine.f().ToArray<RegistryKey>();
		if ((array.Any<string>() || array2.Any<RegistryKey>()) && this.IsRemoved(ScanForm.scanEngine.a()))
		{
			this.selectionDialog = new SelectionDialog();
			this.selectionDialog.Items.AddRange(array.Select(path => ScanForm.CreateFileItem(path)).ToArray<ListViewItem>());
			this.selectionDialog.Items.AddRange(array2.Select(key => ScanForm.CreateRegistryItem(key)).ToArray<ListViewItem>());
			this.selectionDialog.Cancelled += new EventHandler(this.OnDialogClosed);
			this.selectionDialog.Accepted += new EventHandler(this.OnDeleteConfirmed);
			this.selectionDialog.ShowDialog(this);
		}
		this.LoadEntries();
	}

	private void OnRefreshClick(object sender, EventArgs e)
	{
		this.LoadEntries();
	}

	private void OnDeleteConfirmed(object sender, EventArgs e)
	{
		List<string> list = new List<string>();
		List<RegistryKey> list2 = new List<RegistryKey>();
		foreach (ListViewItem listViewItem in this.selectionDialog.Items)
		{
			if (listViewItem != null && listViewItem.Checked)
			{
				if (listViewItem.Tag == "path")
				{
					list.Add(listViewItem.Text);
				}
				else
				{
					if (listViewItem.Tag == "RegistryKey")
					{
						list2.Add(RegistryHelper.OpenKeyByName(listViewItem.Text));
					}
				}
			}
		}
		bool flag = IconProvider.DeletePaths(list);
		bool flag2 = RegistryHelper.DeleteKeyTrees(list2);
		if (ScanForm.scanEngine != null && flag && flag2)
		{
			MessageBox.Show("Seçilen öğeler silindi.", "Bilgi");
		}
		else
		{
			MessageBox.Show("Seçilen öğeler silinemedi.", "Hata");
		}
		this.selectionDialog.Items.Clear();
	}

	private bool IsRemoved(string name)
	{
		return ScanItemSource.a().All(item => item.b() != name);
	}

	protected override void Dispose(bool disposing)
	{
		if (disposing && this.components != null)
		{
			this.components.Dispose();
		}
		base.Dispose(disposing);
	}

	private void InitializeComponent()
	{
		this.components = new Container();
		this.uninstallButton = new SimpleButton();
		this.fileColumn = new GridColumn();
		this.gridControl = new GridControl();
		this.gridView = new GridView();
		this.iconColumn = new GridColumn();
		this.pictureEdit = new RepositoryItemPictureEdit();
		this.nameColumn = new GridColumn();
		this.pathColumn = new GridColumn();
		this.versionColumn = new GridColumn();
		this.dateColumn = new GridColumn();
		this.publisherColumn = new GridColumn();
		this.imageList = new ImageList(this.components);
		this.refreshButton = new SimpleButton();
		((ISupportInitialize)this.gridControl).BeginInit();
		((ISupportInitialize)this.gridView).BeginInit();
		((ISupportInitialize)this.pictureEdit).BeginInit();
		SuspendLayout();
		this.es.Location = new Point(0, 0);
		this.es.Size = new Size(928, 18);
		this.uninstallButton.Location = new Point(6, 21);
		this.uninstallButton.Name = "simpleButton1";
		this.uninstallButton.Size = new Size(157, 31);
		this.uninstallButton.TabIndex = 1;
		this.uninstallButton.Text = "Dosyaları Sil";
		this.uninstallButton.Click += new EventHandler(this.OnUninstallClick);
		this.fileColumn.Caption = "Dosya";
		this.fileColumn.Name = "colsil2";
		this.fileColumn.Visible = true;
		this.fileColumn.VisibleIndex = 2;
		this.gridControl.Anchor = (AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right);
		this.gridControl.Location = new Point(6, 58);
		this.gridControl.MainView = this.gridView;
		this.gridControl.Name = "gridControl1";
		this.gridControl.RepositoryItems.AddRange(new RepositoryItem[]
		{
			this.pictureEdit
		});
		this.gridControl.Size = new Size(916, 530);
		this.gridControl.TabIndex = 2;
		this.gridControl.ViewCollection.AddRange(new BaseView[]
		{
			this.gridView
		});
		this.gridView.Appearance.FocusedCell.BackColor = Color.FromArgb(51, 153, 254);
		this.gridView.Appearance.FocusedCell.BackColor2 = Color.FromArgb(51, 153, 254);
		this.gridView.Appearance.FocusedCell.Options.UseBackColor = true;
		this.gridView.Appearance.FocusedRow.BackColor = Color.FromArgb(51, 153, 254);
		this.gridView.Appearance.FocusedRow.BackColor2 = Color.FromArgb(51, 153, 254);
		this.gridView.Appearance.FocusedRow.Options.UseBackColor = true;
		this.gridView.Appearance.HideSelectionRow.BackColor = Color.FromArgb(51, 153, 254);
		this.gridView.Appearance.HideSelectionRow.BackColor2 = Color.FromArgb(51, 153, 254);
		this.gridView.Appearance.HideSelectionRow.Options.UseBackColor = true;
		this.gridView.Appearance.SelectedRow.BackColor = Color.FromArgb(51, 153, 254);
		this.gridView.Appearance.SelectedRow.BackColor2 = Color.FromArgb(51, 153, 254);
		this.gridView.Appearance.SelectedRow.Options.UseBackColor = true;
		this.gridView.Columns.AddRange(new GridColumn[]
		{
			this.iconColumn,
			this.nameColumn,
			this.pathColumn,
			this.versionColumn,
			this.dateColumn,
			this.publisherColumn
		});
		this.gridView.GridControl = this.gridControl;
		this.gridView.Name = "gridView1";
		this.gridView.OptionsEditForm.EditFormColumnCount = 1;
		this.gridView.OptionsView.ShowGroupPanel = false;
		this.gridView.OptionsView.ShowIndicator = false;
		this.gridView.SortInfo.AddRange(new GridColumnSortInfo[]
		{
			new GridColumnSortInfo(this.nameColumn, ColumnSortOrder.Ascending)
		});
		this.gridView.CustomUnboundColumnData += new CustomColumnDataEventHandler(this.OnCustomUnboundColumnData);
		this.iconColumn.Caption = "Resim";
		this.iconColumn.ColumnEdit = this.pictureEdit;
		this.iconColumn.FieldName = "path";
		this.iconColumn.FilterMode = ColumnFilterMode.DisplayText;
		this.iconColumn.Name = "col";
		this.iconColumn.OptionsColumn.AllowEdit = false;
		this.iconColumn.OptionsEditForm.UseEditorColRowSpan = false;
		this.iconColumn.UnboundType = UnboundColumnType.Object;
		this.iconColumn.Visible = true;
		this.iconColumn.VisibleIndex = 0;
		this.iconColumn.Width = 26;
		this.pictureEdit.Name = "ımg";
		this.pictureEdit.SizeMode = PictureSizeMode.Squeeze;
		this.nameColumn.Caption = "Temizlik Görevleri";
		this.nameColumn.FieldName = "path";
		this.nameColumn.Name = "colsil";
		this.nameColumn.OptionsColumn.AllowEdit = false;
		this.nameColumn.OptionsEditForm.UseEditorColRowSpan = false;
		this.nameColumn.UnboundType = UnboundColumnType.String;
		this.nameColumn.Visible = true;
		this.nameColumn.VisibleIndex = 1;
		this.nameColumn.Width = 438;
		this.pathColumn.Caption = "path";
		this.pathColumn.FieldName = "date";
		this.pathColumn.Name = "col";
		this.pathColumn.OptionsColumn.AllowEdit = false;
		this.pathColumn.UnboundType = UnboundColumnType.String;
		this.pathColumn.Visible = true;
		this.pathColumn.VisibleIndex = 3;
		this.pathColumn.Width = 201;
		this.versionColumn.Caption = "Versiyon";
		this.versionColumn.FieldName = "size";
		this.versionColumn.Name = "col";
		this.versionColumn.OptionsColumn.AllowEdit = false;
		this.versionColumn.OptionsEditForm.UseEditorColRowSpan = false;
		this.versionColumn.UnboundType = UnboundColumnType.DateTime;
		this.versionColumn.Visible = true;
		this.versionColumn.VisibleIndex = 2;
		this.versionColumn.Width = 67;
		this.dateColumn.Caption = "Tarih";
		this.dateColumn.FieldName = "fil";
		this.dateColumn.Name = "colsil2";
		this.dateColumn.OptionsColumn.AllowFocus = false;
		this.dateColumn.UnboundType = UnboundColumnType.Decimal;
		this.dateColumn.Visible = true;
		this.dateColumn.VisibleIndex = 4;
		this.dateColumn.Width = 70;
		this.publisherColumn.Caption = "İsim";
		this.publisherColumn.FieldName = "publisher";
		this.publisherColumn.Name = "col";
		this.publisherColumn.OptionsColumn.AllowEdit = false;
		this.publisherColumn.UnboundType = UnboundColumnType.String;
		this.publisherColumn.Visible = true;
		this.publisherColumn.VisibleIndex = 5;
		this.publisherColumn.Width = 84;
		this.imageList.ColorDepth = ColorDepth.Depth32Bit;
		this.imageList.ImageSize = new Size(16, 16);
		this.imageList.TransparentColor = Color.Transparent;
		this.refreshButton.Location = new Point(169, 21);
		this.refreshButton.Name = "simpleButton2";
		this.refreshButton.Size = new Size(157, 31);
		this.refreshButton.TabIndex = 5;
		this.refreshButton.Text = "Kayıt Defteri";
		this.refreshButton.Click += new EventHandler(this.OnRefreshClick);
		AutoScaleDimensions = new SizeF(6f, 13f);
		AutoScaleMode = AutoScaleMode.Font;
		Controls.Add(this.gridControl);
		Controls.Add(this.refreshButton);
		Controls.Add(this.uninstallButton);
		Name = "kisiler";
		Size = new Size(928, 594);
		Controls.SetChildIndex(this.uninstallButton, 0);
		Controls.SetChildIndex(this.refreshButton, 0);
		Controls.SetChildIndex(this.gridControl, 0);
		Controls.SetChildIndex(this.es, 0);
		((ISupportInitialize)this.gridControl).EndInit();
		((ISupportInitialize)this.gridView).EndInit();
		((ISupportInitialize)this.pictureEdit).EndInit();
		ResumeLayout(false);
	}

	private void OnScanProgress(object sender, ScanProgressEventArgs e)
	{
		this.gridControl.Invoke(new MethodInvoker(delegate()
		{
			this.OnScanFinished(e.a());
		}));
	}

	private static ListViewItem CreateFileItem(string path)
	{
		return new ListViewItem(new string[]
		{
			path
		})
		{
			Tag = "path",
			Checked = true
		};
	}

	private static ListViewItem CreateRegistryItem(RegistryKey key)
	{
		return new ListViewItem(new[]
		{
			key.Name
		})
		{
			Tag = "RegistryKey",
			Checked = true
		};
	}

	private void OnDialogClosed(object sender, EventArgs e)
	{
		this.LoadEntries();
	}

	private SelectionDialog selectionDialog;

	private const string PathTag = "Path";

	private const string RegistryKeyTag = "RegistryKey";

	private static IEnumerable<FileEntry> entries;

	private static ScanEngine scanEngine;

	private SimpleButton uninstallButton;

	private GridColumn fileColumn;

	private GridControl gridControl;

	private GridView gridView;

	private GridColumn nameColumn;

	private GridColumn versionColumn;

	private GridColumn iconColumn;

	private ImageList imageList;

	private RepositoryItemPictureEdit pictureEdit;

	private GridColumn pathColumn;

	private GridColumn dateColumn;

	private GridColumn publisherColumn;

	private SimpleButton refreshButton;
}
