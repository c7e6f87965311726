/*
 * Shows the letter of the drive holding the system folder and controls a ScanRequest through a
 * single link. SetStatusSource attaches the scan, whose progress and finish events rewrite the
 * status and link texts. A click shows a HelpDialog when Palette.__n5feceb66ffc86f38d952786c is
 * true. Otherwise it starts an idle scan, or cancels a running one after OK in a confirmation box.
 */
using System;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors;

public partial class SystemDrivePanel : LinkLabelPanel
{
	System.ComponentModel.IContainer components;
	Label driveLabel;
	LabelControl statusValueLabel;
	LinkLabel actionLink;
	ScanRequest driveScan;
	/// <summary>
	/// Subscriptions go to the panel's own Click event, not to actionLink.LinkClicked.
	/// </summary>
	public event EventHandler LinkClicked { add { Click += value; } remove { Click -= value; } }
	void OnLinkClicked(object sender, System.Windows.Forms.LinkLabelLinkClickedEventArgs e)
	{
		if (Palette.__n5feceb66ffc86f38d952786c)
		{
			new HelpDialog(StringLookup.Resolve("", 1)).ShowDialog();
		}
		else
		{
			// Clicks do nothing until SetStatusSource has supplied a scan.
			if (driveScan == null)
			{
				return;
			}
			if ((!driveScan.IsRunning))
			{
				driveScan.Start();
				actionLink.Text = StringLookup.Resolve("", 8);
			}
			else
			{
				if (System.Windows.Forms.MessageBox.Show(StringLookup.Resolve("", 2), StringLookup.Resolve("", 6), System.Windows.Forms.MessageBoxButtons.OKCancel) == System.Windows.Forms.DialogResult.OK)
				{
					driveScan.Cancel();
				}
			}
		}
	}
	public SystemDrivePanel() : base()
	{
		InitializeComponent();
		// Adds a separator so GetPathRoot gets a rooted path, then keeps only its letters; for
		// example, a root of C:\ becomes "C".
		var driveLetter = new string(System.IO.Path.GetPathRoot(Environment.GetFolderPath(Environment.SpecialFolder.System) + System.IO.Path.DirectorySeparatorChar).Where(char.IsLetter).ToArray()).ToUpper();
		base.Title = StringLookup.Resolve("", 5);
		base.Thumbnail = ImageLoader.GetBitmap(StringLookup.Resolve("", 5));
		driveLabel.Text = string.Format(StringLookup.Resolve("", 4), driveLetter);
	}
	void OnStatusChanged(object sender, StatusChangedArgs e)
	{
		statusValueLabel.Text = string.Format(StringLookup.Resolve("", 3), e.Percent);
		actionLink.Text = string.Format(StringLookup.Resolve("", 4), e.Files);
	}
	void OnStatusCompleted(object sender, EventArgs e)
	{
		actionLink.Text = StringLookup.Resolve("", 5);
	}
	public void SetStatusSource(ScanRequest scan)
	{
		// A null scan leaves any earlier source and its handlers in place.
		if (scan == null)
		{
			return;
		}
		driveScan = scan;
		driveScan.ProgressChanged += OnStatusChanged;
		driveScan.Finished += OnStatusCompleted;
	}
	protected override void Dispose(bool disposing)
	{
		if (disposing && components != null)
		{
			components.Dispose();
		}
		base.Dispose(disposing);
	}
	void InitializeComponent()
	{
		this.driveLabel = new System.Windows.Forms.Label();
		this.statusValueLabel = new DevExpress.XtraEditors.LabelControl();
		this.actionLink = new System.Windows.Forms.LinkLabel();
		this.SuspendLayout();
		this.driveLabel.AutoSize = true;
		this.driveLabel.Font = new System.Drawing.Font(StringLookup.Resolve("", 2), 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
		this.driveLabel.Location = new System.Drawing.Point(76, 39);
		this.driveLabel.Name = StringLookup.Resolve("", 3);
		this.driveLabel.Size = new System.Drawing.Size(146, 19);
		this.driveLabel.TabIndex = 10;
		this.driveLabel.Text = StringLookup.Resolve("", 3);
		this.statusValueLabel.AllowHtmlString = true;
		this.statusValueLabel.Appearance.Font = new System.Drawing.Font(StringLookup.Resolve("", 6), 14F);
		this.statusValueLabel.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
		this.statusValueLabel.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top;
		this.statusValueLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal;
		this.statusValueLabel.Location = new System.Drawing.Point(222, 35);
		this.statusValueLabel.Name = StringLookup.Resolve("", 1);
		this.statusValueLabel.Size = new System.Drawing.Size(15, 26);
		this.statusValueLabel.TabIndex = 16;
		this.statusValueLabel.Text = StringLookup.Resolve("", 6);
		this.actionLink.AutoSize = true;
		this.actionLink.Font = new System.Drawing.Font(StringLookup.Resolve("", 8), 10F);
		this.actionLink.Location = new System.Drawing.Point(76, 68);
		this.actionLink.Name = StringLookup.Resolve("", 1);
		this.actionLink.Size = new System.Drawing.Size(55, 19);
		this.actionLink.TabIndex = 17;
		this.actionLink.TabStop = true;
		this.actionLink.Text = StringLookup.Resolve("", 3);
		this.actionLink.LinkClicked += new System.Windows.Forms.LinkLabelLinkClickedEventHandler(this.OnLinkClicked);
		this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
		this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
		this.Controls.Add(this.statusValueLabel);
		this.Controls.Add(this.actionLink);
		this.Controls.Add(this.driveLabel);
		this.Name = StringLookup.Resolve("", 4);
		this.Controls.SetChildIndex(this.driveLabel, 0);
		this.Controls.SetChildIndex(this.actionLink, 0);
		this.Controls.SetChildIndex(this.statusValueLabel, 0);
		this.ResumeLayout(false);
		this.PerformLayout();
	}
}
