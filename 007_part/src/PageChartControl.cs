/*
 * Draws one vertical gauge per part of an ItemInfo report, side by side. Each gauge shows the
 * part's Clock as a black bar against a clock scale and, when the part has a sensor, its current,
 * minimum and maximum readings against a 0–120 degree scale. SetPages stores the report and page
 * limit, then invalidates, so OnPaintChart does all the drawing. On its first paint it loads the
 * gauge background image, and it resizes the control to fit the pages. The clock scale in
 * valueScale is shared across paints and only grows; clicking opens a modal settings dialog.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

public class PageChartControl : System.Windows.Forms.UserControl
{
	private const int ScaleMax = 120;

	private const int PageWidth = 100;

	private const int EdgeMargin = 10;

	private Image meterImage;

	private int meterWidth;

	private int meterHeight;

	/// <summary>
	/// Report painted by OnPaintChart; while null, painting stops right after the image load.
	/// </summary>
	private ItemInfo report;

	/// <summary>
	/// Upper bound of the clock scale, raised during painting and never lowered, so all gauges
	/// share it and it carries over to later reports.
	/// </summary>
	private float valueScale;

	private bool limitPages;

	private IContainer components;

	private void OnPaintChart(object sender, PaintEventArgs e)
	{
		if (base.DesignMode)
		{
			return;
		}
		if (meterImage == null)
		{
			// The image size fixes the gauge height and width used by every scale, bar and marker
			// position below.
			meterImage = ImageLoader.GetBitmap(StringLookup.Resolve("DginGru'~y},v|z}blMzm{x", 4));
			meterWidth = meterImage.Width;
			meterHeight = meterImage.Height;
		}
		if (report == null)
		{
			return;
		}
		Font font = new Font(FontFamily.GenericSansSerif, 7f);
		Graphics graphics = e.Graphics;
		bool fahrenheit = SettingsStore.GetValue<bool>(StringLookup.Resolve("", 1), false);
		// With limitPages set, at most four gauges are drawn; for example, six parts give four
		// gauges and a control 400 pixels wide.
		int pageCount = (report.Parts.Length <= 4 || !limitPages ? report.Parts.Length : 4);
		Size = new Size(PageWidth * pageCount, base.Size.Height);
		Point location = default(Point);
		for (int i = 0; i < pageCount; i++)
		{
			location = new Point(30 + PageWidth * i, 40);
			int frequency = report.__n5feceb66ffc86f38d952786c();
			float value = report.Parts[i].Clock;
			if (valueScale < value)
			{
				// Rounds up to the next multiple of 500 strictly above the value: 1730 gives 2000,
				// and 1500 also gives 2000.
				valueScale = value - value % 500f + 500f;
			}
			graphics.DrawImage(meterImage, location);
			Brush black = Brushes.Black;
			Brush gray = Brushes.Gray;
			Brush brush = Brushes.Gray;
			Font font1 = new Font(this.Font, FontStyle.Bold);
			graphics.DrawString(string.Concat(StringLookup.Resolve("*a}p", 8), i + 1), font1, black, (float)location.X, (float)(location.Y - 35));
			font1.Dispose();
			string caption = string.Concat(value, StringLookup.Resolve("Pw", 6));
			if (report.Parts[i].Sensor != null)
			{
				// When the boolean setting is true, the sensor reading is converted with
				// ToFahrenheit; otherwise it is truncated to whole degrees.
				string temperatureText = (!fahrenheit ? string.Concat((int)report.Parts[i].Sensor.Current, StringLookup.Resolve("Pw", 7)) : string.Concat(PageChartControl.ToFahrenheit(report.Parts[i].Sensor.Current), StringLookup.Resolve("Pw", 7)));
				caption = string.Concat(caption, StringLookup.Resolve("Pw", 7), temperatureText);
			}
			int captionWidth = TextMeasure.TextWidth(font, caption);
			graphics.DrawString(caption, font, black, (float)(location.X + 20 - captionWidth / 2), (float)(location.Y - 23));
			int tickSpacing = meterHeight / 5;
			// Six labels from 0 up to valueScale, a fifth of the image height apart, right-aligned
			// just left of the gauge.
			for (int j = 0; j <= 5; j++)
			{
				float clock = j * valueScale / 5f;
				string clockLabel = clock.ToString();
				if (j == 0)
				{
					clockLabel = string.Concat(clockLabel, StringLookup.Resolve("aJR", 3));
				}
				int labelWidth = TextMeasure.TextWidth(font, clockLabel);
				graphics.DrawString(clockLabel, font, gray, (float)(location.X - labelWidth), (float)(meterHeight + location.Y - tickSpacing * j - 5));
			}
			// The marker is drawn only when the returned value fits on the current scale; y is
			// measured up from the gauge bottom.
			if (frequency <= valueScale)
			{
				float y = location.Y + meterHeight - frequency * meterHeight / valueScale;
				graphics.DrawLine(Pens.Black, (float)(location.X + 7), y, (float)(location.X + meterWidth / 2), y);
			}
			tickSpacing = meterHeight / 6;
			for (int k = 0; k <= 6; k++)
			{
				// Integer steps of 120/6, giving 0, 20, 40 and so on up to 120.
				int degrees = k * ScaleMax / 6;
				string degreeLabel = (!fahrenheit ? degrees.ToString() : PageChartControl.ToFahrenheit(degrees).ToString());
				if (k == 0)
				{
					degreeLabel = string.Concat(degreeLabel, (!fahrenheit ? StringLookup.Resolve("a", 0) : StringLookup.Resolve("a_", 0)));
				}
				graphics.DrawString(degreeLabel, font, brush, (float)(location.X + meterWidth + 7), (float)(meterHeight + location.Y - tickSpacing * k - 5));
			}
			// The bar top is proportional to Clock over valueScale, so a part at the scale maximum
			// reaches the top of the image.
			float y1 = (int)(location.Y + meterHeight - value * meterHeight / valueScale);
			int barX = location.X + meterWidth / 2 + 2;
			using (System.Drawing.Pen pen = new System.Drawing.Pen(Color.Black, 6f))
			{
				graphics.DrawLine(pen, (float)barX, (float)(location.Y + meterHeight), (float)barX, y1);
			}
			if (report.Parts[i].Sensor != null)
			{
				float temperature = report.Parts[i].Sensor.Current;
				y1 = location.Y + meterHeight - report.Parts[i].Sensor.Max * meterHeight / 120f;
				graphics.DrawLine(Pens.Red, (float)(location.X + meterWidth / 2 + 5), y1, (float)(location.X + meterWidth - 4), y1);
				graphics.DrawString((!fahrenheit ? report.Parts[i].Sensor.Max : PageChartControl.ToFahrenheit(report.Parts[i].Sensor.Max)).ToString(), font, Brushes.Red, (float)(location.X + meterWidth - 4), y1 - 12f);
				y1 = location.Y + meterHeight - report.Parts[i].Sensor.Min * meterHeight / 120f;
				graphics.DrawLine(Pens.Green, (float)(location.X + meterWidth / 2 + 5), y1, (float)(location.X + meterWidth - 4), y1);
				graphics.DrawString((!fahrenheit ? report.Parts[i].Sensor.Min : PageChartControl.ToFahrenheit(report.Parts[i].Sensor.Min)).ToString(), font, Brushes.Green, (float)(location.X + meterWidth - 4), y1);
				// Readings above 120 are clamped to 120 so the red bar stays within the gauge.
				float shownTemperature = (temperature <= 120f ? temperature : 120f);
				y1 = (int)(location.Y + meterHeight - shownTemperature * meterHeight / 120f);
				barX = location.X + meterWidth / 2 + 4;
				using (System.Drawing.Pen pen = new System.Drawing.Pen(Color.Red, 2f))
				{
					graphics.DrawLine(pen, (float)barX, (float)(location.Y + meterHeight), (float)barX, y1);
				}
			}
		}
		font.Dispose();
	}

	private static int ToFahrenheit(float celsius)
	{
		// Celsius to Fahrenheit, truncated toward zero: 100 gives 212 and 37.5 gives 99.
		return (int)((double)celsius * 9 / 5 + 32);
	}

	private void OnChartClick(object sender, EventArgs e)
	{
		new SettingsForm().ShowDialog();
	}

	public void SetPages(ItemInfo deviceReport, bool limit = false)
	{
		// Only stores state; the drawing happens on the Paint that Invalidate triggers.
		this.limitPages = limit;
		report = deviceReport;
		Invalidate();
	}

	public PageChartControl()
	{
		this.InitializeComponent();
	}

	protected override void Dispose(bool disposing)
	{
		if (disposing && components != null)
		{
			components.Dispose();
		}
		base.Dispose(disposing);
	}

	private void InitializeComponent()
	{
		base.SuspendLayout();
		base.AutoScaleDimensions = new SizeF(6f, 13f);
		base.AutoScaleMode = AutoScaleMode.Font;
		this.BackColor = SystemColors.Control;
		this.Cursor = Cursors.Hand;
		base.DoubleBuffered = true;
		base.Name = StringLookup.Resolve("\"NuBbNWCrM", 5);
		base.Size = new System.Drawing.Size(410, 248);
		this.Paint += new PaintEventHandler(this.OnPaintChart);
		this.Click += new EventHandler(this.OnChartClick);
		base.ResumeLayout(false);
	}
}
