using System;
using System.Windows.Forms;

// An item that a scan finds or drops: IsAdded() is true when it was added (TweakerListPanel and DiskUsagePanel
// read it first to know whether a batch adds or removes); GetContextMenu() is its context menu in TweakerListPanel's list.
public interface IResultItem
{
	bool IsAdded();

	ContextMenuStrip GetContextMenu();
}

// A file the folder-usage scan found: its path and size in bytes.
public class DiskItem : EventArgs, IResultItem
{
	public readonly string Path;
	public readonly long Size;
	private readonly bool added;

	public DiskItem(string path, long size, bool added)
	{
		Path = path;
		Size = size;
		this.added = added;
	}

	public bool IsAdded()
	{
		return added;
	}

	public ContextMenuStrip GetContextMenu()
	{
		return new ContextMenuStrip();
	}
}
