partial class UsageMeterControl
{
    private System.ComponentModel.IContainer components = null;

    private DevExpress.XtraEditors.LabelControl _PrcFreeHdd;
    private DevExpress.XtraEditors.LabelControl _labelFreeCaption;
    private DevExpress.XtraEditors.LabelControl _labelUsedCaption;
    private DevExpress.XtraEditors.LabelControl _PrcUsedHdd;
    private DevExpress.XtraEditors.LabelControl _labelTotalCaption;
    private DevExpress.XtraEditors.LabelControl _LabelTotal;

    private void InitializeComponent()
    {
        this._PrcFreeHdd = new DevExpress.XtraEditors.LabelControl();
        this._labelFreeCaption = new DevExpress.XtraEditors.LabelControl();
        this._labelUsedCaption = new DevExpress.XtraEditors.LabelControl();
        this._PrcUsedHdd = new DevExpress.XtraEditors.LabelControl();
        this._labelTotalCaption = new DevExpress.XtraEditors.LabelControl();
        this._LabelTotal = new DevExpress.XtraEditors.LabelControl();
        this.SuspendLayout();
        // 
        // _PrcFreeHdd
        // 
        this._PrcFreeHdd.AllowHtmlString = true;
        this._PrcFreeHdd.Appearance.Font = new System.Drawing.Font(StringLookup.Resolve("", 6), 10F);
        this._PrcFreeHdd.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top;
        this._PrcFreeHdd.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
        this._PrcFreeHdd.Location = new System.Drawing.Point(127, 34);
        this._PrcFreeHdd.Name = StringLookup.Resolve("", 0);
        this._PrcFreeHdd.Size = new System.Drawing.Size(47, 27);
        this._PrcFreeHdd.TabIndex = 3;
        this._PrcFreeHdd.Text = StringLookup.Resolve("", 0);
        // 
        // _labelFreeCaption
        // 
        this._labelFreeCaption.AllowHtmlString = true;
        this._labelFreeCaption.Appearance.Font = new System.Drawing.Font(StringLookup.Resolve("", 2), 10F);
        this._labelFreeCaption.Location = new System.Drawing.Point(79, 39);
        this._labelFreeCaption.Name = StringLookup.Resolve("", 8);
        this._labelFreeCaption.Size = new System.Drawing.Size(42, 18);
        this._labelFreeCaption.TabIndex = 5;
        this._labelFreeCaption.Text = StringLookup.Resolve("", 8);
        // 
        // _labelUsedCaption
        // 
        this._labelUsedCaption.AllowHtmlString = true;
        this._labelUsedCaption.Appearance.Font = new System.Drawing.Font(StringLookup.Resolve("", 8), 10F);
        this._labelUsedCaption.Location = new System.Drawing.Point(180, 39);
        this._labelUsedCaption.Name = StringLookup.Resolve("", 0);
        this._labelUsedCaption.Size = new System.Drawing.Size(38, 18);
        this._labelUsedCaption.TabIndex = 7;
        this._labelUsedCaption.Text = StringLookup.Resolve("", 8);
        // 
        // _PrcUsedHdd
        // 
        this._PrcUsedHdd.AllowHtmlString = true;
        this._PrcUsedHdd.Appearance.Font = new System.Drawing.Font(StringLookup.Resolve("", 3), 10F);
        this._PrcUsedHdd.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top;
        this._PrcUsedHdd.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
        this._PrcUsedHdd.Location = new System.Drawing.Point(224, 34);
        this._PrcUsedHdd.Name = StringLookup.Resolve("", 0);
        this._PrcUsedHdd.Size = new System.Drawing.Size(50, 27);
        this._PrcUsedHdd.TabIndex = 6;
        this._PrcUsedHdd.Text = StringLookup.Resolve("", 4);
        // 
        // _labelTotalCaption
        // 
        this._labelTotalCaption.AllowHtmlString = true;
        this._labelTotalCaption.Appearance.Font = new System.Drawing.Font(StringLookup.Resolve("", 8), 10F);
        this._labelTotalCaption.Location = new System.Drawing.Point(79, 65);
        this._labelTotalCaption.Name = StringLookup.Resolve("", 7);
        this._labelTotalCaption.Size = new System.Drawing.Size(92, 18);
        this._labelTotalCaption.TabIndex = 9;
        this._labelTotalCaption.Text = StringLookup.Resolve("", 5);
        // 
        // _LabelTotal
        // 
        this._LabelTotal.AllowHtmlString = true;
        this._LabelTotal.Appearance.Font = new System.Drawing.Font(StringLookup.Resolve("", 2), 10F);
        this._LabelTotal.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top;
        this._LabelTotal.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None;
        this._LabelTotal.Location = new System.Drawing.Point(176, 60);
        this._LabelTotal.Name = StringLookup.Resolve("", 2);
        this._LabelTotal.Size = new System.Drawing.Size(59, 27);
        this._LabelTotal.TabIndex = 8;
        this._LabelTotal.Text = StringLookup.Resolve("", 5);
        // 
        // UsageMeterControl
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.Controls.Add(this._labelTotalCaption);
        this.Controls.Add(this._LabelTotal);
        this.Controls.Add(this._labelUsedCaption);
        this.Controls.Add(this._PrcUsedHdd);
        this.Controls.Add(this._labelFreeCaption);
        this.Controls.Add(this._PrcFreeHdd);
        this.Name = StringLookup.Resolve("", 6);
        this.Size = new System.Drawing.Size(285, 102);
        this.Controls.SetChildIndex(this._PrcFreeHdd, 0);
        this.Controls.SetChildIndex(this._labelFreeCaption, 0);
        this.Controls.SetChildIndex(this._PrcUsedHdd, 0);
        this.Controls.SetChildIndex(this._labelUsedCaption, 0);
        this.Controls.SetChildIndex(this._LabelTotal, 0);
        this.Controls.SetChildIndex(this._labelTotalCaption, 0);
        this.ResumeLayout(false);
        this.PerformLayout();
    }
}
