using System.Collections.Generic;
using System.Linq;
using Microsoft.Win32;

// The uninstall keys of the registry (this user's and the machine's) as the records EntityMapper reads (ScanForm).
public static class ScanItemSource
{
	private const string UninstallPath = @"Software\Microsoft\Windows\CurrentVersion\Uninstall";

	public static IEnumerable<RawRecord> ReadRecords()
	{
		List<RawRecord> records = new List<RawRecord>();
		foreach (RegistryKey root in new[] { Registry.CurrentUser, Registry.LocalMachine })
		{
			using (RegistryKey uninstall = root.OpenSubKey(UninstallPath))
			{
				if (uninstall == null)
				{
					continue;
				}
				foreach (string name in uninstall.GetSubKeyNames())
				{
					using (RegistryKey key = uninstall.OpenSubKey(name))
					using (RegistryKey icon = key?.OpenSubKey("DefaultIcon"))
					{
						if (key != null)
						{
							RawRecord record = new RawRecord { Name = name };
							Read(key, record);
							if (icon != null)
							{
								Read(icon, record.DefaultIconKey);
							}
							records.Add(record);
						}
					}
				}
			}
		}
		return records;
	}

	private static void Read(RegistryKey key, ElementNode node)
	{
		string[] names = key.GetValueNames();
		node.Entries = names.Where(n => key.GetValueKind(n) == RegistryValueKind.String || key.GetValueKind(n) == RegistryValueKind.ExpandString)
			.Select(n => new StringEntry { Key = n, Value = (string)key.GetValue(n) }).ToArray();
		node.NumericEntries = names.Where(n => key.GetValueKind(n) == RegistryValueKind.DWord || key.GetValueKind(n) == RegistryValueKind.QWord)
			.Select(n => new NumericEntry { Name = n, Value = System.Convert.ToInt64(key.GetValue(n)) }).ToArray();
	}

	/// <summary>The program's name, as ScanForm compares it after an uninstall.</summary>
	public static string DisplayName(this RawRecord record)
	{
		return record.ToRecord()?.DisplayName;
	}
}

