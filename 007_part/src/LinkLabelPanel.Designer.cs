partial class LinkLabelPanel
{
    private System.ComponentModel.IContainer components = null;

    private System.Windows.Forms.Label _title;

    protected override void Dispose(bool disposing)
    {
        if (disposing && (components != null))
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    private void InitializeComponent()
    {
        this._title = new System.Windows.Forms.Label();
        this.SuspendLayout();
        // 
        // _title
        // 
        this._title.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
        this._title.AutoEllipsis = true;
        this._title.Font = new System.Drawing.Font(StringLookup.Resolve("", 5), 14F);
        this._title.Location = new System.Drawing.Point(74, 4);
        this._title.Name = StringLookup.Resolve("", 1);
        this._title.Size = new System.Drawing.Size(226, 26);
        this._title.TabIndex = 0;
        this._title.Text = StringLookup.Resolve("", 0);
        // 
        // LinkLabelPanel
        // 
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.Controls.Add(this._title);
        this.Name = StringLookup.Resolve("", 3);
        this.Size = new System.Drawing.Size(300, 101);
        this.Resize += new System.EventHandler(this.ItemButton_Resize);
        this.ResumeLayout(false);
    }
}
