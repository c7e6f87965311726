using System;
using System.Globalization;

/// <summary>
/// The trial: a number of days counted from the first run, whose date is kept through SettingsStore.
/// A stored date that cannot be read, or that lies ahead of today, counts as a spent trial.
/// </summary>
public class TrialManager
{
	private readonly int days;
	private readonly string key;
	private int left;
	private bool expired;

	public TrialManager(int days, string name)
	{
		this.days = days;
		this.key = "TrialStart" + name;
		this.left = days;
	}

	/// <summary>Counts the days left from the stored first-run date; the first run stores today's date.</summary>
	public void a(bool recount = false)
	{
		string stored = SettingsStore.GetValue<string>(key, null);
		DateTime first;
		if (stored == null)
		{
			first = DateTime.Now;
			SettingsStore.SetValue<string>(key, first.ToString("o", CultureInfo.InvariantCulture));
		}
		else if (!DateTime.TryParse(stored, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind, out first) || first > DateTime.Now)
		{
			first = DateTime.MinValue;
		}
		double used = (DateTime.Now - first).TotalDays;
		left = Math.Max(0, days - (int)Math.Floor(used));
		expired = left <= 0;
	}

	/// <summary>Writes the stored trial date to disk.</summary>
	public void b()
	{
		SettingsStore.a();
	}

	/// <summary>Whether the trial is spent (counted by a()).</summary>
	public bool e()
	{
		return expired;
	}

	/// <summary>The days left (counted by a()).</summary>
	public int g()
	{
		return left;
	}
}
