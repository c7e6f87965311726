using System;
using System.Collections.Generic;
using System.Collections.Immutable;
using System.Linq;
using System.Threading;

// A source of result batches; the cards hang their ShowWarning/ShowAlert handlers on it.
public abstract class BatchSource<T> where T : EventArgs, IResultItem
{
	protected event EventHandler Warning;
	protected event EventHandler Alert;

	public void AddWarningHandler(EventHandler handler)
	{
		Warning -= handler;
		Warning += handler;
	}

	public void AddAlertHandler(EventHandler handler)
	{
		Alert -= handler;
		Alert += handler;
	}

	protected void RaiseWarning()
	{
		Warning?.Invoke(this, EventArgs.Empty);
	}

	protected void RaiseAlert()
	{
		Alert?.Invoke(this, EventArgs.Empty);
	}
}

// A source that keeps what its check found and reports it in batches.
public abstract class ItemBuffer<T> : BatchSource<T> where T : EventArgs, IResultItem
{
	private event EventHandler<BatchEventArgs<T>> Batch;
	private volatile bool checking;
	protected readonly List<T> buffer = new List<T>();

	public bool IsChecking()
	{
		return checking;
	}

	public void AddBatchHandler(EventHandler<BatchEventArgs<T>> handler)
	{
		Batch -= handler;
		Batch += handler;
	}

	// Runs the check again (on a worker thread when async).
	public void RefreshEntries(bool async)
	{
		if (async)
		{
			ThreadPool.QueueUserWorkItem(_ => RefreshEntries(false));
			return;
		}
		checking = true;
		try
		{
			buffer.Clear();
			Check();
		}
		catch (Exception ex)
		{
			ErrorLogger.WriteToEventLog(ex);
			RaiseAlert();
		}
		finally
		{
			checking = false;
		}
	}

	protected abstract void Check();

	protected void AddBatch(T[] batch)
	{
		buffer.AddRange(batch);
		Batch?.Invoke(this, new BatchEventArgs<T>(this, batch));
	}
}

public class BatchEventArgs<T> : EventArgs where T : EventArgs, IResultItem
{
	private readonly BatchSource<T> source;
	private readonly T[] batch;

	public BatchEventArgs(BatchSource<T> source, T[] batch)
	{
		this.source = source;
		this.batch = batch;
	}

	public BatchSource<T> GetSource()
	{
		return source;
	}

	public T[] GetBatch()
	{
		return batch;
	}

	public T[] a()
	{
		return batch;
	}
}

// The sources the dashboard cards collect from.
public interface ISourceRegistrable
{
}

public static class SourceRegistry
{
	private static ImmutableList<ISourceRegistrable> sources = ImmutableList<ISourceRegistrable>.Empty;

	public static void Register(ISourceRegistrable source)
	{
		if (!sources.Contains(source))
		{
			sources = sources.Add(source);
		}
	}

	public static IEnumerable<BatchSource<T>> Sources<T>() where T : EventArgs, IResultItem
	{
		return sources.OfType<BatchSource<T>>();
	}
}

// Hands a card's items to every registered source of their kind, one batch each, then reports completion.
public class ResultChannel<T> where T : EventArgs, IResultItem
{
	private readonly ImmutableList<T> items;
	private event EventHandler<BatchEventArgs<T>> Batch;
	private event EventHandler Completed;

	public ResultChannel(ImmutableList<T> items)
	{
		this.items = items;
	}

	public void SubscribeBatch(EventHandler<BatchEventArgs<T>> handler)
	{
		Batch += handler;
	}

	public void SubscribeCompleted(EventHandler handler)
	{
		Completed += handler;
	}

	public void Run(bool async)
	{
		if (async)
		{
			ThreadPool.QueueUserWorkItem(_ => Run(false));
			return;
		}
		try
		{
			foreach (BatchSource<T> source in SourceRegistry.Sources<T>())
			{
				Batch?.Invoke(this, new BatchEventArgs<T>(source, items.ToArray()));
			}
		}
		catch (Exception ex)
		{
			ErrorLogger.WriteToEventLog(ex);
		}
		Completed?.Invoke(this, EventArgs.Empty);
	}
}
