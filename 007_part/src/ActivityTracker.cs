// Counts the runs of a scanner page, kept in the settings next to the last-run time (TweakerListPanel.BeginRun).
internal static class ActivityTracker
{
	public static void CountRun(string key) => SettingsStore.b<int>(key + "#", SettingsStore.a<int>(key + "#", 0) + 1);
}
