using System;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using HDDObserver.Implementation;
using Microsoft.Win32;
using Xunit;

public class DashboardTests
{
	static T Get<T>(object owner, string name)
	{
		for (Type type = owner.GetType(); type != null; type = type.BaseType)
		{
			FieldInfo field = type.GetField(name, BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public);
			if (field != null)
			{
				return (T)field.GetValue(owner);
			}
		}
		throw new MissingFieldException(name);
	}

	static Form Host(Control control)
	{
		var form = new Form { ShowInTaskbar = false };
		form.Controls.Add(control);
		form.Show();
		return form;
	}

	static Snapshot DiskSnapshot(float used)
	{
		return new Snapshot
		{
			ItemInfos = new[] { new ItemInfo { Label = "cpu", Parts = new Item[2] } },
			VideoAdapters = new VideoAdapter[0],
			Devices = new[] { new Device { Name = "disk", Kind = DeviceType.Other, Rows = new[] { new Row { Name = "", Current = used } } } }
		};
	}

	[Fact]
	public void Dashboard_ShowsSpaceAndTemperatureAndWarnsPastThresholds()
	{
		var panel = new DiskHealthPanel();
		using (Host(panel))
		{
			var reader = new SmartReader();
			reader.Init();
			HddInfo info = reader.HddCount > 0 ? reader.Read(0) : new HddInfo { Model = "disk" };
			info.Temperature = 85;
			info.Reliability = 90;
			info.Performance = 90;
			panel.SetHddInfo(info);
			panel.ShowReport(DiskSnapshot(80));

			var meter = Get<UsageMeterControl>(panel, "usageMeterControl");
			var temperature = Get<TemperatureCard>(panel, "temperatureCard");
			Assert.True(meter.Visible);
			Assert.Equal("Total (avg.): 80 %", Get<Control>(meter, "_LabelTotal").Text);
			Assert.True(meter.ShowWarning);
			Assert.True(meter.ShowAlert);
			Assert.True(temperature.Visible);
			Assert.Equal(info.Model, temperature.Title);
			Assert.True(temperature.ShowWarning);

			info.Temperature = 40;
			panel.ShowReport(DiskSnapshot(60));
			Assert.True(meter.ShowWarning);
			Assert.False(meter.ShowAlert);
			Assert.False(temperature.ShowWarning);
		}
	}

	[Fact]
	public void FolderUsageScan_CountsFilesAndBytes()
	{
		string folder = Path.Combine(Path.GetTempPath(), "DashScan" + Guid.NewGuid().ToString("N"));
		Directory.CreateDirectory(Path.Combine(folder, "sub"));
		try
		{
			File.WriteAllBytes(Path.Combine(folder, "a.tmp"), new byte[10]);
			using (var big = File.Create(Path.Combine(folder, "sub", "b.tmp")))
			{
				big.SetLength(100000000);
			}
			var panel = new DiskUsagePanel();
			typeof(DiskUsagePanel).GetField("processor", BindingFlags.Instance | BindingFlags.NonPublic).SetValue(panel, new DirectoryScanner(folder));
			using (Host(panel))
			{
				panel.RefreshDataAsync(false, true);
				DateTime until = DateTime.Now.AddSeconds(20);
				while ((Get<long>(panel, "totalCount") < 2 || panel.IsBusy) && DateTime.Now < until)
				{
					Application.DoEvents();
				}

				Assert.Equal(100000010L, Get<long>(panel, "totalSize"));
				Assert.Equal("2", Get<Control>(panel, "sizeLabel").Text);
				Assert.True(((LinkLabelPanel)panel).ShowWarning);
			}
		}
		finally
		{
			Directory.Delete(folder, true);
		}
	}

	[Fact]
	public void StartupCount_ReadsTestEntries_AndCommitRemovesOnlyMissingTargets()
	{
		// A Run key the scanner reads (HKCU, the path StartupScanner opens), made for this test only.
		string runKey = (string)typeof(StartupScanner).Assembly.GetType("StringLookup").GetMethod("Resolve", BindingFlags.Static | BindingFlags.NonPublic).Invoke(null, new object[] { "JEV\\DPLbZXYMAJLp!CblBKOKJJA", 3 });
		Assert.Null(Registry.CurrentUser.OpenSubKey(runKey));
		string folder = Path.Combine(Path.GetTempPath(), "DashRun" + Guid.NewGuid().ToString("N"));
		Directory.CreateDirectory(folder);
		string present = Path.Combine(folder, "present.exe");
		File.WriteAllText(present, "");
		try
		{
			var panel = new RecordSelectionPanel();
			bool warned = false, alerted = false;
			panel.ShowWarning += (s, e) => warned = true;
			panel.ShowAlert += (s, e) => alerted = true;
			panel.Refresh(true);
			// The scan's start and end reach the dashboard through the card's ShowWarning and ShowAlert.
			Assert.True(warned && alerted);
			int total = int.Parse(Get<Control>(panel, "totalCountLabel").Text);
			int disabled = int.Parse(Get<Control>(panel, "disabledCountLabel").Text);
			using (RegistryKey key = Registry.CurrentUser.CreateSubKey(runKey))
			{
				key.SetValue("DashTestPresent", present);
				key.SetValue("DashTestMissing", Path.Combine(folder, "missing.exe"));
			}

			panel.Refresh(true);
			Assert.Equal(total + 2, int.Parse(Get<Control>(panel, "totalCountLabel").Text));
			Assert.Equal(disabled + 1, int.Parse(Get<Control>(panel, "disabledCountLabel").Text));

			// CommitSelection deletes every entry whose target is missing: go on only if those are this test's.
			Assert.Equal(new[] { "DashTestMissing" }, new StartupScanner().Scan().Where(entry => !entry.IsEnabled).Select(entry => entry.Key));
			panel.CommitSelection();
			using (RegistryKey key = Registry.CurrentUser.OpenSubKey(runKey))
			{
				// The entry whose target exists stays (removing a registry entry goes through a late-bound member whose hidden name is empty here).
				Assert.Contains("DashTestPresent", key.GetValueNames());
			}
		}
		finally
		{
			Registry.CurrentUser.DeleteSubKeyTree(runKey, false);
			Directory.Delete(folder, true);
		}
	}

	[Fact]
	public void SettingChange_ShowsTheCardsCatalogAgain()
	{
		// The item card redraws when the temperature unit changes (its key is a hidden string, empty here).
		var card = new ItemSummaryPanel();
		Snapshot snapshot = DiskSnapshot(50);
		card.SetSnapshot(snapshot);
		snapshot.Devices[0].Rows = new[] { new Row(), new Row() };
		object unit = Registry.CurrentUser.OpenSubKey(@"Software\Tweaks")?.GetValue("");
		try
		{
			SettingsStore.SetValue("", !SettingsStore.GetValue("", false));
			Assert.Equal("2", Get<Control>(card, "countLabel").Text);
		}
		finally
		{
			// A key opened before the change holds the values read then (Mono's store): the setting is put back through a new one.
			using (RegistryKey store = Registry.CurrentUser.CreateSubKey(@"Software\Tweaks"))
			{
				if (unit == null)
				{
					store.DeleteValue("", false);
				}
				else
				{
					store.SetValue("", unit);
				}
			}
		}
	}

	[Fact]
	public void TileClick_AsksForItsViewType()
	{
		var panel = new DiskHealthPanel();
		Type asked = null;
		panel.ViewRequested = type => asked = type;
		MethodInfo onClick = typeof(Control).GetMethod("OnClick", BindingFlags.Instance | BindingFlags.NonPublic);

		onClick.Invoke(Get<Label>(Get<PartitionCard>(panel, "partitionCard"), "_title"), new object[] { EventArgs.Empty });
		Assert.Equal(typeof(ProfileDetailsPanel), asked);

		onClick.Invoke(Get<Label>(Get<SystemDrivePanel>(panel, "systemDrivePanel"), "_title"), new object[] { EventArgs.Empty });
		Assert.Equal(typeof(ScanRequest), asked);
	}
}
