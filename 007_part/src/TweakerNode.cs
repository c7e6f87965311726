using System;
using System.Collections.Immutable;
using System.Linq;
using System.Windows.Forms;

// One scanner of a TweakerListPanel: its check box, the results its source found (Found), and the events the panel
// listens to. The source (an ItemBuffer, as DiskUsagePanel uses DirectoryScanner) reports batches of items found
// (IsAdded() true) or gone (IsAdded() false); the node keeps them and passes them on.
public class TweakerNode<T> where T : EventArgs, IResultItem
{
	public ImmutableDictionary<T, bool> Found = ImmutableDictionary<T, bool>.Empty;

	private readonly ItemBuffer<T> source;
	private readonly TweakCheckEdit check = new TweakCheckEdit { AutoSize = true };
	private event EventHandler<BatchEventArgs<T>> itemsAdded;
	private event EventHandler<BatchEventArgs<T>> resultsShown;
	private event EventHandler finished;
	private volatile bool running;

	public TweakerNode(string caption, ItemBuffer<T> source)
	{
		this.source = source;
		check.Text = caption;
		source.AddBatchHandler(OnBatch);
	}

	public void AddItemsAddedHandler(EventHandler<BatchEventArgs<T>> handler) => itemsAdded += handler;

	public void AddFinishedHandler(EventHandler handler) => finished += handler;

	public void AddResultsShownHandler(EventHandler<BatchEventArgs<T>> handler) => resultsShown += handler;

	public Control GetCheckBox() => check;

	public bool IsRunning() => running;

	public int FoundCount() => Found.Count;

	public void SetRunning(bool value) => running = value;

	// Runs the scan (on the calling thread) unless stopped before it starts.
	public void Run(bool inline)
	{
		if (running)
		{
			source.RefreshEntries(false);
		}
		running = false;
		finished?.Invoke(this, EventArgs.Empty);
	}

	// Check: lists what this node has found.
	public void ShowResults()
	{
		if (Found.Count > 0)
		{
			resultsShown?.Invoke(this, new BatchEventArgs<T>(source, Found.Keys.ToArray()));
		}
	}

	public void Stop() => running = false;

	private void OnBatch(object sender, BatchEventArgs<T> e)
	{
		T[] items = e.GetBatch();
		Found = items.Length > 0 && items[0].IsAdded() ? Found.SetItems(items.Select(p => new System.Collections.Generic.KeyValuePair<T, bool>(p, true))) : Found.RemoveRange(items);
		itemsAdded?.Invoke(this, e);
	}
}
