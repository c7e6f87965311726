public class ConfigurationPanel : BaseUserControl {
    public ConfigurationPanel()
        : base() {
        InitializeComponent();
        InitializeObjects();
    }

    private void InitializeObjects() {
        Appearance = StringLookup.Resolve("", 5);
        foreach (var box in new[] { GrbApperance, GrbBrowser })
            box.Controls.Add(new SkinPreviewPanel(new ProductInfo(box.Text, "", "")) { Location = new System.Drawing.Point(6, 19), Width = box.Width - 12 });
    }

    protected override void Dispose(bool disposing) {
        if (disposing && (components != null)) {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    private void InitializeComponent() {
        GrbApperance = new System.Windows.Forms.GroupBox();
        GrbBrowser = new System.Windows.Forms.GroupBox();
        SuspendLayout();
        // 
        // panelTitle
        // 
        this.panelTitle.Location = new System.Drawing.Point(0, 0);
        this.panelTitle.Size = new System.Drawing.Size(526, 18);
        // 
        // GrbApperance
        // 
        this.GrbApperance.Location = new System.Drawing.Point(3, 47);
        this.GrbApperance.Name = "GrbApperance";
        this.GrbApperance.Size = new System.Drawing.Size(518, 169);
        this.GrbApperance.TabIndex = 6;
        this.GrbApperance.TabStop = false;
        this.GrbApperance.Text = "Pocket Defrag";
        // 
        // GrbBrowser
        // 
        this.GrbBrowser.Location = new System.Drawing.Point(3, 225);
        this.GrbBrowser.Name = "GrbBrowser";
        this.GrbBrowser.Size = new System.Drawing.Size(518, 169);
        this.GrbBrowser.TabIndex = 7;
        this.GrbBrowser.TabStop = false;
        this.GrbBrowser.Text = "Internet Explorer";


        AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.Appearance = StringLookup.Resolve("", 8);
        Controls.Add(GrbApperance);
        Controls.Add(GrbBrowser);
        Name = "ControlPanel";
        Size = new System.Drawing.Size(524, 397);
        this.Controls.SetChildIndex(GrbBrowser, 0);
        this.Controls.SetChildIndex(GrbApperance, 0);
        this.Controls.SetChildIndex(this.panelTitle, 0);
        ResumeLayout(false);
    }

    private System.ComponentModel.IContainer components = null;
    internal System.Windows.Forms.GroupBox GrbApperance;
    internal System.Windows.Forms.GroupBox GrbBrowser;
}
