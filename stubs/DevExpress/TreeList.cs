// Stand-in for DevExpress (XtraTreeList): TreeList is a TreeView whose nodes hold one value per column;
// each node draws the values of the visible columns side by side.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using DevExpress.LookAndFeel;
using DevExpress.Utils;
using DevExpress.XtraTreeList.Columns;
using DevExpress.XtraTreeList.Nodes;

namespace DevExpress.XtraTreeList.Columns
{
	public class TreeListColumn
	{
		public string Caption { get; set; }
		public string FieldName { get; set; }
		public string Name { get; set; }
		public bool Visible { get; set; }
		public int VisibleIndex { get; set; } = -1;
		public int Width { get; set; } = 50;
		public int MinWidth { get; set; }
	}
}

namespace DevExpress.XtraTreeList.Nodes
{
	public class TreeListNode : TreeNode
	{
		private readonly TreeList list;
		private readonly object[] values;

		internal TreeListNode(TreeList list, object[] values)
		{
			this.list = list;
			this.values = values;
			Text = Convert.ToString(values.FirstOrDefault());
		}

		public new TreeListNodes Nodes => new TreeListNodes(base.Nodes);

		/// <summary>The value in a column, given as the column, its field name or its index.</summary>
		public object GetValue(object column)
		{
			int i = list.IndexOf(column);
			return i >= 0 && i < values.Length ? values[i] : null;
		}

		public void SetValue(object column, object value)
		{
			int i = list.IndexOf(column);
			if (i >= 0 && i < values.Length)
			{
				values[i] = value;
				Text = Convert.ToString(values[0]);
			}
		}
	}

	public class TreeListNodes
	{
		private readonly TreeNodeCollection nodes;

		internal TreeListNodes(TreeNodeCollection nodes) { this.nodes = nodes; }

		public TreeListNode this[int i] => (TreeListNode)nodes[i];
		public int Count => nodes.Count;
		public void Remove(TreeListNode node) => node.Remove();
		public void Clear() => nodes.Clear();
	}
}

namespace DevExpress.XtraTreeList
{
	public delegate void FocusedNodeChangedEventHandler(object sender, FocusedNodeChangedEventArgs e);

	public class FocusedNodeChangedEventArgs : EventArgs
	{
		internal FocusedNodeChangedEventArgs(TreeListNode node) { Node = node; }
		public TreeListNode Node { get; }
	}

	public class TreeListOptionsBehavior
	{
		public bool Editable { get; set; } = true;
	}

	public class TreeListOptionsSelection
	{
		public bool EnableAppearanceFocusedCell { get; set; } = true;
	}

	public class TreeListOptionsView
	{
		public bool AutoWidth { get; set; } = true;
		public bool EnableAppearanceEvenRow { get; set; }
		public bool EnableAppearanceOddRow { get; set; }
	}

	public class TreeListAppearanceCollection
	{
		public AppearanceObject Empty { get; } = new AppearanceObject();
		public AppearanceObject EvenRow { get; } = new AppearanceObject();
		public AppearanceObject FocusedCell { get; } = new AppearanceObject();
		public AppearanceObject FocusedRow { get; } = new AppearanceObject();
		public AppearanceObject FooterPanel { get; } = new AppearanceObject();
		public AppearanceObject GroupButton { get; } = new AppearanceObject();
		public AppearanceObject GroupFooter { get; } = new AppearanceObject();
		public AppearanceObject HeaderPanel { get; } = new AppearanceObject();
		public AppearanceObject HideSelectionRow { get; } = new AppearanceObject();
		public AppearanceObject HorzLine { get; } = new AppearanceObject();
		public AppearanceObject OddRow { get; } = new AppearanceObject();
		public AppearanceObject Preview { get; } = new AppearanceObject();
		public AppearanceObject Row { get; } = new AppearanceObject();
		public AppearanceObject SelectedRow { get; } = new AppearanceObject();
		public AppearanceObject TreeLine { get; } = new AppearanceObject();
		public AppearanceObject VertLine { get; } = new AppearanceObject();
	}

	public class TreeList : TreeView, ISupportInitialize
	{
		public TreeList()
		{
			DrawMode = TreeViewDrawMode.OwnerDrawText;
			HideSelection = false;
			Columns.Changed = Invalidate;
		}

		public ItemList<TreeListColumn> Columns { get; } = new ItemList<TreeListColumn>();
		public new TreeListNodes Nodes => new TreeListNodes(base.Nodes);
		public TreeListNode FocusedNode => SelectedNode as TreeListNode;
		public object SelectImageList { get => ImageList; set => ImageList = value as ImageList; }
		public UserLookAndFeel LookAndFeel { get; } = new UserLookAndFeel();
		public TreeListAppearanceCollection Appearance { get; } = new TreeListAppearanceCollection();
		public TreeListOptionsBehavior OptionsBehavior { get; } = new TreeListOptionsBehavior();
		public TreeListOptionsSelection OptionsSelection { get; } = new TreeListOptionsSelection();
		public TreeListOptionsView OptionsView { get; } = new TreeListOptionsView();

		public event FocusedNodeChangedEventHandler FocusedNodeChanged;

		/// <summary>Adds a node under parentNode (or at the top); nodeData is the array of values, one per column.</summary>
		public TreeListNode AppendNode(object nodeData, TreeListNode parentNode)
		{
			object[] values = new object[Math.Max(1, Columns.Count)];
			(nodeData as object[] ?? new[] { nodeData }).Take(values.Length).ToArray().CopyTo(values, 0);
			TreeListNode node = new TreeListNode(this, values);
			(parentNode == null ? base.Nodes : ((TreeNode)parentNode).Nodes).Add(node);
			return node;
		}

		internal int IndexOf(object column)
		{
			return column is int i ? i
				: column is TreeListColumn c ? Columns.IndexOf(c)
				: Columns.IndexOf(Columns.FirstOrDefault(x => x.FieldName == column as string));
		}

		public void BeginInit() { }
		public void EndInit() { }

		protected override void OnAfterSelect(TreeViewEventArgs e)
		{
			base.OnAfterSelect(e);
			FocusedNodeChanged?.Invoke(this, new FocusedNodeChangedEventArgs(e.Node as TreeListNode));
		}

		protected override void OnDrawNode(DrawTreeNodeEventArgs e)
		{
			if (!(e.Node is TreeListNode node) || e.Bounds.IsEmpty)
			{
				e.DrawDefault = true;
				return;
			}
			bool selected = (e.State & TreeNodeStates.Selected) != 0;
			int x = 0;
			foreach (TreeListColumn c in Columns.Where(c => c.Visible).OrderBy(c => c.VisibleIndex))
			{
				int left = x == 0 ? e.Bounds.X : x;
				Rectangle r = new Rectangle(left, e.Bounds.Y, Math.Max(0, x + c.Width - left), e.Bounds.Height);
				if (selected)
				{
					e.Graphics.FillRectangle(SystemBrushes.Highlight, r);
				}
				TextRenderer.DrawText(e.Graphics, Convert.ToString(node.GetValue(c)), Font, r, selected ? SystemColors.HighlightText : ForeColor, TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis | TextFormatFlags.NoPrefix);
				x += c.Width;
			}
		}
	}
}
