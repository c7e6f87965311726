using System.Windows.Forms;

// The moving bar of WaitDialog: Start() starts it, Stop() stops it (Stop is called from the worker thread).
public class ProgressPanel : Panel
{
	private readonly ProgressBar bar = new ProgressBar { Dock = DockStyle.Fill, Style = ProgressBarStyle.Marquee, MarqueeAnimationSpeed = 0 };

	public ProgressPanel()
	{
		Controls.Add(bar);
	}

	public void Start()
	{
		bar.MarqueeAnimationSpeed = 30;
	}

	public void Stop()
	{
		if (bar.InvokeRequired)
		{
			bar.BeginInvoke(new MethodInvoker(Stop));
			return;
		}
		bar.MarqueeAnimationSpeed = 0;
	}
}
