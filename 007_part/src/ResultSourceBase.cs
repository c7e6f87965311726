/*
 * Base for panels that load result items through a ResultChannel and expose IsBusy plus
 * completion, warning, alert and cleanup events. BeginLoad marks the panel busy and runs a channel
 * over the current items. On each batch, this panel's warning and alert handlers are attached to
 * that batch's source on the UI thread, and channel completion clears IsBusy.
 */
using System;
using System.Collections.Immutable;
using System.Windows.Forms;

public abstract class ResultSourceBase<T> : LinkLabelPanel where T : EventArgs, IResultItem
{
    public bool IsBusy { get; set; }

    public event EventHandler Completed;

    public event EventHandler ShowWarning;

    public event EventHandler ShowAlert;

    public event EventHandler Cleaned;

    protected virtual void ApplyChanges(T[] batch)
    {
    }

    protected ImmutableList<T> items = ImmutableList<T>.Empty;

    protected ResultSourceBase()
    {
    }

    public void BeginLoad()
    {
        IsBusy = true;
        var channel = new ResultChannel<T>(items);
        channel.SubscribeBatch(new EventHandler<BatchEventArgs<T>>(OnBatchReceived));
        channel.SubscribeCompleted(new EventHandler(OnChannelCompleted));
        channel.Run(true);
    }

    protected void ForwardWarnings(BatchSource<T> source)
    {
        if (ShowWarning != null)
        {
            source.AddWarningHandler(ShowWarning);
        }

        if (ShowAlert != null)
        {
            source.AddAlertHandler(ShowAlert);
        }
    }

    private void OnBatchReceived(object sender, BatchEventArgs<T> e)
    {
        Invoke(new MethodInvoker(() => ForwardWarnings(e.GetSource())));
    }

    private void OnChannelCompleted(object sender, EventArgs e)
    {
        IsBusy = false;
        if (Completed != null)
        {
            // Items are cleared only when something listens to Completed; Cleaned is raised either
            // way.
            items = items.Clear();
            Completed(null, EventArgs.Empty);
        }
        Cleaned?.Invoke(this, EventArgs.Empty);
    }
}
