/*
 * Shows a fixed-size dialog announcing a new version, with a caller-supplied message, an optional
 * embedded background image, a progress bar and two buttons. The constructor builds the controls,
 * then overwrites their texts and loads the image. Download closes the dialog and opens the
 * release address, while Later only closes it.
 */
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Globalization;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using Enhanso.Properties;

internal sealed class SplashForm : BaseForm
{
    private IContainer components;
    private PictureBox pictureBox;
    private LabelControl captionLabel;
    private SimpleButton closeButton;
    private SimpleButton browseButton;
    private Label messageLabel;
    private ProgressBarControl progressBar;

    public SplashForm(string message)
    {
        this.InitializeComponent();
        this.Text = Resources.UpdateForm_UpdateForm_New_version_available_;
        this.messageLabel.Text = message;
        // GetManifestResourceStream returns null when no resource has that name, in which case the
        // panel keeps no background image.
        Stream manifestResourceStream = typeof(SplashForm).Assembly.GetManifestResourceStream(Resources.UpdateForm_UpdateForm_VCU_New_version_since_jpg);
        if (manifestResourceStream != null)
        {
            base.ContentPanel.BackgroundImage = new Bitmap(manifestResourceStream);
        }
        base.ContentPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
        this.progressBar.Properties.Maximum = 15;
        // Position and title both come from Diagnostics2.a(), shown on a 0–15 scale.
        this.progressBar.Position = Diagnostics2.a();
        this.progressBar.Text = Diagnostics2.a().ToString(CultureInfo.InvariantCulture);
        // Must follow InitializeComponent, which leaves different placeholder texts on both
        // buttons.
        this.LocalizeButtons();
    }

    private void LocalizeButtons()
    {
        this.browseButton.Text = Resources.UpdateForm_UpdateForm_Download;
        this.closeButton.Text = Resources.UpdateForm_UpdateForm_Later;
    }

    private void OnBrowseClick(object sender, System.EventArgs e)
    {
        // The dialog closes before the launch, so a failed Process.Start is only passed to
        // ErrorLogger.
        base.Close();
        try
        {
            Process.Start(Resources.product_release_url);
        }
        catch (System.Exception x)
        {
            ErrorLogger.ReportException(x);
        }
    }

    private void OnCloseClick(object sender, System.EventArgs e)
    {
        base.Close();
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing && this.components != null)
        {
            this.components.Dispose();
        }
        base.Dispose(disposing);
    }

    /// <summary>
    /// The SetChildIndex calls near the end bring ContentPanel to the front, then captionLabel,
    /// with pictureBox behind both.
    /// </summary>
    private void InitializeComponent()
    {
        this.pictureBox = new PictureBox();
        this.captionLabel = new LabelControl();
        this.browseButton = new SimpleButton();
        this.closeButton = new SimpleButton();
        this.messageLabel = new Label();
        this.progressBar = new ProgressBarControl();
        base.ContentPanel.SuspendLayout();
        ((ISupportInitialize)this.pictureBox).BeginInit();
        ((ISupportInitialize)this.progressBar.Properties).BeginInit();
        base.SuspendLayout();
        base.ContentPanel.BackColor = Color.White;
        base.ContentPanel.Controls.Add(this.progressBar);
        base.ContentPanel.Controls.Add(this.messageLabel);
        base.ContentPanel.Controls.Add(this.closeButton);
        base.ContentPanel.Controls.Add(this.browseButton);
        base.ContentPanel.Size = new Size(418, 189);
        this.pictureBox.Dock = DockStyle.Fill;
        this.pictureBox.Location = new Point(0, 0);
        this.pictureBox.Name = Resources.UpdateForm_InitializeComponent_ProgressForm;
        this.pictureBox.Size = new Size(418, 189);
        this.pictureBox.TabIndex = 0;
        this.pictureBox.TabStop = false;
        this.captionLabel.Appearance.BackColor = Color.Transparent;
        this.captionLabel.AutoSizeMode = LabelAutoSizeMode.Horizontal;
        this.captionLabel.BorderStyle = BorderStyles.NoBorder;
        this.captionLabel.LineColor = Color.Transparent;
        this.captionLabel.LineOrientation = LabelLineOrientation.Horizontal;
        this.captionLabel.Location = new Point(12, 45);
        this.captionLabel.LookAndFeel.SkinName = Resources.UpdateForm_InitializeComponent_Lilian;
        this.captionLabel.LookAndFeel.UseDefaultLookAndFeel = false;
        this.captionLabel.Name = Resources.UpdateForm_InitializeComponent_Lilian;
        this.captionLabel.Size = new Size(228, 39);
        this.captionLabel.TabIndex = 1;
        this.captionLabel.Text = Resources.UpdateForm_UpdateForm_New_version_available_;
        this.browseButton.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
        this.browseButton.DialogResult = DialogResult.Cancel;
        this.browseButton.Location = new Point(265, 147);
        this.browseButton.LookAndFeel.SkinName = Resources.UpdateForm_InitializeComponent_Money_Twins;
        this.browseButton.LookAndFeel.UseDefaultLookAndFeel = false;
        this.browseButton.Name = Resources.UpdateForm_InitializeComponent_Button4;
        this.browseButton.Size = new Size(141, 30);
        this.browseButton.TabIndex = 1;
        this.browseButton.Text = Resources.UpdateForm_InitializeComponent_Lilian;
        this.browseButton.Click += this.OnBrowseClick;
        this.closeButton.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
        this.closeButton.DialogResult = DialogResult.Cancel;
        this.closeButton.Location = new Point(118, 147);
        this.closeButton.LookAndFeel.SkinName = Resources.UpdateForm_InitializeComponent_Office_2013;
        this.closeButton.LookAndFeel.UseDefaultLookAndFeel = false;
        this.closeButton.Name = Resources.UpdateForm_UpdateForm_Later;
        this.closeButton.Size = new Size(141, 30);
        this.closeButton.TabIndex = 2;
        this.closeButton.Text = Resources.UpdateForm_InitializeComponent_Download;
        this.closeButton.Click += this.OnCloseClick;
        this.messageLabel.Anchor = (AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right);
        this.messageLabel.BackColor = Color.Transparent;
        this.messageLabel.Font = new Font(Resources.UpdateForm_InitializeComponent_Money_Twins, 11.25f, FontStyle.Regular, GraphicsUnit.Point, 204);
        this.messageLabel.ForeColor = Color.White;
        this.messageLabel.Location = new Point(3, 9);
        this.messageLabel.Name = Resources.UpdateForm_UpdateForm_Later;
        this.messageLabel.Size = new Size(412, 65);
        this.messageLabel.TabIndex = 3;
        this.messageLabel.Text = Resources.UpdateForm_UpdateForm_Later;
        this.messageLabel.TextAlign = ContentAlignment.MiddleCenter;
        this.progressBar.Anchor = (AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right);
        this.progressBar.Location = new Point(12, 113);
        this.progressBar.Name = Resources.UpdateForm_UpdateForm_Later;
        this.progressBar.Properties.DisplayFormat.FormatString = Resources.UpdateForm_InitializeComponent_P0___;
        this.progressBar.Properties.DisplayFormat.FormatType = global::DevExpress.Utils.FormatType.Numeric;
        this.progressBar.Properties.PercentView = false;
        this.progressBar.Properties.ShowTitle = true;
        this.progressBar.Properties.Step = 1;
        this.progressBar.Size = new Size(394, 22);
        this.progressBar.TabIndex = 5;
        base.AutoScaleDimensions = new SizeF(6f, 13f);
        base.AutoScaleMode = AutoScaleMode.Font;
        base.ClientSize = new Size(418, 189);
        base.ControlBox = false;
        base.Controls.Add(this.captionLabel);
        base.Controls.Add(this.pictureBox);
        base.FormBorderStyle = FormBorderStyle.FixedDialog;
        base.MaximizeBox = false;
        base.MinimizeBox = false;
        base.Name = Resources.UpdateForm_UpdateForm_Later;
        base.StartPosition = FormStartPosition.CenterParent;
        this.Text = Resources.UpdateForm_UpdateForm_Later;
        base.Controls.SetChildIndex(this.pictureBox, 0);
        base.Controls.SetChildIndex(this.captionLabel, 0);
        base.Controls.SetChildIndex(base.ContentPanel, 0);
        base.ContentPanel.ResumeLayout(false);
        ((ISupportInitialize)this.pictureBox).EndInit();
        ((ISupportInitialize)this.progressBar.Properties).EndInit();
        base.ResumeLayout(false);
    }
}
