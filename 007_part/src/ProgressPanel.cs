using System.Windows.Forms;

// The moving bar of WaitDialog: a() starts it, b() stops it (b is called from the worker thread).
public class ProgressPanel : Panel
{
	private readonly ProgressBar bar = new ProgressBar { Dock = DockStyle.Fill, Style = ProgressBarStyle.Marquee, MarqueeAnimationSpeed = 0 };

	public ProgressPanel()
	{
		Controls.Add(bar);
	}

	public void a()
	{
		bar.MarqueeAnimationSpeed = 30;
	}

	public void b()
	{
		if (bar.InvokeRequired)
		{
			bar.BeginInvoke(new MethodInvoker(b));
			return;
		}
		bar.MarqueeAnimationSpeed = 0;
	}
}
