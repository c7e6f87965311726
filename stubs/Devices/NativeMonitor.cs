// Stands in for the native hardware-monitor library that HardwareMonitor wraps (NativeMonitor). It reports
// what Linux shows of this machine: one entry per processor socket with its logical processors, the memory
// from /proc/meminfo as one module, the disks and partitions from /sys/block and /proc/partitions. Values it
// cannot read are empty, zero or the sentinels f7/f8; there are no sensor devices and no SPD timing tables.
// Members are virtual so that tests can feed raw values.
using System;
using System.Collections.Generic;

public class NativeMonitor
{
	/// <summary>Sentinels for an int and a float value that was not read.</summary>
	public static int f7 = -1;
	public static float f8 = -1f;

	private string[][][] sockets = new string[0][][];
	private string[] disks = new string[0];

	// open, configure, close, free, refresh
	public virtual void a() { this.d(); }
	public virtual void a(string path, string name, int limit) { }
	public virtual void b() { }
	public virtual void c() { }
	public virtual void d()
	{
		this.sockets = LinuxSystem.Sockets();
		this.disks = LinuxSystem.Disks();
	}

	/// <summary>Whether a value was read (the sentinels are negative).</summary>
	public virtual bool a(float value) => value > 0f;
	public virtual bool a(int value) => value >= 0;

	// sensor devices: none can be read here
	public virtual int e() => this.ah();
	public virtual int ah() => 0;
	public virtual string ag(int device) => "";
	public virtual int ah(int device) => 0;
	public virtual int ai(int device) => 0;
	public virtual int i(int device, int sensorType) => 0;
	public virtual bool a(int device, int sensor, int sensorType, ref string name, ref int value, ref float current, ref float min, ref float max) => false;

	// processor sockets and their logical processors
	public virtual int f() => this.sockets.Length;
	public virtual string e(int socket) => LinuxSystem.Field(this.sockets[socket][0], "model name");
	public virtual string f(int socket) => LinuxSystem.Field(this.sockets[socket][0], "vendor_id");
	public virtual string m(int socket) => "";
	public virtual string h(int socket) => "";
	public virtual float j(int socket) => LinuxSystem.Number(LinuxSystem.Field(this.sockets[socket][0], "cpu MHz"));
	public virtual float c(int query, ref int value1, ref int value2) => 0f;
	public virtual string g(int socket) => "";
	public virtual string b(int socket) => "";
	public virtual string o(int socket) => "";
	public virtual string q(int socket) => "";
	public virtual string n(int socket) => "";
	public virtual string p(int socket) => "";
	public virtual string i(int socket) => "";
	public virtual bool b(int socket, int limit) => false;
	public virtual int c(int socket) => this.sockets[socket].Length;
	public virtual float c(int socket, int cpu) => LinuxSystem.Number(LinuxSystem.Field(this.sockets[socket][cpu], "cpu MHz"));
	public virtual int d(int socket, int cpu) => (int)LinuxSystem.Number(LinuxSystem.Field(this.sockets[socket][cpu], "core id"));
	public virtual float g() => 0f;
	public virtual float k(int socket) => 0f;
	public virtual int l(int socket) => (int)LinuxSystem.Number(LinuxSystem.Field(this.sockets[socket][0], "cpu cores"));
	public virtual void a(int socket, int core, int kind, ref int value, ref int cache) { cache = 0; }
	public virtual void b(int socket, int core, int kind, ref int detail1, ref int detail2) { }
	public virtual int d(int socket) => (int)LinuxSystem.Number(LinuxSystem.Field(this.sockets[socket][0], "physical id"));
	public virtual void a(int socket, out bool first, out bool second) { first = second = false; }
	public virtual void b(int socket, out bool first, out bool second) { first = second = false; }
	public virtual int r(int socket) => 0;
	public virtual int s(int socket) => 0;

	// system (software) information
	public virtual string mt() => Environment.MachineName;
	public virtual string mu() => "";
	public virtual string mv() => "";
	public virtual string mw() => "";
	public virtual int r() => (int)((LinuxSystem.MemoryKb("MemTotal") - LinuxSystem.MemoryKb("MemAvailable")) / 1024);
	public virtual int s() => (int)(LinuxSystem.MemoryKb("MemTotal") / 1024);
	public virtual string t() => "";
	public virtual string u() => "";
	public virtual string v() => LinuxSystem.Read("/proc/sys/kernel/osrelease") ?? "";
	public virtual string w() => this.sockets.Length == 0 ? "" : LinuxSystem.Field(this.sockets[0][0], "microcode");
	public virtual string x() => "";
	public virtual string y() => "";
	public virtual string z() => "";
	public virtual void a(ref int osType, ref int osValue) { }

	// hardware information
	public virtual int h() => 0;
	public virtual string k() => "";
	public virtual string i() => "";
	public virtual float j() => 0f;
	public virtual float l() => 0f;
	public virtual string m() => "";
	public virtual string n() => "";
	public virtual string o() => "";
	public virtual string q() => "";
	public virtual string p() => "";

	// memory: what /proc/meminfo shows, as one module without SPD data
	public virtual int ad() => 1;
	public virtual int u(int module) => 0;
	public virtual int v(int module) => (int)(LinuxSystem.MemoryKb("MemTotal") / 1024);
	public virtual int y(int module) => 0;
	public virtual int x(int module) => 0;
	public virtual string w(int module) => "";
	public virtual string z(int module) => "";
	public virtual string mt(int module) => "";
	public virtual void a(int module, ref int height, ref int width) { }
	public virtual float mu(int module) => 0f;
	public virtual float mv(int module) => 0f;
	public virtual float mw(int module) => 0f;
	public virtual float mx(int module) => 0f;
	public virtual int na(int module) => 0;
	public virtual void a(int module, int entry, ref float frequency, ref float cas, ref float voltage) { }
	public virtual int a(int module, ref int number) => 0;
	public virtual void a(int module, int entry, ref float frequency, ref float tCas, ref float tCwl, ref float tRcd, ref float tRp, ref float tRas, ref float tRc) { }
	public virtual int b(int module, ref int option) => 0;
	public virtual void a(int module, int entry, ref float interval, ref float cas, ref float trcd, ref float extra, ref int multiplier, ref float tras) { }
	public virtual int f(int module, int entry) => 0;
	public virtual void a(int module, int entry, int period, ref float frequency, ref float tras) { }

	// storage: the disks and partitions Linux shows
	public virtual int ae() => this.disks.Length;
	public virtual string nc(int disk) => LinuxSystem.DiskModel(this.disks[disk]);
	public virtual string aa(int disk) => "/dev/" + this.disks[disk];
	public virtual float ad(int disk) => 0f;
	public virtual bool d(int disk, ref int port) => false;
	public virtual bool c(int disk, ref int rotationRate)
	{
		bool solid = LinuxSystem.Read("/sys/block/" + this.disks[disk] + "/queue/rotational") == "0";
		rotationRate = solid ? 1 : rotationRate;
		return solid;
	}
	public virtual bool e(int disk, ref int remainingLife) => false;
	public virtual int ab(int disk) => LinuxSystem.Partitions(this.disks[disk]).Length;
	public virtual string g(int disk, int partition) => LinuxSystem.Partitions(this.disks[disk])[partition].Key;
	public virtual string b(int disk, int partition, int kind) => kind == 0 ? "/dev/" + this.g(disk, partition) : "";
	public virtual float c(int disk, int partition, int kind) => kind == 0 ? LinuxSystem.Partitions(this.disks[disk])[partition].Value / 1048576f : 0f;
	public virtual int ac(int disk) => -1;
	public virtual float h(int disk, int kind) => 0f;
	public virtual int ae(int disk) => 0;
	public virtual int af(int disk) => -1;
	public virtual string af() => "";
	public virtual string ag() => "";
	public virtual bool b(int disk, ref int slotMode, ref int ioMode) => false;
}
