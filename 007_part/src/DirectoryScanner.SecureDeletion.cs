using System;

/// <summary>
/// The secure-deletion options (OptionsDialog): the flags and the overwrite passes, stored through SettingsStore.
/// </summary>
public partial class DirectoryScanner
{
	public static DisplayFlags GetFlags()
	{
		return (DisplayFlags)SettingsStore.GetValue<int>("SecureDeletionFlags", 0);
	}

	public static void SetFlags(DisplayFlags flags)
	{
		SettingsStore.SetValue<int>("SecureDeletionFlags", (int)flags);
	}

	public static int GetPassCount()
	{
		return SettingsStore.GetValue<int>("SecureDeletionPasses", 3);
	}

	public static void SetPassCount(int count)
	{
		SettingsStore.SetValue<int>("SecureDeletionPasses", count);
	}
}

/// <summary>The secure-deletion flags: one bit per OptionsDialog box (1 to 8192).</summary>
[Flags]
public enum DisplayFlags
{
}
