/*
 * Shows how many rows a Snapshot holds across all its devices, and the highest Current value among
 * rows of ItemKind.Current, formatted by DiskHealthPanel.FormatTemperature. SetSnapshot stores the
 * snapshot and fills both labels. OnSettingChanged, registered in the constructor through
 * SettingsStore, runs SetSnapshot again on the stored snapshot when one particular key changes.
 */
using System;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors;

public class ItemSummaryPanel : LinkLabelPanel
{
	Snapshot snapshot;
	System.ComponentModel.IContainer components;
	Label maxValueCaptionLabel;
	LabelControl maxValueLabel;
	Label countCaptionLabel;
	LabelControl countLabel;
	/// <summary>
	/// Relies on the labels that InitializeComponent creates. A null source shows fixed placeholder
	/// texts; for example, two devices with 3 and 2 rows show a count of "5".
	/// </summary>
	public void SetSnapshot(Snapshot source)
	{
		snapshot = source;
		if (snapshot == null)
		{
			countLabel.Text = StringLookup.Resolve("", 3);
			maxValueLabel.Text = StringLookup.Resolve("", 4);
		}
		else
		{
			countLabel.Text = source.Devices.SelectMany(device => device.Rows).Count().ToString(CultureInfo.InvariantCulture);
			// Rows of any other kind are left out. Any() guards the call because Max throws on an
			// empty sequence.
			var items = source.Devices.SelectMany(device => device.Rows).Where(item => item.GetItemKind() == ItemKind.Current).ToArray();
			maxValueLabel.Text = (items.Any() ? DiskHealthPanel.FormatTemperature(items.Max(item => item.Current)) : StringLookup.Resolve("", 6));
		}
	}
	void OnSettingChanged(object sender, CatalogChangedArgs e)
	{
		if (e.GetKey() == StringLookup.Resolve("", 0))
		{
			// The stored snapshot may be null, which brings back the placeholder texts.
			SetSnapshot(snapshot);
		}
	}
	public ItemSummaryPanel() : base()
	{
		InitializeComponent();
		base.Title = StringLookup.Resolve("", 6);
		base.Thumbnail = ImageLoader.GetBitmap(StringLookup.Resolve("", 6));
		SettingsStore.AddChangedHandler(OnSettingChanged);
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
		this.maxValueCaptionLabel = new System.Windows.Forms.Label();
		this.maxValueLabel = new DevExpress.XtraEditors.LabelControl();
		this.countCaptionLabel = new System.Windows.Forms.Label();
		this.countLabel = new DevExpress.XtraEditors.LabelControl();
		this.SuspendLayout();
		this.maxValueCaptionLabel.AutoSize = true;
		this.maxValueCaptionLabel.Font = new System.Drawing.Font(StringLookup.Resolve("", 5), 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
		this.maxValueCaptionLabel.Location = new System.Drawing.Point(77, 64);
		this.maxValueCaptionLabel.Name = StringLookup.Resolve("", 3);
		this.maxValueCaptionLabel.Size = new System.Drawing.Size(71, 18);
		this.maxValueCaptionLabel.TabIndex = 14;
		this.maxValueCaptionLabel.Text = StringLookup.Resolve("", 4);
		this.maxValueLabel.AllowHtmlString = true;
		this.maxValueLabel.Appearance.Font = new System.Drawing.Font(StringLookup.Resolve("", 7), 14F);
		this.maxValueLabel.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top;
		this.maxValueLabel.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
		this.maxValueLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
		this.maxValueLabel.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.RightCenter;
		this.maxValueLabel.Location = new System.Drawing.Point(154, 59);
		this.maxValueLabel.Name = StringLookup.Resolve("", 5);
		this.maxValueLabel.Size = new System.Drawing.Size(80, 23);
		this.maxValueLabel.TabIndex = 13;
		this.maxValueLabel.Text = StringLookup.Resolve("", 6);
		this.countCaptionLabel.AutoSize = true;
		this.countCaptionLabel.Font = new System.Drawing.Font(StringLookup.Resolve("", 2), 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
		this.countCaptionLabel.Location = new System.Drawing.Point(77, 39);
		this.countCaptionLabel.Name = StringLookup.Resolve("", 2);
		this.countCaptionLabel.Size = new System.Drawing.Size(55, 18);
		this.countCaptionLabel.TabIndex = 12;
		this.countCaptionLabel.Text = StringLookup.Resolve("", 5);
		this.countLabel.AllowHtmlString = true;
		this.countLabel.Appearance.Font = new System.Drawing.Font(StringLookup.Resolve("", 3), 14F);
		this.countLabel.Appearance.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter;
		this.countLabel.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top;
		this.countLabel.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
		this.countLabel.AutoEllipsis = true;
		this.countLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
		this.countLabel.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.RightCenter;
		this.countLabel.Location = new System.Drawing.Point(138, 34);
		this.countLabel.Name = StringLookup.Resolve("", 3);
		this.countLabel.Size = new System.Drawing.Size(53, 23);
		this.countLabel.TabIndex = 9;
		this.countLabel.Text = StringLookup.Resolve("", 5);
		this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
		this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
		this.Controls.Add(this.maxValueLabel);
		this.Controls.Add(this.countLabel);
		this.Controls.Add(this.maxValueCaptionLabel);
		this.Controls.Add(this.countCaptionLabel);
		this.Name = StringLookup.Resolve("", 7);
		this.Size = new System.Drawing.Size(310, 101);
		this.Controls.SetChildIndex(this.countCaptionLabel, 0);
		this.Controls.SetChildIndex(this.maxValueCaptionLabel, 0);
		this.Controls.SetChildIndex(this.countLabel, 0);
		this.Controls.SetChildIndex(this.maxValueLabel, 0);
		this.ResumeLayout(false);
		this.PerformLayout();
	}
}
