using System;
using System.Windows.Forms;

// The "check state" card: collects its records from the registered sources (BeginLoad); QueueRefresh
// runs that after a delay, unless a load is under way and it is not forced.
public class RecordsPanel : ResultSourceBase<DiskItem>
{
	public void QueueRefresh(int delay, bool force)
	{
		if (IsBusy && !force)
		{
			return;
		}
		if (delay <= 0)
		{
			BeginLoad();
			return;
		}
		var timer = new Timer { Interval = delay };
		timer.Tick += (s, e) =>
		{
			timer.Dispose();
			BeginLoad();
		};
		timer.Start();
	}
}
