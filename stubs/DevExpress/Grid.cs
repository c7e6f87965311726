// Stand-in for DevExpress (XtraGrid): GridControl is a DataGridView; its GridView fills it with one row per
// row of the DataTable given as DataSource, asking CustomUnboundColumnData for unbound columns whose field it lacks.
using System;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.Data;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Repository;
using DevExpress.XtraGrid.Columns;
using DevExpress.XtraGrid.Views.Base;

namespace DevExpress.XtraGrid
{
	public enum ColumnFilterMode { Value, DisplayText }

	public class GridControl : DataGridView, ISupportInitialize
	{
		private BaseView mainView;
		private object dataSource;

		public GridControl()
		{
			AutoGenerateColumns = false;
			AllowUserToAddRows = false;
			AllowUserToDeleteRows = false;
			AllowUserToResizeRows = false;
			MultiSelect = false;
			SelectionMode = DataGridViewSelectionMode.FullRowSelect;
			BackgroundColor = SystemColors.Window;
			EnableHeadersVisualStyles = false;
		}

		public ItemList<RepositoryItem> RepositoryItems { get; } = new ItemList<RepositoryItem>();
		public ItemList<BaseView> ViewCollection { get; } = new ItemList<BaseView>();
		public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
		public BaseView MainView { get => mainView; set { mainView = value; mainView?.Refill(); } }
		public new object DataSource { get => dataSource; set { dataSource = value; mainView?.Refill(); } }

		public void BeginInit() { }
		public void EndInit() => mainView?.Refill();
	}
}

namespace DevExpress.XtraGrid.Columns
{
	public class OptionsColumn
	{
		public DefaultBoolean AllowMerge { get; set; }
		public bool AllowEdit { get; set; } = true;
		public bool AllowFocus { get; set; } = true;
		public bool ReadOnly { get; set; }
	}

	public class OptionsColumnEditForm
	{
		public DefaultBoolean Visible { get; set; }
		public bool UseEditorColRowSpan { get; set; }
	}

	public class GridColumn
	{
		public AppearanceObject AppearanceHeader { get; } = new AppearanceObject();
		public OptionsColumn OptionsColumn { get; } = new OptionsColumn();
		public OptionsColumnEditForm OptionsEditForm { get; } = new OptionsColumnEditForm();
		public ColumnFilterMode FilterMode { get; set; }
		public RepositoryItem ColumnEdit { get; set; }
		public UnboundColumnType UnboundType { get; set; }
		public bool Visible { get; set; }
		public int VisibleIndex { get; set; } = -1;
		public int Width { get; set; } = 75;
		public string Caption { get; set; }
		public string FieldName { get; set; }
		public string Name { get; set; }
	}

	/// <summary>The view's columns; [fieldName] gives the first column with that field name, or null.</summary>
	public class GridColumnCollection : ItemList<GridColumn>
	{
		public GridColumn this[string fieldName] => this.FirstOrDefault(c => c.FieldName == fieldName);
	}

	public class GridColumnSortInfo
	{
		public GridColumnSortInfo(GridColumn column, ColumnSortOrder sortOrder)
		{
			Column = column;
			SortOrder = sortOrder;
		}

		public GridColumn Column { get; }
		public ColumnSortOrder SortOrder { get; }
	}
}

namespace DevExpress.XtraGrid.Views.Base
{
	public enum ShowButtonModeEnum { Default, ShowForFocusedRow }

	public delegate void CustomColumnDataEventHandler(object sender, CustomColumnDataEventArgs e);
	public delegate void RowCellCustomDrawEventHandler(object sender, RowCellCustomDrawEventArgs e);
	public delegate void CellValueChangedEventHandler(object sender, CellValueChangedEventArgs e);

	public class CustomColumnDataEventArgs : EventArgs
	{
		internal CustomColumnDataEventArgs(GridColumn column, int rowHandle, object value)
		{
			Column = column;
			RowHandle = rowHandle;
			Value = value;
		}

		public GridColumn Column { get; }
		public int RowHandle { get; }
		public bool IsGetData => true;
		public object Value { get; set; }
	}

	public class RowCellCustomDrawEventArgs : EventArgs
	{
		internal RowCellCustomDrawEventArgs(Graphics g, Rectangle bounds, GridColumn column, int rowHandle, object value, string text, AppearanceObject appearance)
		{
			Graphics = g;
			Cache = new GraphicsCache(g);
			Bounds = bounds;
			Column = column;
			RowHandle = rowHandle;
			CellValue = value;
			DisplayText = text;
			Appearance = appearance;
		}

		public Graphics Graphics { get; }
		public GraphicsCache Cache { get; }
		public Rectangle Bounds { get; }
		public GridColumn Column { get; }
		public int RowHandle { get; }
		public object CellValue { get; }
		public string DisplayText { get; }
		public AppearanceObject Appearance { get; }
		public bool Handled { get; set; }
	}

	public class CellValueChangedEventArgs : EventArgs
	{
		internal CellValueChangedEventArgs(int rowHandle, GridColumn column, object value)
		{
			RowHandle = rowHandle;
			Column = column;
			Value = value;
		}

		public int RowHandle { get; }
		public GridColumn Column { get; }
		public object Value { get; }
	}

	public abstract class BaseView : Component, ISupportInitialize
	{
		private GridControl grid;
		private bool initializing;

		public string Name { get; set; }

		public GridControl GridControl
		{
			get => grid;
			set
			{
				grid = value;
				Attach(value);
				Refill();
			}
		}

		public void BeginInit() => initializing = true;

		public void EndInit()
		{
			initializing = false;
			Refill();
		}

		internal void Refill()
		{
			if (!initializing && grid != null && grid.MainView == this)
			{
				Fill(grid);
			}
		}

		protected abstract void Attach(GridControl grid);
		protected abstract void Fill(GridControl grid);
	}

	public abstract class ColumnView : BaseView
	{
		public GridColumnCollection Columns { get; } = new GridColumnCollection();

		public event CustomColumnDataEventHandler CustomUnboundColumnData;

		protected DataTable Table => GridControl?.DataSource as DataTable ?? (GridControl?.DataSource as DataView)?.Table;

		/// <summary>The value of a cell: the DataTable's field of that name; for an unbound column whose field the table lacks, what CustomUnboundColumnData gives.</summary>
		internal object CellValue(int rowHandle, GridColumn column)
		{
			DataTable table = Table;
			bool bound = table != null && table.Columns.Contains(column.FieldName ?? "");
			object value = bound ? table.Rows[rowHandle][column.FieldName] : null;
			if (!bound && column.UnboundType != UnboundColumnType.Bound && CustomUnboundColumnData != null)
			{
				CustomColumnDataEventArgs e = new CustomColumnDataEventArgs(column, rowHandle, value);
				CustomUnboundColumnData(this, e);
				value = e.Value;
			}
			return value is DBNull ? null : value;
		}

		public object GetRowCellValue(int rowHandle, string fieldName)
		{
			DataTable table = Table;
			if (table != null && table.Columns.Contains(fieldName))
			{
				object value = table.Rows[rowHandle][fieldName];
				return value is DBNull ? null : value;
			}
			GridColumn column = Columns[fieldName];
			return column == null ? null : CellValue(rowHandle, column);
		}

		public string GetRowCellDisplayText(int rowHandle, GridColumn column)
		{
			if (column == null)
			{
				return "";
			}
			DataGridViewRow row = GridControl?.Rows.Cast<DataGridViewRow>().FirstOrDefault(r => Equals(r.Tag, rowHandle));
			DataGridViewColumn shown = GridControl?.Columns.Cast<DataGridViewColumn>().FirstOrDefault(c => c.Tag == column);
			object value = row != null && shown != null ? row.Cells[shown.Index].Value : CellValue(rowHandle, column);
			return value?.ToString() ?? "";
		}

		/// <summary>The row handles (DataTable row indexes) of the selected rows, or of the current row.</summary>
		public int[] GetSelectedRows()
		{
			if (GridControl == null)
			{
				return new int[0];
			}
			int[] rows = GridControl.SelectedRows.Cast<DataGridViewRow>().OrderBy(r => r.Index).Select(r => (int)r.Tag).ToArray();
			return rows.Length == 0 && GridControl.CurrentRow != null ? new[] { (int)GridControl.CurrentRow.Tag } : rows;
		}

		public int SelectedRowsCount => GetSelectedRows().Length;
	}
}

namespace DevExpress.XtraGrid.Views.Grid
{
	public enum DrawFocusRectStyle { CellFocus, RowFocus }

	public delegate void CellMergeEventHandler(object sender, CellMergeEventArgs e);

	public class CellMergeEventArgs : EventArgs
	{
		internal CellMergeEventArgs(GridColumn column) { Column = column; }
		public GridColumn Column { get; }
		public bool Merge { get; set; }
		public bool Handled { get; set; }
	}

	public class GridOptionsView
	{
		public bool ShowGroupPanel { get; set; } = true;
		public bool ShowIndicator { get; set; } = true;
		public bool AllowCellMerge { get; set; }
	}

	public class GridOptionsSelection
	{
		public bool EnableAppearanceFocusedCell { get; set; } = true;
		public bool EnableAppearanceFocusedRow { get; set; } = true;
	}

	public class GridOptionsCustomization
	{
		public bool AllowColumnMoving { get; set; } = true;
		public bool AllowFilter { get; set; } = true;
		public bool AllowSort { get; set; } = true;
	}

	public class GridOptionsEditForm
	{
		public int EditFormColumnCount { get; set; }
	}

	public class GridViewAppearances
	{
		public AppearanceObject EvenRow { get; } = new AppearanceObject();
		public AppearanceObject FixedLine { get; } = new AppearanceObject();
		public AppearanceObject FocusedCell { get; } = new AppearanceObject();
		public AppearanceObject FocusedRow { get; } = new AppearanceObject();
		public AppearanceObject HeaderPanel { get; } = new AppearanceObject();
		public AppearanceObject HideSelectionRow { get; } = new AppearanceObject();
		public AppearanceObject HorzLine { get; } = new AppearanceObject();
		public AppearanceObject SelectedRow { get; } = new AppearanceObject();
		public AppearanceObject VertLine { get; } = new AppearanceObject();
		public AppearanceObject ViewCaption { get; } = new AppearanceObject();
	}

	public class GridView : ColumnView
	{
		public GridView()
		{
			Columns.Changed = Refill;
			SortInfo.Changed = Refill;
		}

		public ItemList<GridColumnSortInfo> SortInfo { get; } = new ItemList<GridColumnSortInfo>();
		public GridOptionsView OptionsView { get; } = new GridOptionsView();
		public GridOptionsSelection OptionsSelection { get; } = new GridOptionsSelection();
		public GridOptionsCustomization OptionsCustomization { get; } = new GridOptionsCustomization();
		public GridOptionsEditForm OptionsEditForm { get; } = new GridOptionsEditForm();
		public GridViewAppearances Appearance { get; } = new GridViewAppearances();
		public BorderStyles BorderStyle { get; set; }
		public DrawFocusRectStyle FocusRectStyle { get; set; }
		public ShowButtonModeEnum ShowButtonMode { get; set; }

		public event CellMergeEventHandler CellMerge;
		public event RowCellCustomDrawEventHandler CustomDrawCell;
		public event CellValueChangedEventHandler CellValueChanging;
		public event EventHandler DoubleClick;

		protected override void Attach(GridControl grid)
		{
			grid.CellPainting += OnCellPainting;
			grid.DoubleClick += (s, e) => DoubleClick?.Invoke(this, e);
			grid.DataError += (s, e) => e.ThrowException = false;
			grid.CurrentCellDirtyStateChanged += delegate
			{
				if (grid.IsCurrentCellDirty && grid.CurrentCell != null)
				{
					DataGridViewCell cell = grid.CurrentCell;
					CellValueChanging?.Invoke(this, new CellValueChangedEventArgs((int)cell.OwningRow.Tag, (GridColumn)cell.OwningColumn.Tag, cell.EditedFormattedValue));
					grid.CommitEdit(DataGridViewDataErrorContexts.Commit);
				}
			};
		}

		/// <summary>Makes the grid's columns from the visible columns and one row per DataTable row.</summary>
		protected override void Fill(GridControl grid)
		{
			grid.Rows.Clear();
			grid.Columns.Clear();
			grid.RowHeadersVisible = OptionsView.ShowIndicator;
			grid.AllowUserToOrderColumns = OptionsCustomization.AllowColumnMoving;
			grid.BorderStyle = BorderStyle == BorderStyles.NoBorder ? System.Windows.Forms.BorderStyle.None : System.Windows.Forms.BorderStyle.FixedSingle;
			Apply(Appearance.SelectedRow, grid.DefaultCellStyle, true);
			Apply(Appearance.EvenRow, grid.AlternatingRowsDefaultCellStyle, false);
			Apply(Appearance.HeaderPanel, grid.ColumnHeadersDefaultCellStyle, false);
			GridColumn[] shown = Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex).ToArray();
			foreach (GridColumn c in shown)
			{
				DataGridViewColumn col = c.ColumnEdit is RepositoryItemPictureEdit ? new DataGridViewImageColumn { ImageLayout = DataGridViewImageCellLayout.Zoom }
					: c.UnboundType == UnboundColumnType.Boolean ? new DataGridViewCheckBoxColumn()
					: (DataGridViewColumn)new DataGridViewTextBoxColumn();
				col.HeaderText = c.Caption;
				col.Name = c.Name;
				col.Width = c.Width;
				col.Tag = c;
				col.ReadOnly = c.OptionsColumn.ReadOnly || !c.OptionsColumn.AllowEdit;
				col.SortMode = OptionsCustomization.AllowSort ? DataGridViewColumnSortMode.Automatic : DataGridViewColumnSortMode.NotSortable;
				col.HeaderCell.Style.Alignment = (DataGridViewContentAlignment)c.AppearanceHeader.TextOptions.Align(ContentAlignment.MiddleLeft);
				grid.Columns.Add(col);
			}
			DataTable table = Table;
			for (int r = 0; table != null && r < table.Rows.Count; r++)
			{
				if (table.Rows[r].RowState == DataRowState.Deleted)
				{
					continue;
				}
				object[] values = new object[shown.Length];
				for (int i = 0; i < shown.Length; i++)
				{
					object v = CellValue(r, shown[i]);
					values[i] = grid.Columns[i] is DataGridViewImageColumn ? v as Image
						: grid.Columns[i] is DataGridViewCheckBoxColumn ? (object)(v is bool b ? b : bool.TryParse(v?.ToString(), out b) && b)
						: v;
				}
				grid.Rows[grid.Rows.Add(values)].Tag = r;
			}
			GridColumnSortInfo sort = SortInfo.FirstOrDefault(s => grid.Columns.Cast<DataGridViewColumn>().Any(c => c.Tag == s.Column));
			if (sort != null)
			{
				grid.Sort(grid.Columns.Cast<DataGridViewColumn>().First(c => c.Tag == sort.Column), sort.SortOrder == ColumnSortOrder.Descending ? ListSortDirection.Descending : ListSortDirection.Ascending);
			}
		}

		private static void Apply(AppearanceObject a, DataGridViewCellStyle style, bool selection)
		{
			if (a.Options.UseBackColor && !a.BackColor.IsEmpty)
			{
				if (selection)
				{
					style.SelectionBackColor = a.BackColor;
				}
				else
				{
					style.BackColor = a.BackColor;
				}
			}
			if (a.Options.UseForeColor && !a.ForeColor.IsEmpty)
			{
				style.ForeColor = a.ForeColor;
			}
			if (a.Font != null)
			{
				style.Font = a.Font;
			}
		}

		/// <summary>Whether the cell merges with the one of the same column in the next row (CellMerge decides, else equal values).</summary>
		private bool MergesWithNext(GridControl grid, int column, int row)
		{
			GridColumn c = (GridColumn)grid.Columns[column].Tag;
			if (!OptionsView.AllowCellMerge || c.OptionsColumn.AllowMerge == DefaultBoolean.False || row + 1 >= grid.Rows.Count)
			{
				return false;
			}
			CellMergeEventArgs e = new CellMergeEventArgs(c);
			CellMerge?.Invoke(this, e);
			return e.Handled ? e.Merge : Equals(grid.Rows[row].Cells[column].Value, grid.Rows[row + 1].Cells[column].Value);
		}

		private void OnCellPainting(object sender, DataGridViewCellPaintingEventArgs e)
		{
			GridControl grid = (GridControl)sender;
			if (e.RowIndex < 0 || e.ColumnIndex < 0 || !(grid.Columns[e.ColumnIndex].Tag is GridColumn column))
			{
				return;
			}
			if (MergesWithNext(grid, e.ColumnIndex, e.RowIndex))
			{
				e.AdvancedBorderStyle.Bottom = DataGridViewAdvancedCellBorderStyle.None;
			}
			if (e.RowIndex > 0 && MergesWithNext(grid, e.ColumnIndex, e.RowIndex - 1))
			{
				e.Paint(e.CellBounds, DataGridViewPaintParts.Background | DataGridViewPaintParts.Border);
				e.Handled = true;
				return;
			}
			if (CustomDrawCell != null)
			{
				AppearanceObject appearance = new AppearanceObject { ForeColor = e.CellStyle.ForeColor, Font = e.CellStyle.Font };
				RowCellCustomDrawEventArgs args = new RowCellCustomDrawEventArgs(e.Graphics, e.CellBounds, column, (int)grid.Rows[e.RowIndex].Tag, e.Value, e.FormattedValue?.ToString() ?? "", appearance);
				CustomDrawCell(this, args);
				if (args.Handled)
				{
					e.Paint(e.CellBounds, DataGridViewPaintParts.Border);
					e.Handled = true;
				}
			}
		}
	}
}
