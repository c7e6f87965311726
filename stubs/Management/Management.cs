// Stands in for System.Management (WMI), which throws NotImplementedException under Mono: the types the
// program calls, answering the WMI classes its callers query with what this machine shows (/proc/cpuinfo,
// /proc/meminfo, /sys/class/dmi/id). A property a class does not hold reads as null.
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;

namespace System.Management
{
	public class ManagementException : Exception
	{
		public ManagementException(string message) : base(message) { }
	}

	public class ManagementScope
	{
		internal readonly string Path;

		public ManagementScope(string path) { this.Path = path; }
	}

	public class ObjectQuery
	{
		public ObjectQuery(string query) { this.QueryString = query; }

		public string QueryString { get; set; }
	}

	public class ManagementObjectSearcher
	{
		private readonly ManagementScope scope;
		private readonly ObjectQuery query;

		public ManagementObjectSearcher(ManagementScope scope, ObjectQuery query)
		{
			this.scope = scope;
			this.query = query;
		}

		public ManagementObjectCollection Get()
		{
			Match from = Regex.Match(this.query.QueryString ?? "", @"\bFROM\s+(\w+)", RegexOptions.IgnoreCase);
			return Wmi.Instances(this.scope.Path, from.Groups[1].Value);
		}
	}

	public class ManagementObjectCollection : IEnumerable
	{
		private readonly List<ManagementObject> items;

		internal ManagementObjectCollection(List<ManagementObject> items) { this.items = items; }

		public int Count => this.items.Count;

		public IEnumerator GetEnumerator() => this.items.GetEnumerator();
	}

	public class ManagementBaseObject
	{
		internal readonly Dictionary<string, object> Values = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);

		public object this[string propertyName] => this.Values.TryGetValue(propertyName ?? "", out object value) ? value : null;

		public PropertyDataCollection Properties => new PropertyDataCollection(this);
	}

	public class ManagementObject : ManagementBaseObject
	{
	}

	public class ManagementClass : ManagementObject
	{
		private readonly string path;

		public ManagementClass(string path) { this.path = path ?? ""; }

		public ManagementObjectCollection GetInstances()
		{
			int colon = this.path.LastIndexOf(':');
			return Wmi.Instances(colon < 0 ? "" : this.path.Substring(0, colon), this.path.Substring(colon + 1));
		}
	}

	public class PropertyDataCollection
	{
		private readonly ManagementBaseObject owner;

		internal PropertyDataCollection(ManagementBaseObject owner) { this.owner = owner; }

		public PropertyData this[string propertyName] => new PropertyData(propertyName, this.owner[propertyName]);
	}

	public class PropertyData
	{
		internal PropertyData(string name, object value)
		{
			this.Name = name;
			this.Value = value;
		}

		public string Name { get; }

		public object Value { get; }
	}

	/// <summary>The WMI classes answered here, read from Linux.</summary>
	internal static class Wmi
	{
		internal static ManagementObjectCollection Instances(string scopePath, string className)
		{
			var rows = new List<ManagementObject>();
			bool cimv2 = scopePath == "" || scopePath.EndsWith(@"root\cimv2", StringComparison.OrdinalIgnoreCase);
			if (className.StartsWith("Win32_", StringComparison.OrdinalIgnoreCase) && !cimv2)
			{
				throw new ManagementException("Invalid class");
			}
			switch (className.ToLowerInvariant())
			{
				case "win32_processor":
					foreach (var socket in CpuInfo().GroupBy(p => Field(p, "physical id")))
					{
						var cpu = socket.First();
						rows.Add(Row("DeviceID", "CPU" + socket.Key, "Name", Field(cpu, "model name"), "Manufacturer", Field(cpu, "vendor_id"),
							"NumberOfCores", ToUInt(Field(cpu, "cpu cores")), "NumberOfLogicalProcessors", (uint)socket.Count(),
							"CurrentClockSpeed", ToUInt(Field(cpu, "cpu MHz")), "L2CacheSize", ToUInt(Field(cpu, "cache size"))));
					}
					break;
				case "win32_physicalmemory":
					rows.Add(Row("Capacity", MemTotalBytes()));
					break;
				case "win32_systemenclosure":
					rows.Add(Row("Manufacturer", Dmi("chassis_vendor"), "Version", Dmi("chassis_version"), "SerialNumber", Dmi("chassis_serial"),
						"SMBIOSAssetTag", Dmi("chassis_asset_tag"), "ChassisTypes", Dmi("chassis_type") == null ? null : new[] { (ushort)ToUInt(Dmi("chassis_type")) }));
					break;
				case "win32_bios":
					string date = Dmi("bios_date");
					rows.Add(Row("Manufacturer", Dmi("bios_vendor"), "SMBIOSBIOSVersion", Dmi("bios_version"), "Version", Dmi("bios_version"),
						"SerialNumber", Dmi("product_serial"),
						"ReleaseDate", DateTime.TryParse(date, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, out DateTime released) ? released.ToString("yyyyMMdd") + "000000.000000+000" : null));
					break;
			}
			return new ManagementObjectCollection(rows);
		}

		private static ManagementObject Row(params object[] namesAndValues)
		{
			var row = new ManagementObject();
			for (int i = 0; i < namesAndValues.Length; i += 2)
			{
				row.Values[(string)namesAndValues[i]] = namesAndValues[i + 1];
			}
			return row;
		}

		private static List<string[]> CpuInfo()
		{
			return ReadText("/proc/cpuinfo").Split(new[] { "\n\n" }, StringSplitOptions.RemoveEmptyEntries).Select(block => block.Split('\n')).ToList();
		}

		private static string Field(string[] lines, string name)
		{
			string line = lines.FirstOrDefault(l => l.Split(':')[0].Trim() == name);
			return line?.Substring(line.IndexOf(':') + 1).Trim();
		}

		private static uint ToUInt(string text)
		{
			double.TryParse((text ?? "").Split(' ')[0], Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, out double value);
			return (uint)value;
		}

		private static ulong MemTotalBytes()
		{
			string line = ReadText("/proc/meminfo").Split('\n').FirstOrDefault(l => l.StartsWith("MemTotal:"));
			return line == null ? 0ul : ulong.Parse(Regex.Match(line, @"\d+").Value) * 1024ul;
		}

		private static string Dmi(string name) => ReadText("/sys/class/dmi/id/" + name)?.Trim();

		private static string ReadText(string path)
		{
			try
			{
				return File.ReadAllText(path);
			}
			catch (Exception)
			{
				return path.StartsWith("/proc") ? "" : null;
			}
		}
	}
}
