/*
 * Legend window that shows a coloured swatch beside seven labels, one for each of ModeKind.Mode0
 * through Mode6. The swatches are not controls: OnPanelPaint draws them on ContentPanel every time
 * the panel repaints. Each swatch takes its colour from ColorMap.LevelColor and its position from
 * its label. The constructor's ApplyTexts call replaces the captions that InitializeComponent
 * sets.
 */
using DevExpress.XtraEditors;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

public class LegendDialog : BaseForm
{
	private IContainer components;
	private Label mode0Label;
	private Label mode6Label;
	private Label mode4Label;
	private Label mode3Label;
	private Label mode2Label;
	private Label mode1Label;
	private Label mode5Label;
	private SimpleButton closeButton;

	public LegendDialog()
	{
		this.InitializeComponent();
		// This setting works only because InitializeComponent turns off UseDefaultLookAndFeel for
		// this button.
		this.closeButton.LookAndFeel.SkinName = StringLookup.Resolve("Caramel", 2);
		this.ApplyTexts();
	}

	private void ApplyTexts()
	{
		this.mode0Label.Text = StringLookup.Resolve("Значение уровней мероприятий:", 3);
		this.mode1Label.Text = StringLookup.Resolve("Средний:", 3);
		this.mode2Label.Text = StringLookup.Resolve("Низкий:", 7);
		this.mode3Label.Text = StringLookup.Resolve("Низкий:", 7);
		this.mode4Label.Text = StringLookup.Resolve("Высокий:", 6);
		this.mode6Label.Text = StringLookup.Resolve("Низкий:", 7);
		this.mode5Label.Text = StringLookup.Resolve("Максимальный:", 8);
		this.closeButton.Text = StringLookup.Resolve("З&акрыть", 8);
		this.Text = StringLookup.Resolve("Описание", 7);
	}

	private void OnCloseClick(object sender, EventArgs e)
	{
		base.Close();
	}

	private void OnPanelPaint(object sender, PaintEventArgs e)
	{
		Graphics graphics = e.Graphics;
		LegendDialog.DrawColorBox(graphics, this.mode0Label, ModeKind.Mode0);
		LegendDialog.DrawColorBox(graphics, this.mode6Label, ModeKind.Mode6);
		LegendDialog.DrawColorBox(graphics, this.mode1Label, ModeKind.Mode1);
		LegendDialog.DrawColorBox(graphics, this.mode2Label, ModeKind.Mode2);
		LegendDialog.DrawColorBox(graphics, this.mode3Label, ModeKind.Mode3);
		LegendDialog.DrawColorBox(graphics, this.mode4Label, ModeKind.Mode4);
		LegendDialog.DrawColorBox(graphics, this.mode5Label, ModeKind.Mode5);
	}

	/// <summary>
	/// The 20 by 10 pixel box sits 30 pixels left of the label and 3 pixels below its top, in panel
	/// coordinates. For mode0Label at (50, 18), it spans x 20 to 40 and y 21 to 31, which leaves a
	/// 10-pixel gap before the text.
	/// </summary>
	private static void DrawColorBox(Graphics graphics, Label label, ModeKind mode)
	{
		Pen pen = new Pen(Color.Black);
		// A pen made from one colour returns a solid brush of that colour.
		Brush brush = new Pen(ColorMap.LevelColor(mode)).Brush;
		Point location = label.Location;
		graphics.FillRectangle(brush, location.X - 30, location.Y + 3, 20f, 10f);
		graphics.DrawRectangle(pen, location.X - 30, location.Y + 3, 20f, 10f);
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
		this.mode0Label = new Label();
		this.mode1Label = new Label();
		this.mode2Label = new Label();
		this.mode3Label = new Label();
		this.mode4Label = new Label();
		this.mode6Label = new Label();
		this.mode5Label = new Label();
		this.closeButton = new SimpleButton();
		this.ContentPanel.SuspendLayout();
		base.SuspendLayout();
		this.ContentPanel.BackColor = SystemColors.Control;
		this.ContentPanel.Controls.Add(this.closeButton);
		this.ContentPanel.Controls.Add(this.mode5Label);
		this.ContentPanel.Controls.Add(this.mode6Label);
		this.ContentPanel.Controls.Add(this.mode4Label);
		this.ContentPanel.Controls.Add(this.mode3Label);
		this.ContentPanel.Controls.Add(this.mode2Label);
		this.ContentPanel.Controls.Add(this.mode1Label);
		this.ContentPanel.Controls.Add(this.mode0Label);
		this.ContentPanel.ForeColor = Color.Black;
		this.ContentPanel.Size = new Size(466, 174);
		this.ContentPanel.Paint += this.OnPanelPaint;
		this.mode0Label.AutoSize = true;
		this.mode0Label.Font = new Font(StringLookup.Resolve("广州字库 - 准圆简体", 0), 9f);
		this.mode0Label.ForeColor = SystemColors.ControlText;
		this.mode0Label.Location = new Point(50, 18);
		this.mode0Label.Name = StringLookup.Resolve("碁亲旮岾弧晜葡螽旮吴燙牍此靭", 5);
		this.mode0Label.Size = new Size(80, 15);
		this.mode0Label.TabIndex = 0;
		this.mode0Label.Text = StringLookup.Resolve("碁亲旮岾弧无佦榓螞牢此靭", 1);
		this.mode1Label.AutoSize = true;
		this.mode1Label.Font = new Font(StringLookup.Resolve("宋体", 7), 9f);
		this.mode1Label.ForeColor = SystemColors.ControlText;
		this.mode1Label.Location = new Point(50, 62);
		this.mode1Label.Name = StringLookup.Resolve("碁亲旮岾弧晚侴暊溊僗跐蒰", 2);
		this.mode1Label.Size = new Size(96, 15);
		this.mode1Label.TabIndex = 1;
		this.mode1Label.Text = StringLookup.Resolve("碁亲旮岾弧新娤廬旨苯", 6);
		this.mode2Label.AutoSize = true;
		this.mode2Label.Font = new Font(StringLookup.Resolve("广州字库 - 准圆简体", 2), 9f);
		this.mode2Label.ForeColor = SystemColors.ControlText;
		this.mode2Label.Location = new Point(50, 84);
		this.mode2Label.Name = StringLookup.Resolve("碁亲旮岾弧分俧暸洆剭贼訙万", 8);
		this.mode2Label.Size = new Size(125, 15);
		this.mode2Label.TabIndex = 2;
		this.mode2Label.Text = StringLookup.Resolve("碁亲旮岾弧低伽暗洇叏賒訙万", 7);
		this.mode3Label.AutoSize = true;
		this.mode3Label.Font = new Font(StringLookup.Resolve("广州字库 - 准圆简体", 0), 9f);
		this.mode3Label.ForeColor = SystemColors.ControlText;
		this.mode3Label.Location = new Point(302, 18);
		this.mode3Label.Name = StringLookup.Resolve("碁亲旮岾弧晜葡螽旮吴詙徢旜搫", 0);
		this.mode3Label.Size = new Size(109, 15);
		this.mode3Label.TabIndex = 3;
		this.mode3Label.Text = StringLookup.Resolve("碁亲旮岾弧低陈掲螞牢此靭", 1);
		this.mode4Label.AutoSize = true;
		this.mode4Label.Font = new Font(StringLookup.Resolve("广州字库 - 准圆简体", 2), 9f);
		this.mode4Label.ForeColor = SystemColors.ControlText;
		this.mode4Label.Location = new Point(302, 40);
		this.mode4Label.Name = StringLookup.Resolve("碁亲旮岾弧高惡沊駿僬訹[", 6);
		this.mode4Label.Size = new Size(113, 15);
		this.mode4Label.TabIndex = 4;
		this.mode4Label.Text = StringLookup.Resolve("碁亲旮岾弧低況昡螗诲", 3);
		this.mode6Label.AutoSize = true;
		this.mode6Label.Font = new Font(StringLookup.Resolve("宋体", 7), 9f);
		this.mode6Label.ForeColor = SystemColors.ControlText;
		this.mode6Label.Location = new Point(50, 40);
		this.mode6Label.Name = StringLookup.Resolve("碁亲旮岾弧分俧暸洆兘賖訙万", 4);
		this.mode6Label.Size = new Size(112, 15);
		this.mode6Label.TabIndex = 5;
		this.mode6Label.Text = StringLookup.Resolve("碁亲旮岾弧低况昡螞牢此靭", 1);
		this.mode5Label.AutoSize = true;
		this.mode5Label.Font = new Font(StringLookup.Resolve("宋体", 7), 9f);
		this.mode5Label.ForeColor = SystemColors.ControlText;
		this.mode5Label.Location = new Point(302, 62);
		this.mode5Label.Name = StringLookup.Resolve("碁亲旮岾弧幨川螗止偬訹[", 0);
		this.mode5Label.Size = new Size(99, 15);
		this.mode5Label.TabIndex = 6;
		this.mode5Label.Text = StringLookup.Resolve("碁亲旮岾弧伞码插曒訙万", 3);
		this.closeButton.Anchor = (AnchorStyles.Bottom | AnchorStyles.Right);
		this.closeButton.Location = new Point(292, 131);
		this.closeButton.LookAndFeel.UseDefaultLookAndFeel = false;
		this.closeButton.Name = StringLookup.Resolve("碁亲旮岾弧分俧暸洆劐贬訙万", 3);
		this.closeButton.Size = new Size(162, 31);
		this.closeButton.TabIndex = 8;
		this.closeButton.Text = StringLookup.Resolve("碁亲旮岾弧低伽暗洇叏賒訙万", 8);
		this.closeButton.Click += this.OnCloseClick;
		base.AutoScaleDimensions = new SizeF(6f, 13f);
		base.AutoScaleMode = AutoScaleMode.Font;
		base.ClientSize = new Size(466, 174);
		base.MaximizeBox = false;
		base.MinimizeBox = false;
		base.Name = StringLookup.Resolve("宋体", 2);
		base.ShowIcon = false;
		base.ShowInTaskbar = false;
		base.StartPosition = FormStartPosition.CenterParent;
		this.Text = StringLookup.Resolve("碁亲旮岾弧低况昡誙訙万", 7);
		this.ContentPanel.ResumeLayout(false);
		this.ContentPanel.PerformLayout();
		base.ResumeLayout(false);
	}
}
