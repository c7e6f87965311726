/*
 * Keeps a running count and total size of the disk items a DirectoryScanner reports, and shows
 * them on this panel's labels. Loading the panel, or a change to one particular setting key, calls
 * RefreshDataAsync. That queues Reset on the thread pool. Reset zeroes the totals and starts the
 * scanner. Each batch the scanner raises reaches cleaner_FileFound, which appends it to items and
 * folds it into the totals through ApplyChanges. UpdateUI limits label refreshes to one per 100 ms
 * unless forced, and runs UpdateLabels on the UI thread through Invoke, because the totals are
 * written from non-UI threads.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Threading;
using System.Windows.Forms;
using DevExpress.Utils;
using DevExpress.XtraEditors;

public class DiskUsagePanel : ResultSourceBase<DiskItem>
{
    const double MegaBytes = 1e6;

    long totalSize;

    /// <summary>
    /// Total size after the previous added batch, kept so ApplyChanges can tell when the total
    /// first crosses DirectoryScanner.WarningSize.
    /// </summary>
    long lastSize;

    long totalCount;

    /// <summary>
    /// Time of the last label refresh; the constructor sets it to DateTime.MinValue so the first
    /// UpdateUI call always passes the 100 ms throttle.
    /// </summary>
    DateTime last;

    private readonly DirectoryScanner processor;

    private IContainer components;

    private LabelControl filesSizeLabel;

    private LabelControl filesCountLabel;

    private LabelControl timeLabel;

    private LabelControl dateLabel;

    private LabelControl sizeLabel;

    private LabelControl stateLabel;

    public bool IsBusy
    {
        get
        {
            // Also reports busy while the scanner is still checking, so RefreshDataAsync will not
            // start a second scan over a running one.
            return base.IsBusy || this.processor.IsChecking();
        }
        set { base.IsBusy = value; }
    }

    public DiskUsagePanel()
    {
        this.last = DateTime.MinValue;
        this.InitializeComponent();
        this.processor = new DirectoryScanner(Environment.ExpandEnvironmentVariables(StringLookup.Resolve(
            "Q",
            1
        ))[0] + StringLookup.Resolve(
            "A>D1",
            4
        ));
        this.Title = StringLookup.Resolve(
            "_GS<hjkwZG",
            0
        );
        this.Thumbnail = ImageLoader.GetBitmap(StringLookup.Resolve(
            "",
            3
        ));
        this.Load += new EventHandler(this.DiskUsagePanel_Load);
        SettingsStore.AddChangedHandler(new EventHandler<CatalogChangedArgs>(this.DiskUsagePanel_FSChanged));
        this.Cleaned += new EventHandler(this.DiskUsagePanel_Cleaned);
        this.UpdateStateLabel();
    }

    private void DiskUsagePanel_Load(object sender, EventArgs e)
    {
        if (base.DesignMode)
        {
            return;
        }
        this.RefreshDataAsync(true, false);
    }

    public void RefreshDataAsync(bool reset, bool forced = false)
    {
        // On an initial reset the worker waits 5 seconds before Reset; a refresh from a setting
        // change skips the wait.
        ThreadStart findWork = delegate
        {
            if (reset)
            {
                Thread.Sleep(5000);
            }
            this.Reset();
        };
        this.UpdateStateLabel();
        // The refresh is skipped when busy or when the setting reads false (true if absent),
        // unless forced overrides both.
        if (this.IsBusy || !SettingsStore.GetValue<bool>(StringLookup.Resolve(
            "ZVUAL/OFVI",
            7
        ), true))
        {
            if (!forced)
            {
                return;
            }
        }
        ThreadPool.QueueUserWorkItem(delegate(object _)
        {
            findWork();
        });
    }

    private void UpdateStateLabel()
    {
        this.filesSizeLabel.Text = this.DateCaption(SettingsStore.GetValue<DateTime>(StringLookup.Resolve(
            "ZVUAL/]Jp/Z_ba",
            3
        ), DateTime.MinValue));
    }

    /// <summary>
    /// Totals are zeroed before RefreshEntries starts, so incoming batches accumulate from zero
    /// rather than onto an earlier scan's figures.
    /// </summary>
    private void Reset()
    {
        items = items.Clear();
        totalSize = 0L;
        totalCount = 0L;
        SourceRegistry.Register(this.processor);
        base.ForwardWarnings(this.processor);
        this.processor.AddBatchHandler(
            new EventHandler<BatchEventArgs<DiskItem>>(this.cleaner_FileFound));
        this.processor.RefreshEntries(false);
        this.UpdateUI(false);
    }

    protected override void ApplyChanges(DiskItem[] batch)
    {
        if (batch.Length == 0)
        {
            return;
        }
        // The whole batch is treated as added or removed according to its first item only.
        if (batch.First<DiskItem>()
            .IsAdded())
        {
            this.totalSize += batch.Sum<DiskItem>(new Func<DiskItem, long>(
                DiskUsagePanel.ItemSize
            ));
            this.totalCount += batch.Length;
            // Invalidate runs only on an upward crossing. For example, if lastSize is below
            // WarningSize and this batch lifts totalSize to or past it, the panel repaints once;
            // later batches above the limit do not repaint again.
            if (this.lastSize < DirectoryScanner.WarningSize && this.totalSize >= DirectoryScanner.WarningSize)
            {
                this.Invalidate();
            }
            this.lastSize = this.totalSize;
        }
        else
        {
            this.totalSize -= batch.Sum<DiskItem>(new Func<DiskItem, long>(
                DiskUsagePanel.ItemSize
            ));
            this.totalCount -= batch.Length;
        }
        // Clamping keeps the count and size at zero or above when removals exceed what was
        // counted.
        this.totalSize = (this.totalSize < 0L ? 0L : this.totalSize);
        this.totalCount = (this.totalCount < 0L ? 0L : this.totalCount);
        this.UpdateUI(false);
    }

    private void UpdateUI(bool force = false)
    {
        MethodInvoker updateAction = null;
        try
        {
            // An update within 100 ms of the previous one is dropped unless forced; the Cleaned
            // handler forces one so the final state still appears.
            if (!force && this.last > DateTime.Now.AddMilliseconds(-100.0))
            {
                return;
            }
            ((LinkLabelPanel)this).ShowWarning = this.totalSize >= DirectoryScanner.WarningSize;
            if (updateAction == null)
            {
                updateAction = new MethodInvoker(this.UpdateLabels);
            }
            // Invoke blocks until UpdateLabels has run on the UI thread; any exception is logged
            // and not rethrown, and last then keeps its old value.
            base.Invoke(updateAction);
            this.last = DateTime.Now;
        }
        catch (Exception ex)
        {
            ErrorLogger.WriteToEventLog(ex);
        }
    }

    protected override void Dispose(bool disposing)
    {
        if (disposing && this.components != null)
        {
            this.components.Dispose();
        }
        if (disposing)
        {
            // The store's Changed event would otherwise keep a reference to this disposed panel
            // and keep calling it.
            SettingsStore.Changed -= this.DiskUsagePanel_FSChanged;
        }
        base.Dispose(disposing);
    }

    private void InitializeComponent()
    {
        this.filesSizeLabel = new LabelControl();
        this.filesCountLabel = new LabelControl();
        this.timeLabel = new LabelControl();
        this.dateLabel = new LabelControl();
        this.sizeLabel = new LabelControl();
        this.stateLabel = new LabelControl();
        this.SuspendLayout();
        this.filesSizeLabel.AllowHtmlString = true;
        this.filesSizeLabel.Appearance.Font =
            new Font(
                StringLookup.Resolve(
                    "bE[q[kfocumty",
                    8
                ),
                14f
            );
        this.filesSizeLabel.Appearance.TextOptions.VAlignment =
            DevExpress.Utils.VertAlignment.Top;
        this.filesSizeLabel.AutoSizeMode = LabelAutoSizeMode.None;
        this.filesSizeLabel.Location = new Point(
            148,
            60
        );
        this.filesSizeLabel.Name = StringLookup.Resolve(
            "hxgs",
            3
        );
        this.filesSizeLabel.Size = new Size(
            171,
            27
        );
        this.filesSizeLabel.TabIndex = 14;
        this.filesSizeLabel.Text = StringLookup.Resolve(
            "33",
            0
        );
        this.filesCountLabel.AllowHtmlString = true;
        this.filesCountLabel.Appearance.Font =
            new Font(
                StringLookup.Resolve(
                    "gzdcjOk",
                    4
                ),
                10f
            );
        this.filesCountLabel.Location = new Point(
            207,
            39
        );
        this.filesCountLabel.Name = StringLookup.Resolve(
            "Xyhv#>2/",
            2
        );
        this.filesCountLabel.Size = new Size(
            23,
            18
        );
        this.filesCountLabel.TabIndex = 13;
        this.filesCountLabel.Text = StringLookup.Resolve(
            "O&<a;}Dxq",
            1
        );
        this.timeLabel.AllowHtmlString = true;
        this.timeLabel.Appearance.Font =
            new Font(
                StringLookup.Resolve(
                    "T^[Q",
                    8
                ),
                14f
            );
        this.timeLabel.Appearance.TextOptions.VAlignment =
            DevExpress.Utils.VertAlignment.Top;
        this.timeLabel.AutoSizeMode = LabelAutoSizeMode.None;
        this.timeLabel.Location = new Point(
            237,
            34
        );
        this.timeLabel.Name = StringLookup.Resolve(
            "Xwh|",
            0
        );
        this.timeLabel.Size = new Size(
            110,
            27
        );
        this.timeLabel.TabIndex = 12;
        this.timeLabel.Text = StringLookup.Resolve(
            "znnzopjpkz",
            1
        );
        this.dateLabel.AllowHtmlString = true;
        this.dateLabel.Appearance.Font =
            new Font(
                StringLookup.Resolve(
                    "\\P-(w.D.sI(F.E",
                    5
                ),
                10f
            );
        this.dateLabel.Location = new Point(
            79,
            39
        );
        this.dateLabel.Name = StringLookup.Resolve(
            "Whiu",
            1
        );
        this.dateLabel.Size = new Size(
            54,
            18
        );
        this.dateLabel.TabIndex = 11;
        this.dateLabel.Text = StringLookup.Resolve(
            "<{3jgj",
            3
        );
        this.sizeLabel.AllowHtmlString = true;
        this.sizeLabel.Appearance.Font =
            new Font(
                StringLookup.Resolve(
                    "R>.?.N)?",
                    0
                ),
                14f
            );
        this.sizeLabel.Appearance.TextOptions.VAlignment =
            DevExpress.Utils.VertAlignment.Top;
        this.sizeLabel.AutoSizeMode = LabelAutoSizeMode.None;
        this.sizeLabel.Location = new Point(
            142,
            34
        );
        this.sizeLabel.Name = StringLookup.Resolve(
            "Vwnu!",
            2
        );
        this.sizeLabel.Size = new Size(
            69,
            27
        );
        this.sizeLabel.TabIndex = 10;
        this.sizeLabel.Text = StringLookup.Resolve(
            "_GS<h",
            4
        );
        this.stateLabel.AllowHtmlString = true;
        this.stateLabel.Appearance.Font =
            new Font(
                StringLookup.Resolve(
                    "bE[q[kfocumty",
                    8
                ),
                10f
            );
        this.stateLabel.Location = new Point(
            79,
            65
        );
        this.stateLabel.Name = StringLookup.Resolve(
            "QouoXiol",
            7
        );
        this.stateLabel.Size = new Size(
            60,
            18
        );
        this.stateLabel.TabIndex = 15;
        this.stateLabel.Text = StringLookup.Resolve(
            "<{3jgj",
            3
        );
        base.AutoScaleDimensions = new SizeF(
            6f,
            13f
        );
        base.AutoScaleMode = AutoScaleMode.Font;
        base.Controls.Add(this.stateLabel);
        base.Controls.Add(this.filesSizeLabel);
        base.Controls.Add(this.filesCountLabel);
        base.Controls.Add(this.timeLabel);
        base.Controls.Add(this.dateLabel);
        base.Controls.Add(this.sizeLabel);
        base.Name = StringLookup.Resolve(
            "HlgHgm",
            3
        );
        base.Size = new Size(
            352,
            101
        );
        this.ResumeLayout(false);
        this.PerformLayout();
    }

    private void DiskUsagePanel_FSChanged(object sender, CatalogChangedArgs e)
    {
        // Only the one key matches; other setting changes are ignored. A match refreshes without
        // the startup delay and without forcing.
        if (e.GetKey() != StringLookup.Resolve(
            "8>4r",
            8
        ))
        {
            return;
        }
        this.RefreshDataAsync(false, false);
    }

    private void DiskUsagePanel_Cleaned(object sender, EventArgs e)
    {
        this.UpdateUI(true);
    }

    /// <summary>
    /// The batch is stored in items before the totals change, so the list and the totals move
    /// together.
    /// </summary>
    private void cleaner_FileFound(object sender, BatchEventArgs<DiskItem> e)
    {
        this.items = this.items.AddRange(e.GetBatch());
        this.ApplyChanges(e.GetBatch());
    }

    private static long ItemSize(DiskItem item)
    {
        return item.Size;
    }

    /// <summary>
    /// The count is formatted with the invariant culture, so it shows no culture-specific digit
    /// grouping.
    /// </summary>
    private void UpdateLabels()
    {
        this.sizeLabel.Text =
            this.totalCount.ToString(
                CultureInfo.InvariantCulture
            );
        LabelControl label = this.timeLabel;
        string text;
        // Sizes below 1e9 bytes are divided by 1e6, so 450,000,000 gives 450; larger sizes are
        // divided by 1e9, so 2,500,000,000 gives 2.5.
        if (!(this.totalSize < 1e+09))
        {
            text = string.Format(
                StringLookup.Resolve(
                    "",
                    7
                ),
                this.totalSize / 1000d / 1e+06
            );
        }
        else
        {
            text = string.Format(
                StringLookup.Resolve(
                    "0B",
                    8
                ),
                this.totalSize / 1e+06
            );
        }
        label.Text = text;
    }
}
