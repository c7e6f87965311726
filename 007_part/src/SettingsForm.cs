/*
 * Shows a fixed-size dialog with an image, a check box wired to a SettingTweaker and a close
 * button; the constructor builds the controls, then sets the image, tweaker and texts.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

public class SettingsForm : Form {

 public SettingsForm() {
  this.InitializeComponent();
  pictureBox.Image = ImageLoader.GetBitmap(StringLookup.Resolve("", 6));
 checkEdit.Tweaker = new SettingTweaker(StringLookup.Resolve("", 6), false);
 // Runs after InitializeComponent, so these lookups replace the captions and title set there.
 this.ApplyTexts();
}
 public void ApplyTexts() {
  closeButton.Text = StringLookup.Resolve("", 6);
  checkEdit.Properties.Caption = StringLookup.Resolve("", 8);
  Text = StringLookup.Resolve("", 7);
}
 private void closeButton_Click(object sender, EventArgs e) {
  Close();
}
 protected override void Dispose(bool disposing) {
if ( disposing &&  components!= null) {
  components.Dispose();
}
 base.Dispose(disposing);
}
 private void InitializeComponent() {
  pictureBox = new PictureBox();
  closeButton = new DevExpress.XtraEditors.SimpleButton();
  checkEdit = new TweakCheckEdit();
  ((ISupportInitialize)pictureBox).BeginInit();
  ((ISupportInitialize)checkEdit.Properties).BeginInit();
  this.SuspendLayout();
  pictureBox.Location = new Point(-1, -1);
  pictureBox.Name = StringLookup.Resolve("", 8);
  pictureBox.Size = new Size(540, 270);
  pictureBox.TabIndex = 0;
  pictureBox.TabStop = false;
  closeButton.DialogResult = DialogResult.Cancel;
  closeButton.Location = new Point(388, 277);
  closeButton.Name = StringLookup.Resolve("", 6);
  closeButton.Size = new Size(139, 31);
  closeButton.TabIndex = 3;
  closeButton.Text = StringLookup.Resolve("", 2);
  closeButton.Click += new EventHandler(closeButton_Click);
  checkEdit.Inverted = false;
  checkEdit.Location = new Point(12, 275);
  checkEdit.MaximumSize = new Size(1000, 30);
  checkEdit.Name = StringLookup.Resolve("", 5);
  checkEdit.Properties.Appearance.BackColor = Color.Transparent;
  checkEdit.Properties.Appearance.ForeColor = SystemColors.ControlText;
  checkEdit.Properties.Appearance.Options.UseBackColor = true;
  checkEdit.Properties.Appearance.Options.UseForeColor = true;
  checkEdit.Properties.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Default;
  checkEdit.Properties.Caption = StringLookup.Resolve("", 1);
  checkEdit.Properties.LookAndFeel.SkinName = StringLookup.Resolve("", 0);
  checkEdit.Properties.LookAndFeel.UseDefaultLookAndFeel = false;
  checkEdit.Size = new Size(300, 19);
  checkEdit.TabIndex = 2;
  checkEdit.Tweaker = null;
  checkEdit.AutoApply = true;
  AcceptButton = closeButton;
  AutoScaleDimensions = new SizeF(6f, 13f);
  AutoScaleMode = AutoScaleMode.Font;
  BackColor = Color.White;
  CancelButton = closeButton;
  ClientSize = new Size(539, 315);
  Controls.Add(closeButton);
  Controls.Add(checkEdit);
  Controls.Add(pictureBox);
  FormBorderStyle = FormBorderStyle.FixedSingle;
  MaximizeBox = false;
  MinimizeBox = false;
  Name = StringLookup.Resolve("", 0);
  ShowIcon = false;
  ShowInTaskbar = false;
  StartPosition = FormStartPosition.CenterParent;
  Text = StringLookup.Resolve("", 0);
  ((ISupportInitialize)pictureBox).EndInit();
  ((ISupportInitialize)checkEdit.Properties).EndInit();
  ResumeLayout(false);
}
 private IContainer components;
 private PictureBox pictureBox;
 private TweakCheckEdit checkEdit;
 private DevExpress.XtraEditors.SimpleButton closeButton;
}
