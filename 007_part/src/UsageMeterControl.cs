/*
 * Shows disk-usage figures for one device picked from a Snapshot. UpdateFromSource keeps devices
 * whose Kind equals LocalFixedKind and hides itself if none remain. Otherwise it ranks each device
 * by its highest-Current row passing HasWarning. The chosen device's rows fill the labels, the
 * tooltip, the thumbnail and the ShowWarning and ShowAlert flags that the base class paints.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors;
using MoreLinq;

using System.Linq;

public partial class UsageMeterControl : LinkLabelPanel
{
    private const int LocalFixedKind = 512;

    private float? _freePercent;
    private float? _usedPercent;

    private readonly ToolTipController _toolTipController = new ToolTipController();
    public UsageMeterControl()
    {
        InitializeComponent();
        Title = "Partitions";
    }

    private static bool IsLocalFixedDrive(Device device)
    {
        return (int)device.Kind == LocalFixedKind;
    }

    private static Row GetMaxSizePartition(Device device)
    {
        // Throws from First when no row passes HasWarning, since MaxBy then yields nothing; ties
        // yield several rows and First keeps the earliest.
        return device.Rows.Where(HasWarning).MaxBy(GetPartitionData).First();
    }

    private static bool IsFreeReading(Row data)
    {
        return data.Name == StringLookup.Resolve("", 4);
    }

    private static bool IsUsedReading(Row data)
    {
        return data.Name == StringLookup.Resolve("", 8);
    }

    private static bool IsTotalReading(Row data)
    {
        return data.Name == StringLookup.Resolve("", 1);
    }

    private static bool HasWarning(Row data)
    {
        return data.Name == StringLookup.Resolve("", 5);
    }

    private static float GetPartitionData(Row data)
    {
        return data.Current;
    }

    public void UpdateFromSource(Snapshot source)
    {
        var hddData = source.Devices.Where(IsLocalFixedDrive).ToArray();
        // When no device matches, the control is hidden and the labels keep their previous text.
        Visible = (hddData.Length != 0);
        if (hddData.Length == 0)
        {
            return;
        }

        var worstHdd = hddData.MaxBy(GetMaxSizePartition).First();
        Row[] partitions = worstHdd.Rows;

        var freeReading = partitions.FirstOrDefault(IsFreeReading);
        var usedReading = partitions.FirstOrDefault(IsUsedReading);
        var totalReading = partitions.FirstOrDefault(IsTotalReading);

        // A missing row counts as fully free, zero used and zero total.
        _freePercent = freeReading != null ? freeReading.Current : 100f;
        _usedPercent = usedReading != null ? usedReading.Current : 0f;
        float total = totalReading != null ? totalReading.Current : 0f;

        _PrcFreeHdd.Text = string.Format(StringLookup.Resolve("", 1), _freePercent);
        _PrcUsedHdd.Text = string.Format(StringLookup.Resolve("", 0), _usedPercent);
        _LabelTotal.Text = string.Format("Total (avg.): {0} %", total);

        // Above 50 percent used, an asterisk tooltip is set; otherwise the tooltip is cleared.
        if (_usedPercent > 50)
        {
            _toolTipController.SetToolTipIconType(this, ToolTipIconType.Asterisk);
            _toolTipController.SetToolTip(this, "Space is drained. Free up some.");
        }
        else
        {
            _toolTipController.SetToolTip(this, null);
        }

        float prc;
        if (_freePercent.HasValue)
        {
            prc = _freePercent.Value;
            if (_usedPercent.HasValue)
            {
                // The icon uses the lower of the free reading and 100 minus used, e.g. free 30 and
                // used 75 give 25, which selects hdd_normal1.
                var free = 100 - _usedPercent.Value;
                if (free < prc)
                    prc = free;
            }

            Thumbnail = GetHddImage(prc);
        }

        // Above 75 percent both flags are set; the base OnPaint then draws only the new-item flag.
        ShowWarning = _usedPercent > 50;
        ShowAlert = _usedPercent > 75;
    }

    #region Image
    private Image GetHddImage(float prc)
    {
        var img = ImageLoader.GetBitmap("hdd_normal1");
        // Bounds are exclusive: exactly 80 gives hdd_normal2, exactly 50 gives hdd_normal1.
        if (prc > 80)
            img = ImageLoader.GetBitmap("hdd_normal3");
        else if (prc > 50)
            img = ImageLoader.GetBitmap("hdd_normal2");
        return img;
    }
    #endregion

    #region IDisposable Support
    protected override void Dispose(bool disposing)
    {
        if (disposing && ((components != null)))
        {
            components.Dispose();
        }
        base.Dispose(disposing);
    }
    #endregion
}
