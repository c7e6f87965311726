using System;
using System.Drawing;
using System.Windows.Forms;

// Scales the dashboard from its design size to the screen's DPI; LinkLabelPanel centres its picture by ScaleFactor.
public static class ControlLayoutScaler
{
	public static float ScaleFactor { get; private set; } = 1f;

	public static void EnableAutoScale(Control control, Size designSize)
	{
		using (Graphics graphics = control.CreateGraphics())
		{
			ScaleFactor = graphics.DpiX / 96f;
		}
		if (ScaleFactor != 1f)
		{
			control.Scale(new SizeF(ScaleFactor, ScaleFactor));
		}
		control.MinimumSize = new Size((int)(designSize.Width * ScaleFactor), (int)(designSize.Height * ScaleFactor));
	}
}
