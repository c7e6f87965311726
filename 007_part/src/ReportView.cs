/*
 * Builds one group box per device in a snapshot and fills it with a ReportRow for each of the
 * device's rows. The groups are arranged in columns whose count depends on the control's width.
 * Every ReportRow created is also kept in a flat list, so RefreshRows can push a new snapshot to
 * all of them without rebuilding anything. The groups stay sorted tallest first, and a layout pass
 * places each one in whichever column is currently shortest.
 */
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors;

public class ReportView : BaseUserControl
{
  /// <summary>
  /// Used both to work out how many columns fit and, with a 10-pixel gap, to space the columns
  /// apart.
  /// </summary>
  private const int ColumnWidth=425;

  private readonly List<GroupControl> groups;

  private readonly List<ReportRow> rows;

  private IContainer components;

  private Panel panel;

  public ReportView(Snapshot snapshot)
  {
    rows = new List<ReportRow>();
    InitializeComponent();
    base.OpensSlowly = true;

    groups = new List<GroupControl>();
    // The groups list is created before this subscription because adding a group to the panel can
    // raise Layout.
    panel.Layout += OnPanelLayout;

    for(int index = 0; index<snapshot.Devices.Length; index++)
    {
      var device = snapshot.Devices[index];
      AddCategory(device, index, snapshot);
      // Only the last iteration's value remains, so Height reflects the last device. A device with
      // 4 rows gives 27 + 4*23 = 119.
      Height = 27+snapshot.Devices[index].Rows.Length*23;
    }
  }

  public void RefreshRows(Snapshot snapshot)
  {
    foreach(var row in rows)
    {
      row.UpdateValues(snapshot);
    }
  }

  /// <summary>
  /// A width of 900 gives 900/425 = 2 columns, and a width under 425 still gives 1. Each group, in
  /// sorted order, goes below the shortest column at x = column*435. The scroll position is then
  /// reset to the top.
  /// </summary>
  private void OnPanelLayout(object sender,LayoutEventArgs e)
  {
    int columnCount;
    if(Width/ColumnWidth>0)
    {
      columnCount = Width/ColumnWidth;
    }
    else
    {
      columnCount = 1;
    }
    List<Control>[] columns = new List<Control>[columnCount];
    for(int i = 0; i<columnCount; i++)
    {
      columns[i] = new List<Control>();
    }
    foreach(GroupControl group in groups)
    {
      int column = GetShortestColumnIndex(columns);
      int top = GetColumnHeight(columns[column]);
      group.Location = new Point(column*(ColumnWidth+10),top);
      columns[column].Add(group);
    }
    panel.AutoScrollPosition = new Point(0,0);
  }

  /// <summary>
  /// The comparison is strict, so when two columns are equally short the lower index wins.
  /// </summary>
  private static int GetShortestColumnIndex(List<Control>[] columns)
  {
    if(columns.Length==0)
    {
      return 0;
    }
    int resultIndex = 0;
    int minHeight = GetColumnHeight(columns[0]);
    for(int i = 1; i<columns.Length; i++)
    {
      int height = GetColumnHeight(columns[i]);
      if(minHeight>height)
      {
        minHeight = height;
        resultIndex = i;
      }
    }
    return resultIndex;
  }

  /// <summary>
  /// Each control counts as its height plus a 5-pixel gap.
  /// </summary>
  private static int GetColumnHeight(IEnumerable<Control> controls)
  {
    int height = 0;
    foreach(var control in controls)
    {
      height += control.Height+5;
    }
    return height;
  }

  /// <summary>
  /// The list is sorted again after every add, so the groups stay ordered tallest first for the
  /// next layout pass.
  /// </summary>
  private void AddCategory(Device device,int deviceIndex,Snapshot snapshot)
  {
    GroupControl group = new GroupControl();
    group.Text = device.Name;
    group.Size = new Size(ColumnWidth+5,10);
    for(int itemIndex = 0; itemIndex<device.Rows.Length; itemIndex++)
    {
      ReportRow row = new ReportRow(snapshot,deviceIndex,itemIndex);
      rows.Add(row);
      AddCategoryParameter(group,itemIndex,row);
    }
    groups.Add(group);
    groups.Sort(Compare);
    panel.Controls.Add(group);
  }

  /// <summary>
  /// With 22-pixel rows, the tops are 25, 52 and 79. A group of 3 rows therefore ends with a height
  /// of 79 + 27 = 106.
  /// </summary>
  private static void AddCategoryParameter(GroupControl categoryGroup,int rowIndex,ReportRow categoryParameter)
  {
    int top = 25+rowIndex*(categoryParameter.Height+5);
    categoryParameter.Location = new Point(10,top);
    categoryGroup.Controls.Add(categoryParameter);
    categoryGroup.Height = top+27;
  }

  protected override void Dispose(bool disposing)
  {
    if(disposing && components!=null)
    {
      components.Dispose();
    }
    base.Dispose(disposing);
  }

  private void InitializeComponent()
  {
    panel = new Panel();
    SuspendLayout();
    panelTitle.Location = new Point(0,0);
    panelTitle.Size = new Size(577,18);
    panelTitle.Text = "";
    panel.Anchor = ((AnchorStyles.Top|AnchorStyles.Bottom)|AnchorStyles.Left)|AnchorStyles.Right;
    panel.AutoScroll = true;
    panel.Location = new Point(3,21);
    panel.Name = StringLookup.Resolve("",0);
    panel.Size = new Size(574,351);
    panel.TabIndex = 6;
    AutoScaleDimensions = new SizeF(6f,13f);
    AutoScaleMode = AutoScaleMode.Font;
    base.Appearance = "";
    Controls.Add(panel);
    Name = StringLookup.Resolve("",1);
    Size = new Size(577,375);
    Controls.SetChildIndex(panel,0);
    Controls.SetChildIndex(panelTitle,0);
    ResumeLayout(false);
  }

  /// <summary>
  /// Returns -1 when the first group is taller, which sorts the groups by descending height. Null
  /// or equal-height pairs count as equal.
  /// </summary>
  private static int Compare(GroupControl first,GroupControl second)
  {
    if(first==null||second==null)
    {
      return 0;
    }
    if(first==second)
    {
      return 0;
    }
    if(first.Height==second.Height)
    {
      return 0;
    }
    if(first.Height<second.Height)
    {
      return 1;
    }
    return -1;
  }
}
