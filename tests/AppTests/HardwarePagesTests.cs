using System;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using DevExpress.XtraEditors;
using Xunit;

public class HardwarePagesTests
{
	private const BindingFlags Private = BindingFlags.NonPublic | BindingFlags.Instance;

	[Fact]
	public void ProfileDetailsPanel_ShowsTheSnapshotsMachineMemoryAndProcessor()
	{
		Snapshot snapshot = Take();
		var page = new ProfileDetailsPanel(snapshot);

		Assert.Equal(snapshot.BiosInfo.Name, Field<TextEdit>(page, "nameTextEdit").Text);
		Assert.Equal("8192 MB", Field<TextEdit>(page, "memoryExistingTextEdit").Text);
		Assert.Equal("Test CPU", Field<TextEdit>(page, "osDiskTextEdit").Text);
	}

	[Fact]
	public void ReportView_OneGroupPerDeviceAndDetailPageInFahrenheit()
	{
		Snapshot snapshot = Take();
		var report = new ReportView(snapshot);
		var groups = Field<System.Collections.Generic.List<GroupControl>>(report, "groups");

		Assert.Equal(2, groups.Count);
		Assert.All(groups, g => Assert.Equal(2, g.Controls.OfType<ReportRow>().Count()));
		Assert.Equal("45.0°C, 113.0°F", Field<TextEdit>(new PageDetailsControl(snapshot, 0), "currentTempEdit").Text);
	}

	[Fact]
	public void PageChartControl_ScalesClocksIn500StepsAndTemperaturesTo120()
	{
		var chart = new PageChartControl();
		chart.SetPages(Take().ItemInfos[0]);
		typeof(PageChartControl).GetField("meterImage", Private).SetValue(chart, new Bitmap(40, 120));
		typeof(PageChartControl).GetField("meterWidth", Private).SetValue(chart, 40);
		typeof(PageChartControl).GetField("meterHeight", Private).SetValue(chart, 120);
		var bitmap = new Bitmap(200, 200);
		using (Graphics graphics = Graphics.FromImage(bitmap))
		{
			graphics.Clear(Color.White);
			typeof(PageChartControl).GetMethod("OnPaintChart", Private).Invoke(chart, new object[] { chart, new PaintEventArgs(graphics, new Rectangle(0, 0, 200, 200)) });
		}

		Assert.Equal(3000f, (float)typeof(PageChartControl).GetField("valueScale", Private).GetValue(chart));
		Assert.Equal(Color.Red.ToArgb(), bitmap.GetPixel(60, 70).ToArgb());
		Assert.Equal(Color.Green.ToArgb(), bitmap.GetPixel(60, 130).ToArgb());
	}

	[Fact]
	public void TempFilesPanel_RunListsFoundFilesAndRaisesStartedStopped()
	{
		string folder = Path.Combine(Path.GetTempPath(), "h8-" + Guid.NewGuid().ToString("N"));
		Directory.CreateDirectory(folder);
		File.WriteAllText(Path.Combine(folder, "a.tmp"), "a");
		File.WriteAllText(Path.Combine(folder, "b.tmp"), "b");
		try
		{
			var panel = new TempFilesPanel();
			foreach (var check in All(panel).OfType<TweakCheckEdit>())
				check.Checked = true;
			int started = 0;
			var stopped = new ManualResetEvent(false);
			panel.Started += (s, e) => started++;
			panel.Stopped += (s, e) => stopped.Set();

			panel.StartRun();

			Assert.True(stopped.WaitOne(60000));
			Assert.Equal(1, started);
			var paths = All(panel).OfType<ListView>().Single().Items.Cast<ListViewItem>().Select(i => i.Text).ToList();
			Assert.Contains(Path.Combine(folder, "a.tmp"), paths);
			Assert.Contains(Path.Combine(folder, "b.tmp"), paths);
		}
		finally
		{
			Directory.Delete(folder, true);
		}
	}

	[Fact]
	public void SkinPreviewPanel_ToggleWritesItsSetting()
	{
		SkinPreviewPanel row = All(new ConfigurationPanel()).OfType<SkinPreviewPanel>().First();
		bool before = SettingsStore.GetValue<bool>(row.Details.GetName(), true);
		try
		{
			row.Tweaker.Checked = !row.Tweaker.Checked;

			Assert.Equal(row.Tweaker.Checked, SettingsStore.GetValue<bool>(row.Details.GetName(), true));
			Assert.NotEqual(before, row.Tweaker.Checked);
		}
		finally
		{
			SettingsStore.SetValue<bool>(row.Details.GetName(), before);
		}
	}

	private static T Field<T>(object owner, string name) => (T)owner.GetType().GetField(name, Private).GetValue(owner);

	private static System.Collections.Generic.IEnumerable<Control> All(Control parent) =>
		parent.Controls.Cast<Control>().SelectMany(c => new[] { c }.Concat(All(c)));

	private static Snapshot Take()
	{
		using (var monitor = new HardwareMonitor())
		{
			typeof(HardwareMonitor).GetField("monitor", Private).SetValue(monitor, new SensorMonitor());
			return monitor.TakeSnapshot();
		}
	}

	// The device stand-in with two sensor devices (the first a memory device, whose Current sensor the chart reads as
	// a processor's temperature), one socket of one 2600 MHz core and one disk at 45 °C.
	private class SensorMonitor : NativeMonitor
	{
		public override void d() { }
		public override string t() => "8192 MB";
		public override string k() => "Test CPU";
		public override int f() => 1;
		public override string e(int socket) => "";
		public override string f(int socket) => "";
		public override int d(int socket) => 0;
		public override int d(int socket, int cpu) => 0;
		public override int l(int socket) => 0;
		public override float j(int socket) => 2600f;
		public override int c(int socket) => 1;
		public override float c(int socket, int cpu) => 2599.96f;
		public override int ah() => 2;
		public override string ag(int device) => "Device " + device;
		public override int ah(int device) => device == 0 ? (int)DeviceType.Memory : (int)DeviceType.Motherboard;
		public override int i(int device, int sensorType) => sensorType == (int)SensorType.Current || sensorType == (int)SensorType.Temperature ? 1 : 0;
		public override bool a(int device, int sensor, int sensorType, ref string name, ref int value, ref float current, ref float min, ref float max)
		{
			name = "Sensor " + sensorType;
			current = 60f;
			min = 30f;
			max = 90f;
			return true;
		}
		public override int ae() => 1;
		public override string nc(int disk) => "Disk";
		public override string aa(int disk) => "/dev/test";
		public override bool c(int disk, ref int rotationRate) => false;
		public override int ab(int disk) => 0;
		public override float h(int disk, int kind) => kind == 0 ? 45f : 0f;
	}
}
