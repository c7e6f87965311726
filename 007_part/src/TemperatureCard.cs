/*
 * Card showing a drive's temperature, reliability and performance. UpdateFromInfo copies these
 * from an HddInfo, fills the labels, picks at most one tooltip by priority and sets ShowWarning
 * from the same thresholds. OnSettingChanged reformats only the temperature label, and only once a
 * drive has been stored and one particular setting key changes.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using HDDObserver.Implementation;

public class TemperatureCard : LinkLabelPanel
{
    private HddInfo driveInfo;

    private int temperature;
    private int reliability;
    private int performance;

    private readonly ToolTipController toolTip;

    private IContainer components;
    private Label tempTitleLabel;
    private LabelControl perfLabel;
    private Label relTitleLabel;
    private LabelControl relLabel;
    private Label perfTitleLabel;
    private LabelControl tempLabel;

    public TemperatureCard()
    {
        this.toolTip = new ToolTipController();
        this.InitializeComponent();
        SettingsStore.AddChangedHandler(new EventHandler<CatalogChangedArgs>(this.OnSettingChanged));
        base.Thumbnail = ImageLoader.GetBitmap(StringLookup.Resolve(
            "",
            4
        ));
    }
    public void UpdateFromInfo(HddInfo information)
    {
        this.driveInfo = information;
        if (this.driveInfo == null)
        {
            return;
        }
        this.temperature = this.driveInfo.Temperature;
        // The int casts drop any fractional part before the values are formatted and compared.
        this.reliability = (int) this.driveInfo.Reliability;
        this.performance = (int) this.driveInfo.Performance;
        base.Title = this.driveInfo.Model;
        this.tempLabel.Text = DiskHealthPanel.FormatTemperature(this.temperature);
        this.relLabel.Text = string.Format(
            StringLookup.Resolve(
                "d;Ev(3",
                7
            ),
            this.reliability
        );
        this.perfLabel.Text = string.Format(
            StringLookup.Resolve(
                "aqZ<",
                2
            ),
            this.performance
        );
        // Only one tooltip is shown, checked in this order: performance below 30, then reliability
        // below 30, then temperature above 80. For example, performance 20 with temperature 90
        // shows only the first message.
        if (this.performance < 30)
        {
            this.toolTip.SetToolTipIconType(
                this,
                ToolTipIconType.Asterisk
            );
            this.toolTip.SetToolTip(
                this,
                StringLookup.Resolve(
                    "p?X0p?^039]$a\r-X0~0 -I$4",
                    3
                )
            );
        }
        else if (this.reliability < 30)
        {
            this.toolTip.SetToolTipIconType(
                this,
                ToolTipIconType.Asterisk
            );
            this.toolTip.SetToolTip(
                this,
                StringLookup.Resolve(
                    "x;]98p?^07^:sp?]022 4_=$\\:q0]-p1K'.4",
                    5
                )
            );
        }
        else if (this.temperature > 80)
        {
            this.toolTip.SetToolTipIconType(
                this,
                ToolTipIconType.Asterisk
            );
            this.toolTip.SetToolTip(
                this,
                StringLookup.Resolve(
                    "~0J<p1Ia0+ 4]$a\r-X0~0 -I$4",
                    1
                )
            );
        }
        else
        {
            // Clearing the tooltip when every value is within range stops an earlier warning from
            // lingering.
            this.toolTip.SetToolTip(
                this,
                null
            );
        }
        // Uses the same limits as the tooltip checks; exactly 30 or exactly 80 does not count as a
        // warning.
        base.ShowWarning = this.temperature > 80 ||
        this.reliability < 30 ||
        this.performance < 30;
    }
    protected override void Dispose(bool disposing)
    {
        if (disposing && this.components != null)
        {
            this.components.Dispose();
        }
        if (disposing)
        {
            // Removes the handler added in the constructor so the store's Changed event no longer
            // refers to this disposed card.
            SettingsStore.Changed -= this.OnSettingChanged;
        }
        base.Dispose(disposing);
    }
    private void InitializeComponent()
    {
        this.tempTitleLabel = new Label();
        this.perfLabel = new LabelControl();
        this.relTitleLabel = new Label();
        this.relLabel = new LabelControl();
        this.perfTitleLabel = new Label();
        this.tempLabel = new LabelControl();
        this.SuspendLayout();
        this.tempTitleLabel.AutoSize = true;
        this.tempTitleLabel.Font =
            new Font(
                StringLookup.Resolve(
                    "e.h!-.o$)?",
                    7
                ),
                10f,
                FontStyle.Regular,
                GraphicsUnit.Point,
                0
            );
        this.tempTitleLabel.Location = new Point(
            76,
            65
        );
        this.tempTitleLabel.Name = StringLookup.Resolve(
            "^ael},",
            1
        );
        this.tempTitleLabel.Size = new Size(
            90,
            19
        );
        this.tempTitleLabel.TabIndex = 8;
        this.tempTitleLabel.Text = StringLookup.Resolve(
            ",-!$#;5,m0?7#m\"+!*~/6",
            6
        );
        this.perfLabel.AllowHtmlString = true;
        this.perfLabel.Appearance.Font =
            new Font(
                StringLookup.Resolve(
                    "e.h!-.o$)?",
                    7
                ),
                14f
            );
        this.perfLabel.Appearance.TextOptions.Trimming =
            DevExpress.Utils.Trimming.EllipsisCharacter;
        this.perfLabel.Appearance.TextOptions.VAlignment =
            DevExpress.Utils.VertAlignment.Top;
        this.perfLabel.Appearance.TextOptions.WordWrap =
            DevExpress.Utils.WordWrap.Wrap;
        this.perfLabel.AutoEllipsis = true;
        this.perfLabel.AutoSizeMode = LabelAutoSizeMode.None;
        this.perfLabel.ImageAlignToText = ImageAlignToText.RightCenter;
        this.perfLabel.Location = new Point(
            112,
            35
        );
        this.perfLabel.Name = StringLookup.Resolve(
            "]!`)uo",
            6
        );
        this.perfLabel.Size = new Size(
            53,
            27
        );
        this.perfLabel.TabIndex = 7;
        this.perfLabel.Text = StringLookup.Resolve(
            "<4]=4",
            1
        );
        this.relTitleLabel.AutoSize = true;
        this.relTitleLabel.Font =
            new Font(
                StringLookup.Resolve(
                    "qc',c,c",
                    8
                ),
                10f,
                FontStyle.Regular,
                GraphicsUnit.Point,
                0
            );
        this.relTitleLabel.Location = new Point(
            76,
            39
        );
        this.relTitleLabel.Name = StringLookup.Resolve(
            "^ghn}?(r`Z]j",
            8
        );
        this.relTitleLabel.Size = new Size(
            34,
            19
        );
        this.relTitleLabel.TabIndex = 9;
        this.relTitleLabel.Text = StringLookup.Resolve(
            "\\q`~pr~",
            3
        );
        this.relLabel.AllowHtmlString = true;
        this.relLabel.Appearance.Font =
            new Font(
                StringLookup.Resolve(
                    "h.e1-\n.=",
                    7
                ),
                14f
            );
        this.relLabel.Appearance.TextOptions.Trimming =
            DevExpress.Utils.Trimming.EllipsisCharacter;
        this.relLabel.Appearance.TextOptions.VAlignment =
            DevExpress.Utils.VertAlignment.Top;
        this.relLabel.Appearance.TextOptions.WordWrap =
            DevExpress.Utils.WordWrap.Wrap;
        this.relLabel.AutoEllipsis = true;
        this.relLabel.AutoSizeMode = LabelAutoSizeMode.None;
        this.relLabel.ImageAlignToText = ImageAlignToText.RightCenter;
        this.relLabel.Location = new Point(
            213,
            35
        );
        this.relLabel.Name = StringLookup.Resolve(
            "fgd\\",
            7
        );
        this.relLabel.Size = new Size(
            59,
            27
        );
        this.relLabel.TabIndex = 10;
        this.relLabel.Text = StringLookup.Resolve(
            "s6z;3",
            0
        );
        this.perfTitleLabel.AutoSize = true;
        this.perfTitleLabel.Font =
            new Font(
                StringLookup.Resolve(
                    "lkdkW",
                    3
                ),
                10f,
                FontStyle.Regular,
                GraphicsUnit.Point,
                0
            );
        this.perfTitleLabel.Location = new Point(
            162,
            39
        );
        this.perfTitleLabel.Name = StringLookup.Resolve(
            "kjkok",
            3
        );
        this.perfTitleLabel.Size = new Size(
            50,
            19
        );
        this.perfTitleLabel.TabIndex = 11;
        this.perfTitleLabel.Text = StringLookup.Resolve(
            "<4]=4",
            8
        );
        this.tempLabel.AllowHtmlString = true;
        this.tempLabel.Appearance.Font =
            new Font(
                StringLookup.Resolve(
                    "lkdkW",
                    4
                ),
                14f
            );
        this.tempLabel.Appearance.TextOptions.Trimming =
            DevExpress.Utils.Trimming.EllipsisCharacter;
        this.tempLabel.Appearance.TextOptions.VAlignment =
            DevExpress.Utils.VertAlignment.Top;
        this.tempLabel.Appearance.TextOptions.WordWrap =
            DevExpress.Utils.WordWrap.Wrap;
        this.tempLabel.AutoEllipsis = true;
        this.tempLabel.AutoSizeMode = LabelAutoSizeMode.None;
        this.tempLabel.ImageAlignToText = ImageAlignToText.RightCenter;
        this.tempLabel.Location = new Point(
            167,
            61
        );
        this.tempLabel.Name = StringLookup.Resolve(
            "hah]",
            3
        );
        this.tempLabel.Size = new Size(
            72,
            28
        );
        this.tempLabel.TabIndex = 12;
        this.tempLabel.Text = StringLookup.Resolve(
            "ttqpd",
            4
        );
        base.AutoScaleDimensions = new SizeF(
            6f,
            13f
        );
        base.AutoScaleMode = AutoScaleMode.Font;
        base.Controls.Add(this.tempLabel);
        base.Controls.Add(this.relLabel);
        base.Controls.Add(this.perfLabel);
        base.Controls.Add(this.perfTitleLabel);
        base.Controls.Add(this.relTitleLabel);
        base.Controls.Add(this.tempTitleLabel);
        base.Name = StringLookup.Resolve(
            "gcehn~",
            1
        );
        base.Controls.SetChildIndex(
            this.tempTitleLabel,
            0
        );
        base.Controls.SetChildIndex(
            this.relTitleLabel,
            0
        );
        base.Controls.SetChildIndex(
            this.perfTitleLabel,
            0
        );
        base.Controls.SetChildIndex(
            this.perfLabel,
            0
        );
        base.Controls.SetChildIndex(
            this.relLabel,
            0
        );
        base.Controls.SetChildIndex(
            this.tempLabel,
            0
        );
        this.ResumeLayout(false);
        this.PerformLayout();
    }
    private void OnSettingChanged(object sender, CatalogChangedArgs e)
    {
        // Before a non-null UpdateFromInfo call there is no drive whose temperature could be
        // reformatted.
        if (this.driveInfo == null)
        {
            return;
        }
        if (e.GetKey() != StringLookup.Resolve(
            "tcawXtnudpZhm`f",
            7
        ))
        {
            return;
        }
        // Reads the temperature again from driveInfo rather than the cached field, so the label
        // follows the new setting.
        this.tempLabel.Text = DiskHealthPanel.FormatTemperature((float) this.driveInfo.Temperature);
    }
}
