// Stands in for the vendor process helpers (Alvatix.UIComponents.Utils: UtilsU, List.Adjust, ProcessInfo) that
// ProcessTracker and StartupScanner call; no registry serves them. It reads this machine's processes through
// System.Diagnostics.Process. A process keeps its Id while it runs (pid and start time make it).
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Linq;
using Alvatix.UIComponents.Utils.ProcessManagement;

namespace Alvatix.UIComponents.Utils.ProcessManagement
{
	public class ProcessInfo
	{
		public Guid Id;
		public long pid;
		public long parrentId;
		public bool hasParent;
		public string name;
		public string ExecutablePath;
		public string Description;
		public bool IsPathUnknown;

		public string KeyLower => (ExecutablePath ?? "").Replace('\\', '/').ToLowerInvariant();
	}
}

namespace Alvatix.UIComponents.Utils
{
	public static class UtilsU
	{
		/// <summary>The processes running now.</summary>
		public static ProcessInfo[] GetNewProcessInfo()
		{
			return Process.GetProcesses().Select(Read).Where(p => p != null).ToArray();
		}

		/// <summary>The process of that id, or none when it has ended.</summary>
		public static ProcessInfo[] GetProcessInfoByPID(long pid)
		{
			try
			{
				ProcessInfo info = Read(Process.GetProcessById((int)pid));
				return info == null ? new ProcessInfo[0] : new[] { info };
			}
			catch (ArgumentException)
			{
				return new ProcessInfo[0];
			}
		}

		static ProcessInfo Read(Process process)
		{
			try
			{
				long ticks = 0;
				string path = "";
				try
				{
					ticks = process.StartTime.Ticks;
					path = process.MainModule?.FileName ?? "";
				}
				catch (Exception)
				{
				}
				byte[] start = BitConverter.GetBytes(ticks);
				return new ProcessInfo
				{
					Id = new Guid(process.Id, 0, 0, start),
					pid = process.Id,
					parrentId = -1,
					name = process.ProcessName,
					ExecutablePath = path,
					Description = process.ProcessName,
					IsPathUnknown = path == ""
				};
			}
			catch (InvalidOperationException)
			{
				return null; // it ended while being read
			}
		}
	}

	public static class List
	{
		/// <summary>Compares the actual items with the known ones: which are new, which are gone.</summary>
		public static void Adjust<T>(IEnumerable<T> actual, IEnumerable<T> known, IComparer<T> comparer, out IEnumerable<T> created, out IEnumerable<T> removed)
		{
			T[] now = actual.ToArray();
			T[] before = known.ToArray();
			created = now.Where(a => !before.Any(b => comparer.Compare(a, b) == 0)).ToArray();
			removed = before.Where(b => !now.Any(a => comparer.Compare(a, b) == 0)).ToArray();
		}
	}

	public static class SequenceExtensions
	{
		public static IEnumerable<T> Concat<T>(this IEnumerable<T> source, T item)
		{
			return Enumerable.Concat(source, new[] { item });
		}
	}
}
