// The hardware model that HardwareMonitor fills and the pages and ReportWriter read.

public class Snapshot
{
	public ItemInfo[] ItemInfos;
	public BiosInfo BiosInfo;
	public CpuInfo CpuInfo;
	public Model[] Models;
	public VideoAdapter[] VideoAdapters;
	public Device[] Devices;
	public int DeviceCount;
}

/// <summary>A sensor device and its sensors.</summary>
public class Device
{
	public string Name;
	public DeviceType Kind;
	public int Index;
	public int d;
	public Row[] Rows;
}

/// <summary>A sensor: name, index, device index, value and current/min/max readings.</summary>
public class Row
{
	public string Name;
	public int Index, DeviceIndex, Value;
	public float Current, Min, Max;
	public SensorType Kind;
}

/// <summary>A processor socket.</summary>
public class ItemInfo
{
	public string Label, Description, Flags, Icon, Category, Tag, Level, Rank, Slot, Cost, Count, Summary, FlagName, Host;
	public float Weight, Scale, Width, Height;
	public int Duration, Index, Offset, Phase;
	public bool IsLocked, IsHidden, IsActive, IsVisible;
	public string[] Aliases;
	public Item[] Parts;
	public Frame[] Frames;
}

/// <summary>A logical processor of a socket: clock, core and its sensor.</summary>
public class Item
{
	public float Clock;
	public int Core;
	public Row Sensor;
}

public class Frame
{
	public int a, b, Core, d, e;
	public EventKind Kind;
}

/// <summary>System (software) information.</summary>
public class BiosInfo
{
	public string Name, Version, Type, d;
	public int UsedMemory, TotalMemory;
	public string ExistingMemory, Os, OsVersion, Resolution1, Resolution2, Graphics, m;
	public int n;
}

/// <summary>Hardware information.</summary>
public class CpuInfo
{
	public string a, b, c;
	public float d, e;
	public string f, g, h, i, j;
}

/// <summary>A storage device and its partitions.</summary>
public class VideoAdapter
{
	public string Name, b, LinkSpeed;
	public int PortNumber;
	public string MediumType;
	public int RemainingLife;
	public SubPageInfo[] Partitions;
	public int ActivePartition;
	public float Temperature, SecondTemperature, ThirdTemperature;
	public int l, m;
	public string n, o;
	public int SlotMode, IOMode;

	/// <summary>A partition.</summary>
	public class SubPageInfo
	{
		public string Name, PathText, ModelText, d;
		public float FirstValue, SecondValue, ThirdValue;
	}
}
