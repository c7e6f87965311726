/*
 * Shows a dialog with a checkable list of items above two skinned buttons. Callers fill the list
 * through Items and subscribe to Accepted and Cancelled. The confirm button raises Accepted,
 * closes the form, then raises Cancelled. The other button only closes and raises Cancelled, so
 * Cancelled fires on both paths.
 */
using System;
using System.Windows.Forms;
using DevExpress.XtraEditors;

public class SelectionDialog : Form
{
	/// <summary>
	/// Raised when the user clicks the confirm button
	/// </summary>
	public event EventHandler Accepted;

	/// <summary>
	/// Raised when the dialog is closed by either button
	/// </summary>
	public event EventHandler Cancelled;

	/// <summary>
	/// Required designer variable.
	/// </summary>
	private System.ComponentModel.IContainer components = null;
	private System.Windows.Forms.ListView lvBadItems;
	private System.Windows.Forms.ColumnHeader chItem;
	private SimpleButton btbFix;
	private SimpleButton btnForce;
	private Label lb;

	public SelectionDialog()
	{
		InitializeComponent();
		this.Icon = System.Drawing.Icon.FromHandle(ImageLoader.GetBitmap(StringLookup.Resolve("", 7)).GetHicon());
		this.btbFix.LookAndFeel.SkinName = StringLookup.Resolve("", 8);
		this.btnForce.LookAndFeel.SkinName = StringLookup.Resolve("", 5);
		// UseForeColor must be on for the ForeColor below to apply, and turning off the default
		// look and feel lets each button's own skin take effect.
		this.btbFix.Appearance.Options.UseForeColor = true;
		this.btbFix.LookAndFeel.UseDefaultLookAndFeel = false;
		this.btbFix.Appearance.ForeColor = Palette.MainFormTxtColor;
		this.btnForce.Appearance.Options.UseForeColor = true;
		this.btnForce.LookAndFeel.UseDefaultLookAndFeel = false;
		this.btnForce.Appearance.ForeColor = Palette.MainFormTxtColor;
	}

	
	private void RaiseAccepted()
	{
		// An event with no subscribers is null, so invoking it without this check would throw.
		if(Accepted != null)
		{
			Accepted(this, EventArgs.Empty);
		}
	}

	
	private void RaiseCancelled()
	{
		if(Cancelled != null)
		{
			Cancelled(this, EventArgs.Empty);
		}
	}

	/// <summary>
	/// Accepted is raised before Close so its handlers run while the form is still open.
	/// </summary>
	private void btbFix_Click(object sender, System.EventArgs e)
	{
		RaiseAccepted();
		Close();
		RaiseCancelled();
	}
	/// <summary>
	/// Returns the list view's own collection, so items added here appear in the dialog.
	/// </summary>
	public ListView.ListViewItemCollection Items
	{
		get{return lvBadItems.Items;}
	}

	private void btnForce_Click(object sender, System.EventArgs e)
	{
		Close();
		RaiseCancelled();
	}

	/// <summary>
	/// Clean up any resources being used.
	/// </summary>
	protected override void Dispose( bool disposing )
	{
		if( disposing && (components != null) )
		{
			components.Dispose();
		}
		base.Dispose( disposing );
	}

	/// <summary>
	/// Setting DialogResult to Yes and No on the buttons also lets a ShowDialog caller read which
	/// button was clicked.
	/// </summary>
	private void InitializeComponent()
	{
		this.lvBadItems = new System.Windows.Forms.ListView();
		this.chItem = new System.Windows.Forms.ColumnHeader();
		this.btbFix = new DevExpress.XtraEditors.SimpleButton();
		this.btnForce = new DevExpress.XtraEditors.SimpleButton();
		this.lb = new System.Windows.Forms.Label();
		this.SuspendLayout();
		// 
		// lvBadItems
		// 
		this.lvBadItems.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
        | System.Windows.Forms.AnchorStyles.Left) 
        | System.Windows.Forms.AnchorStyles.Right)));
		this.lvBadItems.CheckBoxes = true;
		this.lvBadItems.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
        this.chItem});
		this.lvBadItems.Location = new System.Drawing.Point(12, 35);
		this.lvBadItems.Name = "lvBadItems";
		this.lvBadItems.Size = new System.Drawing.Size(626, 306);
		this.lvBadItems.TabIndex = 4;
		this.lvBadItems.UseCompatibleStateImageBehavior = false;
		this.lvBadItems.View = System.Windows.Forms.View.Details;
		// 
		// chItem
		// 
		this.chItem.Text = StringLookup.Resolve("", 8);
		this.chItem.Width = 600;
		// 
		// btbFix
		// 
		this.btbFix.DialogResult = System.Windows.Forms.DialogResult.Yes;
		this.btbFix.Location = new System.Drawing.Point(318, 347);
		this.btbFix.Name = "btbFix";
		this.btbFix.Size = new System.Drawing.Size(157, 31);
		this.btbFix.TabIndex = 5;
		this.btbFix.Text = StringLookup.Resolve("", 6);
		this.btbFix.Click += new System.EventHandler(this.btbFix_Click);
		// 
		// btnForce
		// 
		this.btnForce.DialogResult = System.Windows.Forms.DialogResult.No;
		this.btnForce.Location = new System.Drawing.Point(481, 347);
		this.btnForce.Name = "btnForce";
		this.btnForce.Size = new System.Drawing.Size(157, 31);
		this.btnForce.TabIndex = 6;
		this.btnForce.Text = StringLookup.Resolve("", 8);
		this.btnForce.Click += new System.EventHandler(this.btnForce_Click);
		// 
		// lb
		// 
		this.lb.AutoSize = true;
		this.lb.Location = new System.Drawing.Point(12, 18);
		this.lb.Name = "lb";
		this.lb.Size = new System.Drawing.Size(483, 13);
		this.lb.TabIndex = 7;
		this.lb.Text = StringLookup.Resolve("", 4);
		// 
		// SelectionDialog
		// 
		this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
		this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
		this.ClientSize = new System.Drawing.Size(650, 382);
		this.Controls.Add(this.lb);
		this.Controls.Add(this.btnForce);
		this.Controls.Add(this.btbFix);
		this.Controls.Add(this.lvBadItems);
		this.Name = StringLookup.Resolve("", 6);
		this.ShowInTaskbar = false;
		this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
		this.Text = StringLookup.Resolve("", 3);
		this.ResumeLayout(false);
		this.PerformLayout();
	}
}
