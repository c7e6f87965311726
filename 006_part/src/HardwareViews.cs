// What the pages read of the hardware model beyond its fields: the first disk and partition, and a sensor's kind.

/// <summary>The sensor kinds the pages tell apart: SensorType's values and two kinds the monitor does not report.</summary>
public enum ItemKind
{
	Voltage = SensorType.Voltage, Current = SensorType.Current, Power = SensorType.Power, Clock = SensorType.Clock,
	Temperature = SensorType.Temperature, Load = SensorType.Load, Fan = SensorType.Fan, Flow = SensorType.Flow,
	Control = SensorType.Control, Level = SensorType.Level, Data = SensorType.Data, Frequency = SensorType.Frequency, Factor, SmallData
}

public static class HardwareViews
{
	// Snapshot
	public static VideoAdapter.SubPageInfo GetPartitionInfo(this Snapshot snapshot) => snapshot.VideoAdapters.Length > 0 && snapshot.VideoAdapters[0].Partitions.Length > 0 ? snapshot.VideoAdapters[0].Partitions[0] : null;
	public static VideoAdapter GetVolumeInfo(this Snapshot snapshot) => snapshot.VideoAdapters.Length > 0 ? snapshot.VideoAdapters[0] : null;

	// Row
	public static ItemKind GetItemKind(this Row row) => (ItemKind)row.Kind;

	// ItemInfo
	public static int __n5feceb66ffc86f38d952786c(this ItemInfo info) => (int)info.Weight;
}
