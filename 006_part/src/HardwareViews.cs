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
	public static VideoAdapter.SubPageInfo GetPartitionInfo(this Snapshot snapshot) => snapshot.VideoAdapters.Length > 0 && snapshot.VideoAdapters[0].Partitions.Length > 0 ? snapshot.VideoAdapters[0].Partitions[0] : null;
	public static VideoAdapter GetVolumeInfo(this Snapshot snapshot) => snapshot.VideoAdapters.Length > 0 ? snapshot.VideoAdapters[0] : null;

	// GroupItem (Row)
	public static ItemKind GetItemKind(this Row row) => (ItemKind)row.Kind;

	// DeviceReport (ItemInfo)
	public static int __n5feceb66ffc86f38d952786c(this ItemInfo info) => (int)info.Weight;
}
