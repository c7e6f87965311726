/*
 * Shows three read-only, centered values from a VideoAdapter.SubPageInfo inside one DevExpress
 * group box. The constructor builds the controls first, then optionally rewrites info.Name and
 * uses it for both the control and group captions. Next it formats the three values into the text
 * edits and finally overwrites the designer label texts.
 */
using System;
using System.Windows.Forms;
using DevExpress.XtraEditors;

public sealed class SummaryControl : UserControl
{
    private System.ComponentModel.IContainer components;
    private GroupControl groupControl1;
    private TextEdit textEdit4;
    private LabelControl labelControl2;
    private TextEdit textEdit5;
    private LabelControl labelControl3;
    private TextEdit textEdit11;
    private LabelControl labelControl4;

    public SummaryControl(VideoAdapter.SubPageInfo info)
    {
        InitializeComponent();
        // Order matters: the third Replace turns the first Replace's output, along with any such
        // text already present, into the second pair's search text.
        if (Palette.ReplaceCaptions)
            info.Name = info.Name.Replace(StringLookup.Resolve("", 3), StringLookup.Resolve("", 0)).Replace(StringLookup.Resolve("", 4), StringLookup.Resolve("", 8)).Replace(StringLookup.Resolve("", 0), StringLookup.Resolve("", 4));
        Text = info.Name + StringLookup.Resolve("", 6);
        groupControl1.Text = info.Name + StringLookup.Resolve("", 2);
        textEdit4.Text = string.Format(StringLookup.Resolve("", 4), info.FirstValue);
        textEdit5.Text = string.Format(StringLookup.Resolve("", 4), info.SecondValue);
        textEdit11.Text = string.Format(StringLookup.Resolve("", 4), info.ThirdValue);
        // Must follow InitializeComponent, whose label texts these assignments replace.
        ApplyLabels();
    }

    private void ApplyLabels()
    {
        labelControl2.Text = StringLookup.Resolve("", 5);
        labelControl3.Text = StringLookup.Resolve("", 4);
        labelControl4.Text = StringLookup.Resolve("", 3);
    }

    public override string Text
    {
        get => base.Text;
        set => base.Text = value;
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing && components != null)
            components.Dispose();
        base.Dispose(disposing);
    }

    /// <summary>
    /// BeginInit and SuspendLayout defer layout until the matching EndInit and ResumeLayout calls
    /// at the end.
    /// </summary>
    private void InitializeComponent()
    {
        groupControl1 = new GroupControl();
        textEdit4 = new TextEdit();
        labelControl2 = new LabelControl();
        textEdit5 = new TextEdit();
        labelControl3 = new LabelControl();
        textEdit11 = new TextEdit();
        labelControl4 = new LabelControl();
        ((System.ComponentModel.ISupportInitialize)groupControl1).BeginInit();
        groupControl1.SuspendLayout();
        ((System.ComponentModel.ISupportInitialize)textEdit4.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)textEdit5.Properties).BeginInit();
        ((System.ComponentModel.ISupportInitialize)textEdit11.Properties).BeginInit();
        SuspendLayout();
        // 
        // GroupControl1
        // 
        groupControl1.Controls.Add(textEdit4);
        groupControl1.Controls.Add(labelControl2);
        groupControl1.Controls.Add(textEdit5);
        groupControl1.Controls.Add(labelControl3);
        groupControl1.Controls.Add(textEdit11);
        groupControl1.Controls.Add(labelControl4);
        groupControl1.Location = new System.Drawing.Point(0, 0);
        groupControl1.Name = StringLookup.Resolve("", 1);
        groupControl1.Size = new System.Drawing.Size(391, 52);
        groupControl1.TabIndex = 35;
        groupControl1.Text = StringLookup.Resolve("", 5);
        // 
        // TextEdit4
        // 
        textEdit4.Location = new System.Drawing.Point(58, 25);
        textEdit4.Name = StringLookup.Resolve("", 8);
        // 
        // TextEdit4.Properties
        // 
        textEdit4.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        textEdit4.Properties.Appearance.Options.UseBackColor = true;
        textEdit4.Properties.Appearance.Options.UseTextOptions = true;
        textEdit4.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        textEdit4.Properties.ReadOnly = true;
        textEdit4.Size = new System.Drawing.Size(54, 20);
        textEdit4.TabIndex = 27;
        // 
        // LabelControl2
        // 
        labelControl2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        labelControl2.AutoSizeMode = LabelAutoSizeMode.Horizontal;
        labelControl2.Location = new System.Drawing.Point(239, 28);
        labelControl2.Name = StringLookup.Resolve("", 1);
        labelControl2.Size = new System.Drawing.Size(58, 13);
        labelControl2.TabIndex = 32;
        labelControl2.Text = StringLookup.Resolve("", 0);
        // 
        // TextEdit5
        // 
        textEdit5.Location = new System.Drawing.Point(179, 25);
        textEdit5.Name = StringLookup.Resolve("", 0);
        // 
        // TextEdit5.Properties
        // 
        textEdit5.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        textEdit5.Properties.Appearance.Options.UseBackColor = true;
        textEdit5.Properties.Appearance.Options.UseTextOptions = true;
        textEdit5.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        textEdit5.Properties.ReadOnly = true;
        textEdit5.Size = new System.Drawing.Size(54, 20);
        textEdit5.TabIndex = 28;
        // 
        // LabelControl3
        // 
        labelControl3.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        labelControl3.AutoSizeMode = LabelAutoSizeMode.Horizontal;
        labelControl3.Location = new System.Drawing.Point(118, 28);
        labelControl3.Name = StringLookup.Resolve("", 7);
        labelControl3.Size = new System.Drawing.Size(55, 13);
        labelControl3.TabIndex = 31;
        labelControl3.Text = StringLookup.Resolve("", 5);
        // 
        // TextEdit11
        // 
        textEdit11.Location = new System.Drawing.Point(303, 25);
        textEdit11.Name = StringLookup.Resolve("", 4);
        // 
        // TextEdit11.Properties
        // 
        textEdit11.Properties.Appearance.BackColor = System.Drawing.SystemColors.ControlLightLight;
        textEdit11.Properties.Appearance.Options.UseBackColor = true;
        textEdit11.Properties.Appearance.Options.UseTextOptions = true;
        textEdit11.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center;
        textEdit11.Properties.ReadOnly = true;
        textEdit11.Size = new System.Drawing.Size(54, 20);
        textEdit11.TabIndex = 29;
        // 
        // LabelControl4
        // 
        labelControl4.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far;
        labelControl4.AutoSizeMode = LabelAutoSizeMode.Horizontal;
        labelControl4.Location = new System.Drawing.Point(3, 28);
        labelControl4.Name = StringLookup.Resolve("", 4);
        labelControl4.Size = new System.Drawing.Size(49, 13);
        labelControl4.TabIndex = 30;
        labelControl4.Text = StringLookup.Resolve("", 4);
        // 
        // SummaryControl
        // 
        AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        AutoScaleMode = AutoScaleMode.Font;
        Controls.Add(groupControl1);
        Name = StringLookup.Resolve("", 0);
        Size = new System.Drawing.Size(391, 52);
        ((System.ComponentModel.ISupportInitialize)groupControl1).EndInit();
        groupControl1.ResumeLayout(false);
        ((System.ComponentModel.ISupportInitialize)textEdit4.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)textEdit5.Properties).EndInit();
        ((System.ComponentModel.ISupportInitialize)textEdit11.Properties).EndInit();
        ResumeLayout(false);
    }
}
