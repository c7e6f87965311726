/*
 * A settings window that mirrors the display flags and pass count held by DirectoryScanner. The
 * constructor reads the stored flags once, checks each box whose bit is set, keeps that bit in the
 * box's Tag and then hooks a shared handler. Every later click flips that one bit in the stored
 * flags right away, and spin edit changes write the pass count the same way, so the OK button only
 * has to close the window.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using DevExpress.XtraEditors.Controls;
using DevExpress.XtraEditors.Mask;

public class OptionsDialog : BaseForm
{
	private IContainer components;
	private SimpleButton simpleButton0;
	private GroupControl groupControl0;
	private CheckEdit checkBox0;
	private CheckEdit checkBox13;
	private CheckEdit checkBox2;
	private CheckEdit checkBox1;
	private CheckEdit checkBox3;
	private CheckEdit checkBox5;
	private CheckEdit checkBox4;
	private CheckEdit checkBox6;
	private LabelControl labelControl0;
	private SpinEdit spinEdit0;
	private CheckEdit checkBox9;
	private CheckEdit checkBox7;
	private CheckEdit checkBox8;
	private CheckEdit checkBox10;
	private CheckEdit checkBox11;
	private CheckEdit checkBox12;
	private LabelControl labelControl1;

	public OptionsDialog()
	{
		InitializeComponent();
		// Each box is checked before its handler is attached, so loading the current state does
		// not toggle any stored bit.
		DisplayFlags settings = DirectoryScanner.GetFlags();
		checkBox0.Checked = FlagHelper.HasFlag<DisplayFlags>(settings, (DisplayFlags)8192);
		// The handler reads this Tag back as the single bit that the box controls.
		checkBox0.Tag = (DisplayFlags)8192;
		checkBox0.CheckedChanged += checkBox0_CheckedChanged;
		checkBox2.Checked = FlagHelper.HasFlag<DisplayFlags>(settings, (DisplayFlags)1);
		checkBox2.Tag = (DisplayFlags)1;
		checkBox2.CheckedChanged += checkBox0_CheckedChanged;
		checkBox13.Checked = FlagHelper.HasFlag<DisplayFlags>(settings, (DisplayFlags)2);
		checkBox13.Tag = (DisplayFlags)2;
		checkBox13.CheckedChanged += checkBox0_CheckedChanged;
		checkBox1.Checked = FlagHelper.HasFlag<DisplayFlags>(settings, (DisplayFlags)4);
		checkBox1.Tag = (DisplayFlags)4;
		checkBox1.CheckedChanged += checkBox0_CheckedChanged;
		checkBox3.Checked = FlagHelper.HasFlag<DisplayFlags>(settings, (DisplayFlags)8);
		checkBox3.Tag = (DisplayFlags)8;
		checkBox3.CheckedChanged += checkBox0_CheckedChanged;
		checkBox5.Checked = FlagHelper.HasFlag<DisplayFlags>(settings, (DisplayFlags)16);
		checkBox5.Tag = (DisplayFlags)16;
		checkBox5.CheckedChanged += checkBox0_CheckedChanged;
		checkBox4.Checked = FlagHelper.HasFlag<DisplayFlags>(settings, (DisplayFlags)32);
		checkBox4.Tag = (DisplayFlags)32;
		checkBox4.CheckedChanged += checkBox0_CheckedChanged;
		checkBox6.Checked = FlagHelper.HasFlag<DisplayFlags>(settings, (DisplayFlags)64);
		checkBox6.Tag = (DisplayFlags)64;
		checkBox6.CheckedChanged += checkBox0_CheckedChanged;
		this.checkBox9.Checked = FlagHelper.HasFlag<DisplayFlags>(settings, (DisplayFlags)256);
		this.checkBox9.Tag = (DisplayFlags)256;
		this.checkBox9.CheckedChanged += checkBox0_CheckedChanged;
		this.checkBox7.Checked = FlagHelper.HasFlag<DisplayFlags>(settings, (DisplayFlags)128);
		this.checkBox7.Tag = (DisplayFlags)128;
		this.checkBox7.CheckedChanged += checkBox0_CheckedChanged;
		this.checkBox8.Checked = FlagHelper.HasFlag<DisplayFlags>(settings, (DisplayFlags)512);
		this.checkBox8.Tag = (DisplayFlags)512;
		this.checkBox8.CheckedChanged += checkBox0_CheckedChanged;
		this.checkBox10.Checked = FlagHelper.HasFlag<DisplayFlags>(settings, (DisplayFlags)1024);
		this.checkBox10.Tag = (DisplayFlags)1024;
		this.checkBox10.CheckedChanged += checkBox0_CheckedChanged;
		checkBox11.Checked = FlagHelper.HasFlag<DisplayFlags>(settings, (DisplayFlags)2048);
		checkBox11.Tag = (DisplayFlags)2048;
		checkBox11.CheckedChanged += checkBox0_CheckedChanged;
		checkBox12.Checked = FlagHelper.HasFlag<DisplayFlags>(settings, (DisplayFlags)4096);
		checkBox12.Tag = (DisplayFlags)4096;
		checkBox12.CheckedChanged += checkBox0_CheckedChanged;
		// EditValueChanged is already wired by InitializeComponent, so this assignment can write
		// the count straight back through SetPassCount when it differs from the designer default
		// of 3.
		this.spinEdit0.Value = DirectoryScanner.GetPassCount();
		this.groupControl0.LookAndFeel.UseDefaultLookAndFeel = false;
		this.groupControl0.LookAndFeel.SkinName = "McSkin";
	}

	private void simpleButton0_Click(object sender, EventArgs e)
	{
		Close();
	}

	/// <summary>
	/// Toggles the sender's bit against the stored flags rather than reading the box's Checked
	/// state. With stored flags 5 and Tag 4, the bit is set and 5 &amp; ~4 gives 1. With Tag 2 the
	/// bit is clear and 5 | 2 gives 7. Senders that are not a CheckEdit are ignored.
	/// </summary>
	private static void checkBox0_CheckedChanged(object sender, EventArgs e)
	{
		if (!(sender is CheckEdit checkEdit))
		{
			return;
		}
		DisplayFlags windowSettings;
		if (!FlagHelper.HasFlag<DisplayFlags>(DirectoryScanner.GetFlags(), (DisplayFlags)checkEdit.Tag))
		{
			windowSettings = DirectoryScanner.GetFlags() | (DisplayFlags)checkEdit.Tag;
		}
		else
		{
			windowSettings = (DisplayFlags)((int)DirectoryScanner.GetFlags() & ~(int)(DisplayFlags)checkEdit.Tag);
		}
		DirectoryScanner.SetFlags(windowSettings);
	}

	private void spinEdit0_EditValueChanged(object sender, EventArgs e)
	{
		// The "n0" mask keeps the spin value whole, so this conversion has no fraction to round.
		DirectoryScanner.SetPassCount(Convert.ToInt32(this.spinEdit0.Value));
	}

	protected override void Dispose(bool disposing)
	{
		if (disposing && components != null)
		{
			components.Dispose();
		}
		base.Dispose(disposing);
	}

	/// <summary>
	/// Builds and places the controls and wires only the OK click and the spin edit change. The
	/// check box handlers are attached afterwards, in the constructor, once each box holds its
	/// loaded state.
	/// </summary>
	private void InitializeComponent()
	{
		this.simpleButton0 = new SimpleButton();
		this.groupControl0 = new GroupControl();
		this.checkBox12 = new CheckEdit();
		this.checkBox11 = new CheckEdit();
		this.checkBox10 = new CheckEdit();
		this.checkBox8 = new CheckEdit();
		this.checkBox9 = new CheckEdit();
		this.checkBox7 = new CheckEdit();
		this.labelControl0 = new LabelControl();
		this.spinEdit0 = new SpinEdit();
		this.checkBox6 = new CheckEdit();
		this.checkBox4 = new CheckEdit();
		this.checkBox5 = new CheckEdit();
		this.checkBox3 = new CheckEdit();
		this.checkBox0 = new CheckEdit();
		this.checkBox2 = new CheckEdit();
		this.checkBox1 = new CheckEdit();
		this.checkBox13 = new CheckEdit();
		this.labelControl1 = new LabelControl();
		this.ContentPanel.SuspendLayout();
		((ISupportInitialize)this.groupControl0).BeginInit();
		this.groupControl0.SuspendLayout();
		((ISupportInitialize)this.checkBox12.Properties).BeginInit();
		((ISupportInitialize)this.checkBox11.Properties).BeginInit();
		((ISupportInitialize)this.checkBox10.Properties).BeginInit();
		((ISupportInitialize)this.checkBox8.Properties).BeginInit();
		((ISupportInitialize)this.checkBox9.Properties).BeginInit();
		((ISupportInitialize)this.checkBox7.Properties).BeginInit();
		((ISupportInitialize)this.spinEdit0.Properties).BeginInit();
		((ISupportInitialize)this.checkBox6.Properties).BeginInit();
		((ISupportInitialize)this.checkBox4.Properties).BeginInit();
		((ISupportInitialize)this.checkBox5.Properties).BeginInit();
		((ISupportInitialize)this.checkBox3.Properties).BeginInit();
		((ISupportInitialize)this.checkBox0.Properties).BeginInit();
		((ISupportInitialize)this.checkBox2.Properties).BeginInit();
		((ISupportInitialize)this.checkBox1.Properties).BeginInit();
		((ISupportInitialize)this.checkBox13.Properties).BeginInit();
		this.SuspendLayout();
		this.ContentPanel.Controls.Add(this.groupControl0);
		this.ContentPanel.Controls.Add(this.simpleButton0);
		this.ContentPanel.Size = new System.Drawing.Size(442, 305);
		this.simpleButton0.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
		this.simpleButton0.Location = new System.Drawing.Point(277, 266);
		this.simpleButton0.LookAndFeel.UseDefaultLookAndFeel = false;
		this.simpleButton0.LookAndFeel.SkinName = "McSkin";
		this.simpleButton0.Name = "simpleButton0";
		this.simpleButton0.Size = new System.Drawing.Size(153, 30);
		this.simpleButton0.TabIndex = 7;
		this.simpleButton0.Text = "OK";
		this.simpleButton0.Click += new EventHandler(simpleButton0_Click);
		this.groupControl0.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
		this.groupControl0.Controls.Add(this.labelControl1);
		this.groupControl0.Controls.Add(this.checkBox12);
		this.groupControl0.Controls.Add(this.checkBox11);
		this.groupControl0.Controls.Add(this.checkBox10);
		this.groupControl0.Controls.Add(this.checkBox8);
		this.groupControl0.Controls.Add(this.checkBox9);
		this.groupControl0.Controls.Add(this.checkBox7);
		this.groupControl0.Controls.Add(this.labelControl0);
		this.groupControl0.Controls.Add(this.spinEdit0);
		this.groupControl0.Controls.Add(this.checkBox6);
		this.groupControl0.Controls.Add(this.checkBox4);
		this.groupControl0.Controls.Add(this.checkBox5);
		this.groupControl0.Controls.Add(this.checkBox3);
		this.groupControl0.Controls.Add(this.checkBox0);
		this.groupControl0.Controls.Add(this.checkBox2);
		this.groupControl0.Controls.Add(this.checkBox1);
		this.groupControl0.Controls.Add(this.checkBox13);
		this.groupControl0.Location = new System.Drawing.Point(12, 12);
		this.groupControl0.Name = "groupControl0";
		this.groupControl0.Size = new System.Drawing.Size(418, 246);
		this.groupControl0.TabIndex = 8;
		this.groupControl0.Text = "Secure Deletion";
		this.checkBox12.AutoSizeInLayoutControl = true;
		this.checkBox12.Location = new System.Drawing.Point(208, 106);
		this.checkBox12.MaximumSize = new System.Drawing.Size(1000, 30);
		this.checkBox12.Name = "checkBox12";
		this.checkBox12.Properties.BorderStyle = BorderStyles.Default;
		this.checkBox12.Properties.Caption = "Clusters";
		this.checkBox12.Properties.LookAndFeel.SkinName = "Metropolis";
		this.checkBox12.Properties.LookAndFeel.UseDefaultLookAndFeel = false;
		this.checkBox12.Size = new System.Drawing.Size(195, 19);
		this.checkBox12.TabIndex = 18;
		this.checkBox11.AutoSizeInLayoutControl = true;
		this.checkBox11.Location = new System.Drawing.Point(208, 181);
		this.checkBox11.MaximumSize = new System.Drawing.Size(1000, 30);
		this.checkBox11.Name = "checkBox11";
		this.checkBox11.Properties.BorderStyle = BorderStyles.Default;
		this.checkBox11.Properties.Caption = "Overwrite MFT File";
		this.checkBox11.Properties.LookAndFeel.SkinName = "Blueprint";
		this.checkBox11.Properties.LookAndFeel.UseDefaultLookAndFeel = false;
		this.checkBox11.Size = new System.Drawing.Size(195, 19);
		this.checkBox11.TabIndex = 17;
		this.checkBox10.AutoSizeInLayoutControl = true;
		this.checkBox10.Location = new System.Drawing.Point(208, 156);
		this.checkBox10.MaximumSize = new System.Drawing.Size(1000, 30);
		this.checkBox10.Name = "checkBox10";
		this.checkBox10.Properties.BorderStyle = BorderStyles.Default;
		this.checkBox10.Properties.Caption = "Overwrite Cluster Tip";
		this.checkBox10.Properties.LookAndFeel.SkinName = "Blueprint";
		this.checkBox10.Properties.LookAndFeel.UseDefaultLookAndFeel = false;
		this.checkBox10.Size = new System.Drawing.Size(195, 19);
		this.checkBox10.TabIndex = 16;
		this.checkBox8.AutoSizeInLayoutControl = true;
		this.checkBox8.Location = new System.Drawing.Point(208, 131);
		this.checkBox8.MaximumSize = new System.Drawing.Size(1000, 30);
		this.checkBox8.Name = "checkBox8";
		this.checkBox8.Properties.BorderStyle = BorderStyles.Default;
		this.checkBox8.Properties.Caption = "Overwrite File End";
		this.checkBox8.Properties.LookAndFeel.SkinName = "McSkin";
		this.checkBox8.Properties.LookAndFeel.UseDefaultLookAndFeel = false;
		this.checkBox8.Size = new System.Drawing.Size(195, 19);
		this.checkBox8.TabIndex = 15;
		this.checkBox9.AutoSizeInLayoutControl = true;
		this.checkBox9.Location = new System.Drawing.Point(12, 181);
		this.checkBox9.MaximumSize = new System.Drawing.Size(1000, 30);
		this.checkBox9.Name = "checkBox9";
		this.checkBox9.Properties.BorderStyle = BorderStyles.Default;
		this.checkBox9.Properties.Caption = "Optimize";
		this.checkBox9.Properties.LookAndFeel.SkinName = "Lilian";
		this.checkBox9.Properties.LookAndFeel.UseDefaultLookAndFeel = false;
		this.checkBox9.Size = new System.Drawing.Size(195, 19);
		this.checkBox9.TabIndex = 14;
		this.checkBox7.AutoSizeInLayoutControl = true;
		this.checkBox7.Location = new System.Drawing.Point(12, 156);
		this.checkBox7.MaximumSize = new System.Drawing.Size(1000, 30);
		this.checkBox7.Name = "checkBox7";
		this.checkBox7.Properties.BorderStyle = BorderStyles.Default;
		this.checkBox7.Properties.Caption = "Overwrite Slack";
		this.checkBox7.Properties.LookAndFeel.SkinName = "Foggy";
		this.checkBox7.Properties.LookAndFeel.UseDefaultLookAndFeel = false;
		this.checkBox7.Size = new System.Drawing.Size(195, 19);
		this.checkBox7.TabIndex = 13;
		this.labelControl0.Location = new System.Drawing.Point(220, 224);
		this.labelControl0.Name = "labelControl0";
		this.labelControl0.Size = new System.Drawing.Size(23, 13);
		this.labelControl0.TabIndex = 12;
		this.labelControl0.Text = "times";
		this.spinEdit0.EditValue = new decimal(new int[] { 3, 0, 0, 0 });
		this.spinEdit0.Location = new System.Drawing.Point(163, 221);
		this.spinEdit0.Name = "spinEdit0";
		this.spinEdit0.Properties.Buttons.AddRange(new EditorButton[]
		{
			new EditorButton((ButtonPredefines)(-5))
		});
		this.spinEdit0.Properties.Mask.EditMask = "n0";
		this.spinEdit0.Properties.Mask.MaskType = (MaskType)4;
		this.spinEdit0.Size = new System.Drawing.Size(51, 20);
		this.spinEdit0.TabIndex = 11;
		this.spinEdit0.EditValueChanged += new EventHandler(spinEdit0_EditValueChanged);
		this.checkBox6.AutoSizeInLayoutControl = true;
		this.checkBox6.Location = new System.Drawing.Point(12, 131);
		this.checkBox6.MaximumSize = new System.Drawing.Size(1000, 30);
		this.checkBox6.Name = "checkBox6";
		this.checkBox6.Properties.BorderStyle = BorderStyles.Default;
		this.checkBox6.Properties.Caption = "Quick";
		this.checkBox6.Properties.LookAndFeel.SkinName = "Office 2013 Dark Gray";
		this.checkBox6.Properties.LookAndFeel.UseDefaultLookAndFeel = false;
		this.checkBox6.Size = new System.Drawing.Size(195, 19);
		this.checkBox6.TabIndex = 10;
		this.checkBox4.AutoSizeInLayoutControl = true;
		this.checkBox4.Location = new System.Drawing.Point(12, 106);
		this.checkBox4.MaximumSize = new System.Drawing.Size(1000, 30);
		this.checkBox4.Name = "checkBox4";
		this.checkBox4.Properties.BorderStyle = BorderStyles.Default;
		this.checkBox4.Properties.Caption = "Cleanup";
		this.checkBox4.Properties.LookAndFeel.SkinName = "McSkin";
		this.checkBox4.Properties.LookAndFeel.UseDefaultLookAndFeel = false;
		this.checkBox4.Size = new System.Drawing.Size(195, 19);
		this.checkBox4.TabIndex = 8;
		this.checkBox5.AutoSizeInLayoutControl = true;
		this.checkBox5.Location = new System.Drawing.Point(208, 81);
		this.checkBox5.MaximumSize = new System.Drawing.Size(1000, 30);
		this.checkBox5.Name = "checkBox5";
		this.checkBox5.Properties.BorderStyle = BorderStyles.Default;
		this.checkBox5.Properties.Caption = "Empty Folders";
		this.checkBox5.Properties.LookAndFeel.SkinName = "McSkin";
		this.checkBox5.Properties.LookAndFeel.UseDefaultLookAndFeel = false;
		this.checkBox5.Size = new System.Drawing.Size(195, 19);
		this.checkBox5.TabIndex = 7;
		this.checkBox3.AutoSizeInLayoutControl = true;
		this.checkBox3.Location = new System.Drawing.Point(208, 56);
		this.checkBox3.MaximumSize = new System.Drawing.Size(1000, 30);
		this.checkBox3.Name = "checkBox3";
		this.checkBox3.Properties.BorderStyle = BorderStyles.Default;
		this.checkBox3.Properties.Caption = "NTFS Streams";
		this.checkBox3.Properties.LookAndFeel.SkinName = "Coffee";
		this.checkBox3.Properties.LookAndFeel.UseDefaultLookAndFeel = false;
		this.checkBox3.Size = new System.Drawing.Size(195, 19);
		this.checkBox3.TabIndex = 6;
		this.checkBox0.AutoSizeInLayoutControl = true;
		this.checkBox0.Location = new System.Drawing.Point(208, 31);
		this.checkBox0.MaximumSize = new System.Drawing.Size(1000, 30);
		this.checkBox0.Name = "checkBox0";
		this.checkBox0.Properties.BorderStyle = BorderStyles.Default;
		this.checkBox0.Properties.Caption = "Secure";
		this.checkBox0.Properties.LookAndFeel.SkinName = "McSkin";
		this.checkBox0.Properties.LookAndFeel.UseDefaultLookAndFeel = false;
		this.checkBox0.Size = new System.Drawing.Size(195, 19);
		this.checkBox0.TabIndex = 0;
		this.checkBox2.AutoSizeInLayoutControl = true;
		this.checkBox2.Location = new System.Drawing.Point(12, 31);
		this.checkBox2.MaximumSize = new System.Drawing.Size(1000, 30);
		this.checkBox2.Name = "checkBox2";
		this.checkBox2.Properties.BorderStyle = BorderStyles.Default;
		this.checkBox2.Properties.Caption = "Enable";
		this.checkBox2.Properties.LookAndFeel.SkinName = "Blueprint";
		this.checkBox2.Properties.LookAndFeel.UseDefaultLookAndFeel = false;
		this.checkBox2.Size = new System.Drawing.Size(190, 19);
		this.checkBox2.TabIndex = 1;
		this.checkBox1.AutoSizeInLayoutControl = true;
		this.checkBox1.Location = new System.Drawing.Point(12, 56);
		this.checkBox1.MaximumSize = new System.Drawing.Size(1000, 30);
		this.checkBox1.Name = "checkBox1";
		this.checkBox1.Properties.BorderStyle = BorderStyles.Default;
		this.checkBox1.Properties.Caption = "Burnout";
		this.checkBox1.Properties.LookAndFeel.SkinName = "Coffee";
		this.checkBox1.Properties.LookAndFeel.UseDefaultLookAndFeel = false;
		this.checkBox1.Size = new System.Drawing.Size(190, 19);
		this.checkBox1.TabIndex = 5;
		this.checkBox13.AutoSizeInLayoutControl = true;
		this.checkBox13.Location = new System.Drawing.Point(12, 81);
		this.checkBox13.MaximumSize = new System.Drawing.Size(1000, 30);
		this.checkBox13.Name = "checkBox13";
		this.checkBox13.Properties.BorderStyle = BorderStyles.Default;
		this.checkBox13.Properties.Caption = "Overwrite File Start";
		this.checkBox13.Properties.LookAndFeel.SkinName = "McSkin";
		this.checkBox13.Properties.LookAndFeel.UseDefaultLookAndFeel = false;
		this.checkBox13.Size = new System.Drawing.Size(195, 19);
		this.checkBox13.TabIndex = 2;
		this.labelControl1.Location = new System.Drawing.Point(14, 224);
		this.labelControl1.Name = "labelControl1";
		this.labelControl1.Size = new System.Drawing.Size(143, 13);
		this.labelControl1.TabIndex = 20;
		this.labelControl1.Text = "Overwrite passes per cluster:";
		this.AutoScaleDimensions = new System.Drawing.SizeF(6f, 13f);
		this.ClientSize = new System.Drawing.Size(442, 305);
		this.MaximizeBox = false;
		this.MinimizeBox = false;
		this.Name = "frmSettings";
		this.StartPosition = FormStartPosition.CenterParent;
		this.Text = "Settings";
		this.ContentPanel.ResumeLayout(false);
		((ISupportInitialize)this.groupControl0).EndInit();
		this.groupControl0.ResumeLayout(false);
		this.groupControl0.PerformLayout();
		((ISupportInitialize)this.checkBox12.Properties).EndInit();
		((ISupportInitialize)this.checkBox11.Properties).EndInit();
		((ISupportInitialize)this.checkBox10.Properties).EndInit();
		((ISupportInitialize)this.checkBox8.Properties).EndInit();
		((ISupportInitialize)this.checkBox9.Properties).EndInit();
		((ISupportInitialize)this.checkBox7.Properties).EndInit();
		((ISupportInitialize)this.spinEdit0.Properties).EndInit();
		((ISupportInitialize)this.checkBox6.Properties).EndInit();
		((ISupportInitialize)this.checkBox4.Properties).EndInit();
		((ISupportInitialize)this.checkBox5.Properties).EndInit();
		((ISupportInitialize)this.checkBox3.Properties).EndInit();
		((ISupportInitialize)this.checkBox0.Properties).EndInit();
		((ISupportInitialize)this.checkBox2.Properties).EndInit();
		((ISupportInitialize)this.checkBox1.Properties).EndInit();
		((ISupportInitialize)this.checkBox13.Properties).EndInit();
		this.ResumeLayout(false);
	}
}
