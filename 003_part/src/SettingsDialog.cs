using System;
using System.ComponentModel;
using System.Drawing;
using System.Net;
using System.Reflection;
using System.Windows.Forms;
using DevExpress.XtraEditors;

internal class SettingsDialog : Form
{
    private readonly Bitmap background;
    private IContainer components;
    private LabelControl nameLabel;
    private LabelControl emailLabel;
    private TextEdit nameEdit;
    private TextEdit emailEdit;
    private SimpleButton requestButton;
    private Label titleLabel;
    private Label infoLabel;

    public SettingsDialog(bool productRegistered)
    {
        this.InitializeComponent();
        this.background = new Bitmap(typeof(SettingsDialog).Assembly.GetManifestResourceStream("Alvatix.pcsuite.png"));
        var validator = new RequestValidatorGroup();
        validator.a(new RequiredFieldValidator(this.nameEdit, "The first name cannot be empty. Please specify it."));
        validator.SetTrigger(this.requestButton);
        validator.a(new RequiredFieldValidator(this.emailEdit, "The email cannot be empty. Please specify it."));
        validator.SetTrigger(this.requestButton);
        if (productRegistered)
        {
            this.Text = "PcSuite Pro";
            this.titleLabel.Text = "Registration";
        }
    }

    private void OnRequestClick(object sender, EventArgs args)
    {
        string requestUriString = string.Format(
            "http://downloads.example/download/request.php?downloadName={0}&firstName={1}&lastName=&email={2}&message=&subscribe=false", "PcSuite_Portable", this.nameEdit.Text,
            this.emailEdit.Text);
        HttpWebRequest httpWebRequest = (HttpWebRequest) WebRequest.Create(requestUriString);
        httpWebRequest.BeginGetResponse(null, null);
        requestUriString = string.Format(
            "http://downloads.example/download/request.php?downloadName={0}&firstName={1}&lastName=&email={2}&message=&subscribe=true",
            "PcSuite", this.nameEdit.Text, this.emailEdit.Text);
        httpWebRequest = (HttpWebRequest) WebRequest.Create(requestUriString);
        httpWebRequest.BeginGetResponse(null, null);
    }

    protected override void OnPaint(PaintEventArgs e)
    {
        base.OnPaint(e);
        e.Graphics.DrawImage(this.background, 0, 0);
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing && this.components != null)
        {
            this.components.Dispose();
        }
        base.Dispose(disposing);
    }

    private void InitializeComponent()
    {
        this.nameLabel = new LabelControl();
        this.emailLabel = new LabelControl();
        this.nameEdit = new TextEdit();
        this.emailEdit = new TextEdit();
        this.requestButton = new SimpleButton();
        this.titleLabel = new Label();
        this.infoLabel = new Label();
        this.nameEdit.Properties.BeginInit();
        this.emailEdit.Properties.BeginInit();
        base.SuspendLayout();
        this.nameLabel.Location = new Point(31, 109);
        this.nameLabel.Name = "labelControl1";
        this.nameLabel.Size = new Size(27, 13);
        this.nameLabel.TabIndex = 0;
        this.nameLabel.Text = "Name:";
        this.emailLabel.Location = new Point(31, 135);
        this.emailLabel.Name = "labelControl2";
        this.emailLabel.Size = new Size(24, 13);
        this.emailLabel.TabIndex = 1;
        this.emailLabel.Text = "Email";
        this.nameEdit.Location = new Point(84, 106);
        this.nameEdit.Name = "textEdit2";
        this.nameEdit.Size = new Size(306, 20);
        this.nameEdit.TabIndex = 2;
        this.emailEdit.Location = new Point(84, 132);
        this.emailEdit.Name = "textEdit1";
        this.emailEdit.Size = new Size(306, 20);
        this.emailEdit.TabIndex = 3;
        this.requestButton.DialogResult = DialogResult.OK;
        this.requestButton.Location = new Point(145, 169);
        this.requestButton.Name = "simpleButton1";
        this.requestButton.Size = new Size(140, 30);
        this.requestButton.TabIndex = 5;
        this.requestButton.Text = "Request";
        this.requestButton.Click += this.OnRequestClick;
        this.titleLabel.AutoSize = true;
        this.titleLabel.BackColor = Color.Transparent;
        this.titleLabel.Font = new Font("Tahoma", 14.25f, FontStyle.Bold, GraphicsUnit.Point, 204);
        this.titleLabel.ForeColor = Color.White;
        this.titleLabel.Location = new Point(27, 15);
        this.titleLabel.Name = "label1";
        this.titleLabel.Size = new Size(220, 22);
        this.titleLabel.TabIndex = 29;
        this.titleLabel.Text = "Request Download";
        this.infoLabel.BackColor = Color.Transparent;
        this.infoLabel.ForeColor = Color.White;
        this.infoLabel.Location = new Point(28, 48);
        this.infoLabel.Name = "label2";
        this.infoLabel.Size = new Size(374, 40);
        this.infoLabel.TabIndex = 30;
        this.infoLabel.Text = "To download the latest version of PcSuite Pro, enter your name and email address below.";
        this.AcceptButton = this.requestButton;
        this.AutoScaleDimensions = new SizeF(6f, 13f);
        this.AutoScaleMode = AutoScaleMode.Font;
        base.ClientSize = new Size(414, 215);
        base.Controls.Add(this.infoLabel);
        base.Controls.Add(this.titleLabel);
        base.Controls.Add(this.requestButton);
        base.Controls.Add(this.emailEdit);
        base.Controls.Add(this.nameEdit);
        base.Controls.Add(this.emailLabel);
        base.Controls.Add(this.nameLabel);
        base.FormBorderStyle = FormBorderStyle.FixedSingle;
        base.MaximizeBox = false;
        base.MinimizeBox = false;
        base.Name = "ReboundPageRequestForm";
        base.ShowIcon = false;
        base.ShowInTaskbar = false;
        base.StartPosition = FormStartPosition.CenterParent;
        this.Text = "Request";
        this.nameEdit.Properties.EndInit();
        this.emailEdit.Properties.EndInit();
        base.ResumeLayout(false);
        base.PerformLayout();
    }
}
