// Part of the stand-ins for the native hardware monitor and the SMART reader: what Linux shows of this
// machine's processors (/proc/cpuinfo), memory (/proc/meminfo) and disks (/sys/block, /proc/partitions).
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;

internal static class LinuxSystem
{
	internal static string Read(string path)
	{
		try
		{
			return File.ReadAllText(path).Trim();
		}
		catch (Exception)
		{
			return null;
		}
	}

	/// <summary>One group per processor socket, one block of "name: value" lines per logical processor.</summary>
	internal static string[][][] Sockets()
	{
		return (Read("/proc/cpuinfo") ?? "").Split(new[] { "\n\n" }, StringSplitOptions.RemoveEmptyEntries).Select(block => block.Split('\n'))
			.GroupBy(cpu => Field(cpu, "physical id")).Select(socket => socket.ToArray()).ToArray();
	}

	internal static string Field(string[] lines, string name)
	{
		string line = lines.FirstOrDefault(l => l.Split(':')[0].Trim() == name);
		return line?.Substring(line.IndexOf(':') + 1).Trim() ?? "";
	}

	internal static float Number(string text)
	{
		float.TryParse(text.Split(' ')[0], NumberStyles.Float, CultureInfo.InvariantCulture, out float value);
		return value;
	}

	/// <summary>A /proc/meminfo entry in kB.</summary>
	internal static long MemoryKb(string name)
	{
		string line = (Read("/proc/meminfo") ?? "").Split('\n').FirstOrDefault(l => l.StartsWith(name + ":"));
		return line == null ? 0 : (long)Number(line.Substring(name.Length + 1).Trim());
	}

	/// <summary>Whole disks: block devices backed by a device (loop and zram devices are not).</summary>
	internal static string[] Disks()
	{
		return Directory.Exists("/sys/block") ? Directory.GetDirectories("/sys/block").Where(d => Directory.Exists(Path.Combine(d, "device")))
			.Select(Path.GetFileName).OrderBy(n => n, StringComparer.Ordinal).ToArray() : new string[0];
	}

	internal static string DiskModel(string disk) => Read("/sys/block/" + disk + "/device/model") ?? disk;

	/// <summary>The partitions of a disk from /proc/partitions: name and size in 1 kB blocks.</summary>
	internal static KeyValuePair<string, long>[] Partitions(string disk)
	{
		return (Read("/proc/partitions") ?? "").Split('\n').Skip(1).Select(l => l.Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries))
			.Where(f => f.Length == 4 && f[3] != disk && f[3].StartsWith(disk))
			.Select(f => new KeyValuePair<string, long>(f[3], long.Parse(f[2]))).ToArray();
	}
}
