using System;
using System.Collections.Immutable;
using System.Linq;
using System.Windows.Forms;

// One scanner of a TweakerListPanel: its check box (c), the results its source found (f), and the events the panel
// listens to. The source (an ItemBuffer, as DiskUsagePanel uses DirectoryScanner) reports batches of items found
// (f() true) or gone (f() false); the node keeps them and passes them on.
public class TweakerNode<T> where T : EventArgs, IResultItem
{
	public ImmutableDictionary<T, bool> f = ImmutableDictionary<T, bool>.Empty;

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

	public void a(EventHandler<BatchEventArgs<T>> handler) => itemsAdded += handler;

	public void c(EventHandler handler) => finished += handler;

	public void c(EventHandler<BatchEventArgs<T>> handler) => resultsShown += handler;

	public Control c() => check;

	public bool d() => running;

	public int e() => f.Count;

	public void a(bool value) => running = value;

	// Runs the scan (on the calling thread) unless stopped before it starts.
	public void b(bool inline)
	{
		if (running)
		{
			source.RefreshEntries(false);
		}
		running = false;
		finished?.Invoke(this, EventArgs.Empty);
	}

	// Check: lists what this node has found.
	public void g()
	{
		if (f.Count > 0)
		{
			resultsShown?.Invoke(this, new BatchEventArgs<T>(source, f.Keys.ToArray()));
		}
	}

	public void i() => running = false;

	private void OnBatch(object sender, BatchEventArgs<T> e)
	{
		T[] items = e.a();
		f = items.Length > 0 && items[0].f() ? f.SetItems(items.Select(p => new System.Collections.Generic.KeyValuePair<T, bool>(p, true))) : f.RemoveRange(items);
		itemsAdded?.Invoke(this, e);
	}
}
