public class InputDialog : DevExpress.XtraEditors.XtraForm {
    public InputDialog() {
        InitializeComponent();
        InitializeObjects();
    }

    private void InitializeObjects() {
        this.BtnCancel.Text = StringLookup.Resolve("", 8);
        this.BtnOk.Text=StringLookup.Resolve("", 7);
        this.Text=StringLookup.Resolve("", 8);
    }

    protected override void Dispose(bool disposing) {
        if (disposing && (components != null)) {
            components.Dispose();
        }
        base.Dispose(disposing);
    }

    private void InitializeComponent() {
        this.BtnCancel = new DevExpress.XtraEditors.SimpleButton();
        this.InputText = new DevExpress.XtraEditors.TextEdit();
        this.BtnOk = new DevExpress.XtraEditors.SimpleButton();
        ((System.ComponentModel.ISupportInitialize)(this.InputText.Properties)).BeginInit();
        this.SuspendLayout();
        // 
        // BtnCancel
        // 
        this.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
        this.BtnCancel.Location = new System.Drawing.Point(247, 61);
        this.BtnCancel.LookAndFeel.SkinName = "WXI";
        this.BtnCancel.LookAndFeel.UseDefaultLookAndFeel = false;
        this.BtnCancel.Name = "BtnCancel";
        this.BtnCancel.Size = new System.Drawing.Size(136, 28);
        this.BtnCancel.TabIndex = 5;
        this.BtnCancel.Text = "...";
        // 
        // InputText
        // 
        this.InputText.Location = new System.Drawing.Point(12, 17);
        this.InputText.Name = "TxtboxNewGroupName";
        this.InputText.Size = new System.Drawing.Size(458, 21);
        this.InputText.TabIndex = 3;
        // 
        // BtnOk
        // 
        this.BtnOk.DialogResult = System.Windows.Forms.DialogResult.OK;
        this.BtnOk.Location = new System.Drawing.Point(92, 61);
        this.BtnOk.LookAndFeel.SkinName = "WXI";
        this.BtnOk.LookAndFeel.UseDefaultLookAndFeel = false;
        this.BtnOk.Name = "BtnOk";
        this.BtnOk.Size = new System.Drawing.Size(136, 28);
        this.BtnOk.TabIndex = 6;
        this.BtnOk.Text="...";
        this.BtnOk.Click += new System.EventHandler(this.BtnOk_Click);
        // 
        // GroupForm
        // 
        this.AcceptButton = this.BtnOk;
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.CancelButton = this.BtnCancel;
        this.ClientSize = new System.Drawing.Size(482, 105);
        this.Controls.Add(this.BtnOk);
        this.Controls.Add(this.BtnCancel);
        this.Controls.Add(this.InputText);
        this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None;
        this.LookAndFeel.SkinName = "BTGC";
        this.LookAndFeel.UseDefaultLookAndFeel = false;
        this.MaximizeBox = false;
        this.MinimizeBox = false;
        this.Name = "GroupForm";
        this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
        this.Text = "...";
        ((System.ComponentModel.ISupportInitialize)(this.InputText.Properties)).EndInit();
        this.ResumeLayout(false);

    }

    /// <summary>
    /// Required designer variable.
    /// </summary>
    private System.ComponentModel.IContainer components = null;
    private DevExpress.XtraEditors.SimpleButton BtnCancel;
    public DevExpress.XtraEditors.TextEdit InputText;
    private DevExpress.XtraEditors.SimpleButton BtnOk;

    private void BtnOk_Click(object sender, System.EventArgs e) {
        this.Close();
    }
}
