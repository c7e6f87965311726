using Microsoft.Win32;

// Writes a service's start mode (ListLoader.SaveEntry): SetServiceValue(valueName, service, hive, kind) sets that value of
// the service's key in the hive to the kind's number. The hives follow Microsoft.Win32.RegistryHive's order.
public static class RegistryWriter
{
	public enum RegistryHive { a, b, c, d }

	public enum ValueKind { a, b, c, d, e }

	/// <summary>The class the service list asks WMI for, after its hidden prefix.</summary>
	public static string WmiClassName = "";

	private const string ServicesPath = @"SYSTEM\CurrentControlSet\Services\";

	public static void SetServiceValue(string valueName, string service, RegistryHive hive, ValueKind kind)
	{
		RegistryKey root = hive == RegistryHive.a ? Registry.ClassesRoot : hive == RegistryHive.b ? Registry.CurrentUser : hive == RegistryHive.c ? Registry.LocalMachine : Registry.Users;
		using (RegistryKey key = root.CreateSubKey(ServicesPath + service))
		{
			key.SetValue(valueName, (int)kind, RegistryValueKind.DWord);
		}
	}
}
