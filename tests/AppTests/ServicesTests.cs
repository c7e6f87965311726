using System;
using System.IO;
using Microsoft.Win32;
using Xunit;

// The shared services under the names the C# parts call them by; the settings keys are made for the test.
public class ServicesTests
{
	private static void DeleteSetting(string key)
	{
		using (RegistryKey store = Registry.CurrentUser.OpenSubKey(@"Software\Tweaks", true))
		{
			store?.DeleteValue(key, false);
		}
	}

	[Fact]
	public void SettingsStore_TellsItsSubscriberWhichSettingChanged()
	{
		string key = "AppTests." + Guid.NewGuid().ToString("N");
		string changed = null;
		EventHandler<CatalogChangedArgs> handler = (s, e) => changed = e.GetKey();
		SettingsStore.AddChangedHandler(handler);
		try
		{
			SettingsStore.SetValue(key, true);
			Assert.Equal(key, changed);
			Assert.True(SettingsStore.GetValue(key, false));
			changed = null;
			SettingsStore.SetValue(key, true);
			Assert.Null(changed);
		}
		finally
		{
			SettingsStore.Changed -= handler;
			DeleteSetting(key);
		}
	}

	[Fact]
	public void ErrorLogger_WritesTheLogFileItWasConfiguredWith()
	{
		string path = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".log");
		ErrorLogger.Configure("AppTests", path, "", 0, "", "", "");
		try
		{
			ErrorLogger.LogMessage("first");
			ErrorLogger.IgnoreException(new InvalidOperationException());
			ErrorLogger.WriteToEventLog(new InvalidOperationException());
			Assert.Equal(2, File.ReadAllLines(path).Length);
		}
		finally
		{
			File.Delete(path);
		}
	}

	[Fact]
	public void TweakCheckEdit_ShowsItsTweakAndWritesTheChangeBack()
	{
		string key = "AppTests." + Guid.NewGuid().ToString("N");
		try
		{
			var tweak = new SettingTweaker(key, true);
			var edit = new TweakCheckEdit { Inverted = true, Tweaker = tweak };
			Assert.False(edit.Checked);
			edit.Checked = true;
			Assert.False(tweak.Enabled);
			edit.AutoApply = false;
			edit.Checked = false;
			Assert.False(tweak.Enabled);
		}
		finally
		{
			DeleteSetting(key);
		}
	}
}
