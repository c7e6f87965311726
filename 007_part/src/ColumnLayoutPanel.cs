/*
 * Arranges a given set of controls in a grid of equal-width columns inside a titled panel, filling
 * the grid row by row. Every constructor passes its arguments to the five-argument one, which
 * records the column count and the fixed-height flag and then calls ArrangeControls once. That
 * call builds a TableLayoutPanel, weights each row by the tallest control in it and places the
 * table below the title. After construction only width changes are handled: the table follows the
 * panel's width, while its rows and height stay as first computed.
 */
#region Using Directives

using System;
using System.Drawing;
using System.Windows.Forms;

#endregion

public class ColumnLayoutPanel : BaseUserControl
{

    #region Constants and Fields

    /// <summary>
    /// Column count used when a constructor is not given one; ArrangeControls still drops it to 1
    /// for a single control.
    /// </summary>
    private const int DefaultColumnCount = 4;

    /// <summary>
    /// Left offset of the table, and extra space added below the table when the panel height is
    /// derived.
    /// </summary>
    private const int OuterMargin = 10;

    /// <summary>
    /// Gap between the title and the top of the table; it is also subtracted from the panel width
    /// when the table is resized.
    /// </summary>
    private const int InnerMargin = 5;

    /// <summary>
    /// Not readonly because ArrangeControls can reduce it to 1.
    /// </summary>
    private int columnCount;

    private readonly TableLayoutPanel table;

    /// <summary>
    /// Width seen at the last handled resize, so height-only changes leave the table alone.
    /// </summary>
    private int lastWidth;

    /// <summary>
    /// When true, Height stays the value passed in; otherwise ArrangeControls replaces it with a
    /// height derived from the content.
    /// </summary>
    private readonly bool fixedHeight;

    private System.ComponentModel.IContainer components;

    #endregion

    #region Constructors and Destructors

    public ColumnLayoutPanel(string title, params Control[] controls)
        : this(title, DefaultColumnCount, false, 0, controls)
    {
    }

    public ColumnLayoutPanel(int height, string title, params Control[] controls)
        : this(title, DefaultColumnCount, true, height, controls)
    {
    }

    public ColumnLayoutPanel(string title, int columns, params Control[] controls)
        : this(title, columns, false, 0, controls)
    {
    }

    /// <summary>
    /// InitializeComponent must run before ArrangeControls, because it sizes panelTitle, whose
    /// height sets the table's top and the derived panel height.
    /// </summary>
    public ColumnLayoutPanel(string title, int columns, bool isFixedHeight, int height, params Control[] controls)
        : base(title)
    {
        InitializeComponent();
        BackColor = Color.Transparent;
        lastWidth = Width;
        table = new TableLayoutPanel();
        columnCount = columns;
        fixedHeight = isFixedHeight;
        // Auto-height callers pass 0 here; ArrangeControls then overwrites it.
        Height = height;
        SizeChanged += HandleSizeChanged;
        ArrangeControls(controls);
    }

    #endregion

    #region Methods

    private void HandleSizeChanged(object sender, System.EventArgs e)
    {
        // Only a width change resizes the table, e.g. a panel 526 wide gives a table 521 wide.
        if (lastWidth != Width)
        {
            lastWidth = Width;
            table.Width = Width - InnerMargin;
        }
    }

    private void ArrangeControls(params Control[] controls)
    {
        // A single control gets the whole width, and is docked to fill its cell further down.
        if (controls.Length == 1)
        {
            columnCount = 1;
        }
        table.Margin = new Padding(0, 0, 0, 0);
        table.ColumnCount = columnCount;
        table.ColumnStyles.Clear();
        for (var column = 0; column < columnCount; column++)
        {
            // Each column gets an equal percentage, e.g. 4 columns give 25 each.
            table.ColumnStyles.Add(new ColumnStyle(SizeType.Percent, 100f / columnCount));
        }
        table.Location = new Point(OuterMargin, InnerMargin + panelTitle.Height);
        // Ceiling division: 10 controls in 4 columns give 2 full rows plus 1 partial row, so 3.
        table.RowCount = controls.Length / columnCount + ((controls.Length % columnCount > 0) ? 1 : 0);
        var totalHeight = 0;
        for (var index = 0; index < controls.Length; index++)
        {
            // Row-major placement: index 5 with 4 columns goes to column 1, row 1.
            table.Controls.Add(controls[index], index % columnCount, index / columnCount);
            // At the start of each row, the tallest control in that row is added to the total,
            // e.g. heights 20, 30 and 25 add 30.
            if (index % columnCount == 0)
            {
                var firstHeight = controls[index].Height;
                var secondHeight = 0;
                for (var next = index + 1; next < controls.Length && next < index + columnCount; next++)
                {
                    secondHeight = Math.Max(secondHeight, (controls[next] != null) ? controls[next].Height : 0);
                }
                totalHeight += (firstHeight > secondHeight) ? firstHeight : secondHeight;
            }
        }
        // Each row's weight is its height divided by the total, so rows of 30 and 20 get 0.6 and
        // 0.4.
        for (var row = 0; row < table.RowCount; row++)
        {
            var firstHeight = controls[row * columnCount].Height;
            var secondHeight = 0;
            for (var next = row * columnCount + 1; next < controls.Length && next < (row + 1) * columnCount; next++)
            {
                secondHeight = Math.Max(secondHeight, controls[next].Height);
            }
            var rowHeight = (firstHeight > secondHeight) ? firstHeight : secondHeight;
            table.RowStyles.Add(new RowStyle(SizeType.Percent, rowHeight / ((float)totalHeight)));
        }
        // Adds 20% headroom: a total of 50 gives a table 60 high.
        var tableHeight = (int)(totalHeight * 1.2);
        table.Height = tableHeight;
        if (!fixedHeight)
        {
            // E.g. a table of 60, a margin of 10 and an 18-pixel title give a panel 88 high.
            Height = tableHeight + OuterMargin + panelTitle.Height;
        }
        if (columnCount == 1)
        {
            for (var i = 0; i < controls.Length; i++)
            {
                controls[i].Dock = DockStyle.Fill;
            }
        }
        // The table is added after its children and sizes are all set.
        Controls.Add(table);
    }

    #endregion

    #region Methods

    protected override void Dispose(bool disposing)
    {
        if (disposing && components != null)
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    /// <summary>
    /// Sets the title strip to 18 pixels high, the value ArrangeControls later reads from
    /// panelTitle.Height.
    /// </summary>
    private void InitializeComponent()
    {
        SuspendLayout();
        panelTitle.Size = new Size(528, 18);
        AutoScaleDimensions = new SizeF(6F, 13F);
        Name = StringLookup.Resolve("", 0);
        Size = new Size(526, 303);
        ResumeLayout(false);
    }

    #endregion

}
