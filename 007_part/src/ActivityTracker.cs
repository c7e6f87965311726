// Counts the runs of a scanner page, kept in the settings next to the last-run time (TweakerListPanel.BeginRun).
internal static class ActivityTracker
{
	public static void a(string key) => SettingsStore.SetValue<int>(key + "#", SettingsStore.GetValue<int>(key + "#", 0) + 1);
}
