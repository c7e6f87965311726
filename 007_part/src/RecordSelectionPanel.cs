/*
 * Shows total, disabled and visible counts for the entries a StartupScanner returns, and can
 * remove every disabled entry in one step. Refresh rescans into the entries list and rewrites the
 * three labels. Static scanner events route to RefreshView, and this scanner's start and
 * completion events are re-raised as ShowWarning and ShowAlert.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using DevExpress.XtraEditors;

public class RecordSelectionPanel : LinkLabelPanel
{
	List<EntryData> entries;
	readonly StartupScanner scanner;
	System.ComponentModel.IContainer components;
	LabelControl disabledCountLabel;
	Label visibleCaptionLabel;
	LabelControl visibleCountLabel;
	Label totalCaptionLabel;
	Label disabledCaptionLabel;
	LabelControl totalCountLabel;
	public event EventHandler SelectionCommitted;
	public event EventHandler ShowWarning;
	public event EventHandler ShowAlert;
	public bool IsBusy { get; set; }
	void OnScannerChanged(object sender, EventArgs e)
	{
		RefreshView();
	}
	public void Refresh(bool force = false)
	{
		// Scans only when IsBusy is false and the stored setting, defaulting to true, is true.
		// Passing force scans regardless.
		if ((!(this.IsBusy || !SettingsStore.GetValue<bool>(StringLookup.Resolve("", 5), true))) || (force))
		{
			entries = scanner.Scan();
			var total = entries.Count;
			var enabled = entries.Count(entry => entry.IsEnabled);
			var visible = entries.Count(entry => entry.IsVisible);
			totalCountLabel.Text = total.ToString(CultureInfo.InvariantCulture);
			// The disabled count is derived: for example, 10 entries with 7 enabled shows 3.
			disabledCountLabel.Text = (total - enabled).ToString(CultureInfo.InvariantCulture);
			visibleCountLabel.Text = visible.ToString(CultureInfo.InvariantCulture);
		}
	}
	public void RefreshView()
	{
		Refresh(false);
	}
	public void CommitSelection()
	{
		// IsBusy stays true during the removals, so any RefreshView triggered by scanner events
		// skips its own scan.
		IsBusy = true;
		// The loop works on a copy, so RemoveEntry cannot alter the list being enumerated. This
		// needs an earlier Refresh, because entries is null until the first scan.
		var snapshot = new List<EntryData>(entries);
		foreach (var entry in snapshot.Where(x => !x.IsEnabled))
		{
			scanner.RemoveEntry(entry);
		}
		Refresh(true);
		IsBusy = false;
		if (SelectionCommitted != null)
		{
			// The event is raised with a null sender.
			SelectionCommitted(null, new EventArgs());
		}
	}
	public RecordSelectionPanel() : base()
	{
		InitializeComponent();
		base.Title = StringLookup.Resolve("", 2);
		Thumbnail = ImageLoader.GetBitmap(StringLookup.Resolve("", 8));
		scanner = new StartupScanner();
		StartupScanner.Faulted += OnScannerChanged;
		StartupScanner.Refreshed += OnScannerChanged;
		StartupScanner.ItemChanged += OnScannerChanged;
		scanner.ScanStarted += (s, e) => ShowWarning?.Invoke(s, e);
		scanner.ScanCompleted += (s, e) => ShowAlert?.Invoke(s, e);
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
		this.disabledCountLabel = new DevExpress.XtraEditors.LabelControl();
		this.visibleCaptionLabel = new System.Windows.Forms.Label();
		this.visibleCountLabel = new DevExpress.XtraEditors.LabelControl();
		this.totalCaptionLabel = new System.Windows.Forms.Label();
		this.disabledCaptionLabel = new System.Windows.Forms.Label();
		this.totalCountLabel = new DevExpress.XtraEditors.LabelControl();
		this.SuspendLayout();
		this.disabledCountLabel.AllowHtmlString = true;
		this.disabledCountLabel.Appearance.Font = new System.Drawing.Font(StringLookup.Resolve("", 3), 14F);
		this.disabledCountLabel.Appearance.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter;
		this.disabledCountLabel.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top;
		this.disabledCountLabel.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
		this.disabledCountLabel.AutoEllipsis = true;
		this.disabledCountLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
		this.disabledCountLabel.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.RightCenter;
		this.disabledCountLabel.Location = new System.Drawing.Point(165, 61);
		this.disabledCountLabel.Name = StringLookup.Resolve("", 7);
		this.disabledCountLabel.Size = new System.Drawing.Size(40, 22);
		this.disabledCountLabel.TabIndex = 18;
		this.disabledCountLabel.Text = StringLookup.Resolve("", 0);
		this.visibleCaptionLabel.AutoSize = true;
		this.visibleCaptionLabel.Font = new System.Drawing.Font(StringLookup.Resolve("", 1), 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
		this.visibleCaptionLabel.Location = new System.Drawing.Point(157, 39);
		this.visibleCaptionLabel.Name = StringLookup.Resolve("", 8);
		this.visibleCaptionLabel.Size = new System.Drawing.Size(59, 19);
		this.visibleCaptionLabel.TabIndex = 17;
		this.visibleCaptionLabel.Text = StringLookup.Resolve("", 1);
		this.visibleCountLabel.AllowHtmlString = true;
		this.visibleCountLabel.Appearance.Font = new System.Drawing.Font(StringLookup.Resolve("", 7), 14F);
		this.visibleCountLabel.Appearance.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter;
		this.visibleCountLabel.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top;
		this.visibleCountLabel.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
		this.visibleCountLabel.AutoEllipsis = true;
		this.visibleCountLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
		this.visibleCountLabel.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.RightCenter;
		this.visibleCountLabel.Location = new System.Drawing.Point(218, 36);
		this.visibleCountLabel.Name = StringLookup.Resolve("", 1);
		this.visibleCountLabel.Size = new System.Drawing.Size(59, 22);
		this.visibleCountLabel.TabIndex = 16;
		this.visibleCountLabel.Text = StringLookup.Resolve("", 1);
		this.totalCaptionLabel.AutoSize = true;
		this.totalCaptionLabel.Font = new System.Drawing.Font(StringLookup.Resolve("", 5), 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
		this.totalCaptionLabel.Location = new System.Drawing.Point(76, 39);
		this.totalCaptionLabel.Name = StringLookup.Resolve("", 5);
		this.totalCaptionLabel.Size = new System.Drawing.Size(45, 19);
		this.totalCaptionLabel.TabIndex = 15;
		this.totalCaptionLabel.Text = StringLookup.Resolve("", 0);
		this.disabledCaptionLabel.AutoSize = true;
		this.disabledCaptionLabel.Font = new System.Drawing.Font(StringLookup.Resolve("", 3), 10F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
		this.disabledCaptionLabel.Location = new System.Drawing.Point(76, 65);
		this.disabledCaptionLabel.Name = StringLookup.Resolve("", 4);
		this.disabledCaptionLabel.Size = new System.Drawing.Size(88, 19);
		this.disabledCaptionLabel.TabIndex = 14;
		this.disabledCaptionLabel.Text = StringLookup.Resolve("", 2);
		this.totalCountLabel.AllowHtmlString = true;
		this.totalCountLabel.Appearance.Font = new System.Drawing.Font(StringLookup.Resolve("", 4), 14F);
		this.totalCountLabel.Appearance.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter;
		this.totalCountLabel.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top;
		this.totalCountLabel.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap;
		this.totalCountLabel.AutoEllipsis = true;
		this.totalCountLabel.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
		this.totalCountLabel.ImageAlignToText = DevExpress.XtraEditors.ImageAlignToText.RightCenter;
		this.totalCountLabel.Location = new System.Drawing.Point(121, 36);
		this.totalCountLabel.Name = StringLookup.Resolve("", 6);
		this.totalCountLabel.Size = new System.Drawing.Size(39, 22);
		this.totalCountLabel.TabIndex = 13;
		this.totalCountLabel.Text = StringLookup.Resolve("", 8);
		this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
		this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
		this.Controls.Add(this.disabledCountLabel);
		this.Controls.Add(this.visibleCountLabel);
		this.Controls.Add(this.totalCountLabel);
		this.Controls.Add(this.visibleCaptionLabel);
		this.Controls.Add(this.totalCaptionLabel);
		this.Controls.Add(this.disabledCaptionLabel);
		this.Name = StringLookup.Resolve("", 7);
		this.Controls.SetChildIndex(this.disabledCaptionLabel, 0);
		this.Controls.SetChildIndex(this.totalCaptionLabel, 0);
		this.Controls.SetChildIndex(this.visibleCaptionLabel, 0);
		this.Controls.SetChildIndex(this.totalCountLabel, 0);
		this.Controls.SetChildIndex(this.visibleCountLabel, 0);
		this.Controls.SetChildIndex(this.disabledCountLabel, 0);
		this.ResumeLayout(false);
		this.PerformLayout();
	}
}
