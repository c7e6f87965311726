// The hardware model that HardwareMonitor fills (fields) and ReportWriter reads (named properties).

public class Snapshot
{
	public ItemInfo[] a;
	public BiosInfo b;
	public CpuInfo c;
	public Model[] d;
	public VideoAdapter[] e;
	public Device[] f;
	public int g;

	public Device[] Devices => this.f;
	public ItemInfo[] ItemInfos => this.a;
}

/// <summary>A sensor device and its sensors.</summary>
public class Device
{
	public string a;
	public DeviceType b;
	public int c;
	public int d;
	public Row[] e;

	public string Name => this.a;
	public int Id => this.c;
	public Row[] Rows => this.e;
}

/// <summary>A sensor: name, index, device index, value and current/min/max readings.</summary>
public class Row
{
	public string a;
	public int b, c, d;
	public float e, f, g;
	public SensorType h;

	public int Version => this.b;
	public int IsDefault => this.c;
	public float Size => this.e;
	public string Location => this.a;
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
	public float b;
	public int c;
	public Row d;

	public float Path => this.b;
}

public class Frame
{
	public int a, b, c, d, e;
	public EventKind f;
}

/// <summary>System (software) information.</summary>
public class BiosInfo
{
	public string a, b, c, d;
	public int e, f;
	public string g, h, i, j, k, l, m;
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
	public string a, b, c;
	public int d;
	public string e;
	public int f;
	public VideoTiming[] g;
	public int h;
	public float i, j, k;
	public int l, m;
	public string n, o;
	public int p, q;

	/// <summary>A partition (007 reads it as PageInfo.SubPageInfo and PartitionInfo).</summary>
	public class SubPageInfo
	{
		public string a, b, c, d;
		public float e, f, g;
	}

	public class VideoTiming : SubPageInfo
	{
	}
}
