// 003 and 007 read the hardware model under other names and call as methods what HardwareMonitor sets as
// fields: the names are aliases of the model classes, the methods extension methods over their fields.
global using Catalog = Snapshot;
global using DataSnapshot = Snapshot;
global using DataSource = HardwareMonitor;
global using Folder = Device;
global using GroupItem = Row;
global using PageInfo = VideoAdapter;
global using PartitionInfo = VideoAdapter.SubPageInfo;
global using DetailEventArgs = VideoAdapter;
global using DeviceReport = ItemInfo;

/// <summary>007's sensor kinds: SensorType's values and two kinds the monitor does not report.</summary>
public enum ItemKind
{
	Voltage = SensorType.Voltage, Current = SensorType.Current, Power = SensorType.Power, Clock = SensorType.Clock,
	Temperature = SensorType.Temperature, Load = SensorType.Load, Fan = SensorType.Fan, Flow = SensorType.Flow,
	Control = SensorType.Control, Level = SensorType.Level, Data = SensorType.Data, Frequency = SensorType.Frequency, Factor, SmallData
}

public static class HardwareViews
{
	// Catalog, DataSnapshot (Snapshot)
	public static BiosInfo b(this Snapshot snapshot) => snapshot.BiosInfo;
	public static CpuInfo c(this Snapshot snapshot) => snapshot.CpuInfo;
	public static VideoAdapter[] e(this Snapshot snapshot) => snapshot.VideoAdapters;
	public static VideoAdapter.SubPageInfo GetPartitionInfo(this Snapshot snapshot) => snapshot.VideoAdapters.Length > 0 && snapshot.VideoAdapters[0].g.Length > 0 ? snapshot.VideoAdapters[0].g[0] : null;
	public static VideoAdapter GetVolumeInfo(this Snapshot snapshot) => snapshot.VideoAdapters.Length > 0 ? snapshot.VideoAdapters[0] : null;

	// GroupItem (Row)
	public static ItemKind GetItemKind(this Row row) => (ItemKind)row.Kind;

	// DeviceReport (ItemInfo)
	public static int __n5feceb66ffc86f38d952786c(this ItemInfo info) => (int)info.Weight;

	// PageInfo, DetailEventArgs (VideoAdapter)
	public static string a(this VideoAdapter page) => page.a;
	public static string b(this VideoAdapter page) => page.b;
	public static string c(this VideoAdapter page) => page.c;
	public static int d(this VideoAdapter page) => page.d;
	public static string e(this VideoAdapter page) => page.e;
	public static int f(this VideoAdapter page) => page.f;
	public static VideoAdapter.SubPageInfo[] g(this VideoAdapter page) => page.g;
	public static int h(this VideoAdapter page) => page.h;
	public static float i(this VideoAdapter page) => page.i;
	public static float j(this VideoAdapter page) => page.j;
	public static float k(this VideoAdapter page) => page.k;
	public static int l(this VideoAdapter page) => page.l;
	public static int m(this VideoAdapter page) => page.m;
	public static string n(this VideoAdapter page) => page.n;
	public static string o(this VideoAdapter page) => page.o;
	public static string GetSpeed(this VideoAdapter page) => page.c;

	// PageInfo.SubPageInfo, PartitionInfo (VideoAdapter.SubPageInfo)
	public static string a(this VideoAdapter.SubPageInfo part) => part.a;
	public static string GetTitle(this VideoAdapter.SubPageInfo part) => part.a;
	public static void SetTitle(this VideoAdapter.SubPageInfo part, string title) => part.a = title;
	public static string GetPathText(this VideoAdapter.SubPageInfo part) => part.b;
	public static string GetModelText(this VideoAdapter.SubPageInfo part) => part.c;
	public static float GetFirstValue(this VideoAdapter.SubPageInfo part) => part.e;
	public static float GetSecondValue(this VideoAdapter.SubPageInfo part) => part.f;
	public static float GetThirdValue(this VideoAdapter.SubPageInfo part) => part.g;

	// BiosInfo and CpuInfo as Catalog.b() and c() return them
	public static string a(this BiosInfo info) => info.a;
	public static string b(this BiosInfo info) => info.b;
	public static string c(this BiosInfo info) => info.c;
	public static int e(this BiosInfo info) => info.e;
	public static int f(this BiosInfo info) => info.f;
	public static string g(this BiosInfo info) => info.g;
	public static string h(this BiosInfo info) => info.h;
	public static string i(this BiosInfo info) => info.i;
	public static string j(this BiosInfo info) => info.j;
	public static string k(this BiosInfo info) => info.k;
	public static string l(this BiosInfo info) => info.l;
	public static string a(this CpuInfo info) => info.a;
	public static string b(this CpuInfo info) => info.b;
	public static string c(this CpuInfo info) => info.c;
	public static float d(this CpuInfo info) => info.d;
	public static float e(this CpuInfo info) => info.e;
	public static string f(this CpuInfo info) => info.f;
	public static string g(this CpuInfo info) => info.g;
	public static string h(this CpuInfo info) => info.h;
	public static string i(this CpuInfo info) => info.i;
}
