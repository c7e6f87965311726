/*
 * A WinForms row that shows one product's name, version and description and hosts a TweakCheckEdit
 * bound to a SettingTweaker named after that product. The constructor runs InitializeComponent
 * first, which creates the controls and sets their skins, then overrides those skins.
 */
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.XtraEditors;
public class SkinPreviewPanel : UserControl
    {
        public readonly ProductInfo Details;

        public SkinPreviewPanel(ProductInfo details)
        {
            this.Details = details;
            this.InitializeComponent();
            // These three skin assignments replace the ones set in InitializeComponent, so they
            // must stay after that call.
            this.FirstButton.LookAndFeel.SkinName = "Sharp Plus";
            this.Tweaker.Properties.LookAndFeel.SkinName = "Sharp Plus";
            this.SecondButton.LookAndFeel.SkinName = "Sharp Plus";
            this.lblText.Text = string.Format("{0} ({1}) - {2}", details.GetName(), details.GetVersion(), details.GetDescription());
            // InitializeComponent leaves the Tweaker property null; this gives it a SettingTweaker
            // keyed by the product name.
            this.Tweaker.Tweaker = new SettingTweaker(string.Format("{0}", details.GetName()));
            this.Tweaker.Text = details.GetName();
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
            this.lblText = new Label();
            this.DescriptionLabel = new Label();
            this.FirstButton = new SimpleButton();
            this.SecondButton = new SimpleButton();
            this.Tweaker = new TweakCheckEdit();
            this.FooterLabel = new Label();
            this.Tweaker.Properties.BeginInit();
            this.SuspendLayout();
            this.lblText.AutoSize = true;
            this.lblText.ForeColor = Color.Navy;
            this.lblText.Location = new Point(8, 25);
            this.lblText.Name = "lblText";
            this.lblText.Size = new Size(328, 13);
            this.lblText.TabIndex = 1;
            this.lblText.Text = "qwerqwerqwerqwerqwer";
            this.DescriptionLabel.AutoEllipsis = true;
            this.DescriptionLabel.ForeColor = SystemColors.ControlDarkDark;
            this.DescriptionLabel.Location = new Point(0, 45);
            this.DescriptionLabel.Name = "btnDescription";
            this.DescriptionLabel.Size = new Size(145, 13);
            this.DescriptionLabel.TabIndex = 5;
            this.DescriptionLabel.Text = "qwer";
            this.DescriptionLabel.TextAlign = ContentAlignment.MiddleLeft;
            this.FirstButton.Appearance.ForeColor = Color.Navy;
            this.FirstButton.Appearance.Options.UseForeColor = true;
            this.FirstButton.Enabled = false;
            this.FirstButton.Location = new Point(558, 23);
            this.FirstButton.LookAndFeel.SkinName = "Money Twins";
            this.FirstButton.LookAndFeel.UseDefaultLookAndFeel = false;
            this.FirstButton.Name = "simpleButton1";
            this.FirstButton.Size = new Size(75, 19);
            this.FirstButton.TabIndex = 9;
            this.FirstButton.Text = "Default";
            this.SecondButton.Appearance.ForeColor = Color.Navy;
            this.SecondButton.Appearance.Options.UseForeColor = true;
            this.SecondButton.Enabled = false;
            this.SecondButton.Location = new Point(439, 23);
            this.SecondButton.LookAndFeel.SkinName = "The Asphalt World";
            this.SecondButton.LookAndFeel.UseDefaultLookAndFeel = false;
            this.SecondButton.Name = "simpleButton2";
            this.SecondButton.Size = new Size(99, 19);
            this.SecondButton.TabIndex = 10;
            this.SecondButton.Text = "Recommended";
            this.Tweaker.Inverted = false;
            this.Tweaker.Location = new Point(0, 0);
            this.Tweaker.Name = "chkStatus";
            this.Tweaker.Properties.Appearance.BackColor = Color.Transparent;
            this.Tweaker.Properties.Appearance.ForeColor = Color.Navy;
            this.Tweaker.Properties.Appearance.Options.UseBackColor = true;
            this.Tweaker.Properties.Appearance.Options.UseForeColor = true;
            this.Tweaker.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default;
            this.Tweaker.Properties.Caption = "qwerqwerqwerqwerqwer";
            this.Tweaker.Properties.LookAndFeel.SkinName = "Sharp";
            this.Tweaker.Properties.LookAndFeel.UseDefaultLookAndFeel = false;
            this.Tweaker.Size = new Size(48, 18);
            this.Tweaker.TabIndex = 7;
            this.Tweaker.Tweaker = null;
            this.Tweaker.AutoApply = true;
            this.FooterLabel.AutoEllipsis = true;
            this.FooterLabel.ForeColor = SystemColors.ControlDarkDark;
            this.FooterLabel.Location = new Point(-3, 90);
            this.FooterLabel.Name = "lblDesc";
            this.FooterLabel.Size = new Size(145, 13);
            this.FooterLabel.TabIndex = 12;
            this.FooterLabel.TextAlign = ContentAlignment.MiddleCenter;
            this.AutoScaleDimensions = new SizeF(6f, 13f);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.Controls.Add(this.FooterLabel);
            this.Controls.Add(this.SecondButton);
            this.Controls.Add(this.FirstButton);
            this.Controls.Add(this.Tweaker);
            this.Controls.Add(this.DescriptionLabel);
            this.Controls.Add(this.lblText);
            this.Name = "TreeItemUserControl";
            this.RightToLeft = RightToLeft.No;
            this.Size = new Size(661, 113);
            this.Tweaker.Properties.EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
        
        private IContainer components;
        private Label lblText;
        public TweakCheckEdit Tweaker;
        public System.Windows.Forms.Label DescriptionLabel;
        public DevExpress.XtraEditors.SimpleButton FirstButton;
        public DevExpress.XtraEditors.SimpleButton SecondButton;
        public System.Windows.Forms.Label FooterLabel;
    }
