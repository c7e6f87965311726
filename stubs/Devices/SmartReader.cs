// Stands in for the disk SMART reader library (HDDObserver.Implementation). SMART data cannot be read here
// without the native reader, so every disk reports IsSmartCorrect = false and no readings; the disks
// themselves and their models are what Linux shows (/sys/block).
namespace HDDObserver.Implementation
{
	public class SmartReader
	{
		private string[] disks = new string[0];

		public int HddCount => this.disks.Length;

		public void Init()
		{
			this.disks = LinuxSystem.Disks();
		}

		public HddInfo Read(int index)
		{
			return new HddInfo { Model = LinuxSystem.DiskModel(this.disks[index]) };
		}
	}

	public class HddInfo
	{
		public bool IsSmartCorrect;
		public int Temperature;
		public int Reliability;
		public int Performance;
		public string Model;
	}
}
