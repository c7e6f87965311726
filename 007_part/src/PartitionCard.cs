/*
 * Card showing one drive's name, model and path. ShowDetails stores the drive and, when it is
 * non-null, reveals the two labels that start hidden, sets the title and texts, and appends the
 * adapter's LinkSpeed to the path text.
 */
using System.ComponentModel;
using System.Drawing;
using DevExpress.Utils;
using DevExpress.XtraEditors;

public class PartitionCard : LinkLabelPanel
{
    private VideoAdapter.SubPageInfo driveInfo;

    private IContainer components;

    private LabelControl pathLabel;

    private LabelControl modelLabel;

    public PartitionCard()
    {
        this.InitializeComponent();
        this.Thumbnail = ImageLoader.GetBitmap(StringLookup.Resolve(
            "",
            8
        ));
    }

    public void ShowDetails(VideoAdapter.SubPageInfo drive, VideoAdapter adapter)
    {
        this.driveInfo = drive;
        // With null input the labels keep their earlier visibility and text, but driveInfo is
        // still overwritten with null.
        if (this.driveInfo == null)
        {
            return;
        }
        this.modelLabel.Visible = true;
        this.pathLabel.Visible = true;
        base.Title =
            this.driveInfo.Name;
        this.pathLabel.Text = this.driveInfo.PathText;
        this.modelLabel.Text = this.driveInfo.ModelText;
        // Runs after PathText is assigned, so the formatted link speed follows the path on the
        // same label.
        this.pathLabel.Text +=
            string.Format(
                StringLookup.Resolve(
                    "u9\"/sx",
                    1
                ),
                adapter.LinkSpeed
            );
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
        this.pathLabel = new LabelControl();
        this.modelLabel = new LabelControl();
        base.SuspendLayout();
        this.pathLabel.AllowHtmlString = true;
        this.pathLabel.Appearance.Font =
            new Font(
                StringLookup.Resolve(
                    "e.h!-.o$)?",
                    6
                ),
                12f
            );
        this.pathLabel.Appearance.TextOptions.Trimming =
            DevExpress.Utils.Trimming.EllipsisCharacter;
        this.pathLabel.Appearance.TextOptions.VAlignment =
            DevExpress.Utils.VertAlignment.Top;
        this.pathLabel.Appearance.TextOptions.WordWrap =
            DevExpress.Utils.WordWrap.Wrap;
        this.pathLabel.AutoEllipsis = true;
        this.pathLabel.AutoSizeMode = LabelAutoSizeMode.None;
        this.pathLabel.Location = new Point(
            79,
            66
        );
        this.pathLabel.Name = StringLookup.Resolve(
            "kjkok",
            5
        );
        this.pathLabel.Size = new Size(
            218,
            21
        );
        this.pathLabel.TabIndex = 4;
        this.pathLabel.Text = StringLookup.Resolve(
            "cbbO",
            0
        );
        this.pathLabel.Visible = false;
        this.modelLabel.AllowHtmlString = true;
        this.modelLabel.Appearance.Font =
            new Font(
                StringLookup.Resolve(
                    "e.h!-.o$)?",
                    7
                ),
                12f
            );
        this.modelLabel.Appearance.TextOptions.Trimming =
            DevExpress.Utils.Trimming.EllipsisCharacter;
        this.modelLabel.Appearance.TextOptions.VAlignment =
            DevExpress.Utils.VertAlignment.Top;
        this.modelLabel.Appearance.TextOptions.WordWrap =
            DevExpress.Utils.WordWrap.Wrap;
        this.modelLabel.AutoEllipsis = true;
        this.modelLabel.AutoSizeMode = LabelAutoSizeMode.None;
        this.modelLabel.ImageAlignToText = ImageAlignToText.RightCenter;
        this.modelLabel.Location = new Point(
            80,
            37
        );
        this.modelLabel.Name = StringLookup.Resolve(
            "ViFn",
            4
        );
        this.modelLabel.Size = new Size(
            217,
            19
        );
        this.modelLabel.TabIndex = 3;
        this.modelLabel.Text = StringLookup.Resolve(
            ":=}<",
            8
        );
        this.modelLabel.Visible = false;
        base.AutoScaleDimensions = new SizeF(
            6f,
            13f
        );
        base.Controls.Add(this.pathLabel);
        base.Controls.Add(this.modelLabel);
        base.Name = StringLookup.Resolve(
            "\\djkom",
            7
        );
        base.Controls.SetChildIndex(
            this.modelLabel,
            0
        );
        base.Controls.SetChildIndex(
            this.pathLabel,
            0
        );
        base.ResumeLayout(false);
    }
}
