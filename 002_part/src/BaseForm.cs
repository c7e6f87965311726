/*
 * Base window that builds a fill-docked content panel and then applies the shared AppInfo colours.
 * Its title and control texts go through Localizer.Displayable both whenever Text is set and once
 * the window handle exists, before base handling raises HandleCreated.
 */
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using Microsoft.Win32;
using System.Security.Principal;
using System.Security.Permissions;
using System.Runtime.CompilerServices;
using System.Resources;
using System.Runtime.Versioning;

public class BaseForm : Form
{
    public BaseForm()
    {
        this.InitializeComponent();
        this.BackColor = AppInfo.BackgroundColor;
        this.ForeColor = AppInfo.ForegroundColor;
    }

    // Mono hands window texts to X11 as UTF-8: decoded titles and control texts are shown through Localizer.Displayable.
    public override string Text { get => base.Text; set => base.Text = Localizer.Displayable(value); }

    protected override void OnHandleCreated(System.EventArgs e)
    {
        Localizer.Displayable(this);
        base.OnHandleCreated(e);
    }

    protected override void Dispose(bool disposing)
    {
		// The container is released only on explicit disposal, not during finalization.
		if(disposing && this.components != null)
		{
			this.components.Dispose();
		}
        base.Dispose(disposing);
    }
    
    private void InitializeComponent()
    {
        var resources = new System.ComponentModel.ComponentResourceManager(typeof(BaseForm));
        this.ContentPanel = new System.Windows.Forms.Panel();
        this.SuspendLayout();
        //
        // ContentPanel
        //
        this.ContentPanel.BackColor = System.Drawing.Color.Transparent;
        this.ContentPanel.Dock = System.Windows.Forms.DockStyle.Fill;
        this.ContentPanel.Location = new System.Drawing.Point(0, 0);
        this.ContentPanel.Name = StringDecoder.DecodeString("", 6);
        this.ContentPanel.Size = new System.Drawing.Size(518, 205);
        this.ContentPanel.TabIndex = 7;
        //
        // MainForm
        //
        this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
        this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
        this.ClientSize = new System.Drawing.Size(518, 205);
        this.Controls.Add(this.ContentPanel);
        this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
        this.Icon = ((System.Drawing.Icon)(resources.GetObject(StringDecoder.DecodeString("", 7))));
        this.Name = StringDecoder.DecodeString("", 4);
        this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
        this.Text = StringDecoder.DecodeString("", 0);
        this.ResumeLayout(false);
    }

	private System.ComponentModel.IContainer components;
    protected Panel ContentPanel;
    protected Panel b => this.ContentPanel;
}
