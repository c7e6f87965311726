using System;
using System.IO;
using System.Linq;
using System.Reflection;
using Xunit;

public class HardwareTests
{
	[Fact]
	public void TakeSnapshot_ReportsThisMachinesProcessorsMemoryAndDisks()
	{
		string[][] cpus = File.ReadAllText("/proc/cpuinfo").Split(new[] { "\n\n" }, StringSplitOptions.RemoveEmptyEntries).Select(b => b.Split('\n')).ToArray();
		Func<string[], string, string> field = (lines, name) => lines.First(l => l.Split(':')[0].Trim() == name).Split(':')[1].Trim();
		long memTotalKb = long.Parse(File.ReadAllLines("/proc/meminfo").First(l => l.StartsWith("MemTotal:")).Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries)[1]);
		using (var monitor = new HardwareMonitor())
		{
			Snapshot snapshot = monitor.TakeSnapshot();

			Assert.Equal(cpus.Select(c => field(c, "physical id")).Distinct().Count(), snapshot.ItemInfos.Length);
			Assert.Equal(field(cpus[0], "model name"), snapshot.ItemInfos[0].Label);
			Assert.Equal(cpus.Count(c => field(c, "physical id") == field(cpus[0], "physical id")), snapshot.ItemInfos[0].Parts.Length);
			Assert.Equal((int)(memTotalKb / 1024), snapshot.Models.Single().Size);
			Assert.Equal(Directory.GetDirectories("/sys/block").Count(d => Directory.Exists(Path.Combine(d, "device"))), snapshot.VideoAdapters.Length);
			Assert.Empty(snapshot.Devices);
		}
	}

	[Fact]
	public void ReadSystemSpecs_ReadsEnclosureAndProcessorRows()
	{
		DocumentInfo info = WmiSystemReader.ReadSystemSpecs();

		Assert.NotNull(info.Language);
		Assert.NotNull(info.Title);
	}

	[Fact]
	public void TakeSnapshot_RoundsClocksAndConvertsSmallFrequencies()
	{
		Snapshot snapshot = Take(new RawMonitor());

		Assert.Equal(50f, snapshot.ItemInfos[0].Weight);
		Assert.Equal(2600f, snapshot.ItemInfos[0].Parts[0].Clock);
	}

	[Fact]
	public void TakeSnapshot_LeavesUnreadStorageValuesUnset()
	{
		VideoAdapter[] disks = Take(new RawMonitor()).VideoAdapters;

		Assert.Equal(new string[] { null, "50", "3" }, disks.Select(d => d.LinkSpeed));
		Assert.Equal(new[] { 0, 40, 0 }, disks.Select(d => d.RemainingLife));
	}

	[Fact]
	public void TakeSnapshot_BuildsJedecTableAndSkipsUnreadEntries()
	{
		Model.Part part = Take(new RawMonitor()).Models.Single().Parts.Single();

		Assert.Equal(new[] { 800, 11, 11, 11, 28, 39 }, new[] { part.Index, part.Offset, part.Length, part.Flags, part.Kind, part.Group });
		Assert.Equal(1.35f, part.Scale);
	}

	[Fact]
	public void TakeSnapshot_AmdTableReplacesJedecTable()
	{
		Model.Part part = Take(new RawMonitor { amd = 1 }).Models.Single().Parts.Single();

		Assert.Equal(new[] { 1600, 16, 16, 22, 24, 52 }, new[] { part.Index, part.Offset, part.Length, part.Flags, part.Kind, part.Group });
	}

	[Fact]
	public void TakeSnapshot_Ddr5TableUsesTheModulesMultiplierAndCas()
	{
		Model.Part part = Take(new RawMonitor { amd = 1, ddr5 = 1 }).Models.Single().Parts.Single();

		Assert.Equal(new[] { 4800, 0, 44, 52, 48 }, new[] { part.Index, part.Offset, part.Length, part.Flags, part.Kind });
		Assert.Equal(1.1f, part.Scale);
	}

	private static Snapshot Take(NativeMonitor raw)
	{
		using (var monitor = new HardwareMonitor())
		{
			typeof(HardwareMonitor).GetField("monitor", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(monitor, raw);
			return monitor.TakeSnapshot();
		}
	}

	/// <summary>Raw values as the native monitor gives them: one socket, one memory module, three disks.</summary>
	private class RawMonitor : NativeMonitor
	{
		public int amd, ddr5;

		public override void d() { }
		public override int f() => 1;
		public override string e(int socket) => "";
		public override string f(int socket) => "";
		public override float j(int socket) => 0.05f;
		public override int c(int socket) => 1;
		public override float c(int socket, int cpu) => 2599.96f;
		public override int d(int socket, int cpu) => 0;
		public override int l(int socket) => 0;
		public override int d(int socket) => 0;
		public override string w() => "";

		public override int v(int module) => 0;
		public override float mu(int module) => 13.75f;
		public override float mv(int module) => 13.75f;
		public override float mw(int module) => 35f;
		public override float mx(int module) => 48.75f;
		public override int na(int module) => 2;
		public override void a(int module, int entry, ref float frequency, ref float cas, ref float voltage)
		{
			if (entry == 0) { frequency = 800f; cas = 11f; voltage = 1.35f; }
		}
		public override int a(int module, ref int number) => this.amd;
		public override void a(int module, int entry, ref float frequency, ref float tCas, ref float tCwl, ref float tRcd, ref float tRp, ref float tRas, ref float tRc)
		{
			frequency = 1600f; tCas = 16f; tCwl = 10f; tRp = 13.75f; tRcd = 15f; tRas = 32f;
		}
		public override int b(int module, ref int option) => this.ddr5;
		public override void a(int module, int entry, ref float interval, ref float cas, ref float trcd, ref float extra, ref int multiplier, ref float tras)
		{
			interval = 13.75f; cas = 16.25f; trcd = 15f; extra = 1.1f; multiplier = 3200; tras = 32f;
		}
		public override int f(int module, int entry) => 2;
		public override void a(int module, int entry, int period, ref float frequency, ref float tras)
		{
			if (period == 0) { frequency = 4800f; }
		}

		public override int ae() => 3;
		public override string nc(int disk) => "";
		public override string aa(int disk) => "";
		public override float ad(int disk) => new[] { 0f, 0.05f, 3f }[disk];
		public override bool c(int disk, ref int rotationRate) => false;
		public override bool e(int disk, ref int remainingLife)
		{
			remainingLife = disk == 1 ? 40 : remainingLife;
			return disk < 2;
		}
		public override int ab(int disk) => 0;
	}
}

public class BaseFormTests
{
	[Fact]
	public void AppInfoAndBaseFormInitialise()
	{
		Assert.Equal(Guid.Empty, AppInfo.ProductGuid);
		using (var form = new Dialog())
		{
			Assert.Same(form.Panel, form.PanelB);
			Assert.Same(form.Panel, form.Controls[0]);
		}
	}

	private class Dialog : BaseForm
	{
		public System.Windows.Forms.Panel Panel => this.ContentPanel;
		public System.Windows.Forms.Panel PanelB => this.b;
	}
}
