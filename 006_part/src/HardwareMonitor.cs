/*
 * Builds a snapshot of machine state from one native monitor object. The constructor creates and
 * sets up that object and stores a device count. Each TakeSnapshot call first calls d() on the
 * monitor, then reads in turn: devices with their sensor rows; per-index item records with nested
 * parts and frames; BIOS and CPU records; memory models with timing parts; and video adapters with
 * sub-pages. Readers run in a fixed order, because ReadItemInfos looks up sensors in the device
 * array that ReadDevices built first. All readers share the single monitor field, and Dispose
 * releases it and sets it to null, so Dispose must come after the last snapshot.
 */
using System;
using System.Collections.Generic;

///==============================================================================
/// class HardwareMonitor
///==============================================================================
public class HardwareMonitor : IDisposable
{
    #region 定数・構造体・列挙型の宣言

    #region private定数・構造体・列挙型の宣言
    #endregion

    #region public定数・構造体・列挙型の宣言
    #endregion

    #endregion

    #region 変数の宣言

    #region private変数の宣言
    /// <summary>
    /// Backend queried by every reader in this class. It is created in the constructor and set to
    /// null by Dispose, so no reader may run after a successful Dispose.
    /// </summary>
    private NativeMonitor monitor;
    #endregion

    #region public変数の宣言
    /// <summary>
    /// Read once from e() in the constructor and copied into every snapshot unchanged, so later
    /// snapshots do not re-query it.
    /// </summary>
    public int DeviceCount;
    #endregion

    #region その他の宣言
    /// <summary>
    /// 重複して Dispose が呼び出されるのを防ぐ
    /// </summary>
    private bool disposed;
    #endregion

    #endregion

    #region メソッド

    #region コンストラクタとデストラクタ
    /// <summary>
    /// コンストラクタ
    /// </summary>
    public HardwareMonitor()
    {
        // Setup runs in this order: create the monitor, call a(), call the three-argument a(), and
        // only then read the device count from e().
        this.monitor = new NativeMonitor();
        this.monitor.a();
        this.monitor.a("", StringDecoder.Decode("", 4), int.MaxValue);
        this.DeviceCount = this.monitor.e();
    }
    #endregion

    #region private処理

    #endregion

    #region public処理
    ///==========================================================================
    /// <summary>
    /// システム情報を取得する
    /// </summary>
    ///==========================================================================
    public Snapshot TakeSnapshot()
    {
        // Called once at the start of every snapshot, before any reader queries the monitor. The
        // readers after it must keep their order, because ReadItemInfos needs the device array
        // that ReadDevices returns.
        this.monitor.d();

        // 各ソケットの情報（プロセッサ情報、キャッシュ情報）を取得する
        Device[] foDeviceList = this.ReadDevices();
        // 各コアの詳細情報を取得する
        ItemInfo[] foCoreList = this.ReadItemInfos(foDeviceList);

        // ソフトウェア情報を取得する
        BiosInfo foSoftwareInfo = this.ReadBiosInfo();

        // ハードウェア情報を取得する
        CpuInfo foHardwareInfo = this.ReadCpuInfo();

        // メモリ情報を取得する
        Model[] foMemoryList = this.ReadModels();

        // ストレージ情報を取得する
        VideoAdapter[] foStorageList = this.ReadVideoAdapters();

        // システム情報を作成する
        Snapshot foSystemInfo = new Snapshot();
        // The snapshot stores references to the arrays just built; nothing is copied.
        foSystemInfo.Devices = foDeviceList;
        foSystemInfo.ItemInfos = foCoreList;
        foSystemInfo.BiosInfo = foSoftwareInfo;
        foSystemInfo.CpuInfo = foHardwareInfo;
        foSystemInfo.Models = foMemoryList;
        foSystemInfo.VideoAdapters = foStorageList;
        // Comes from the constructor, not from this snapshot's queries.
        foSystemInfo.DeviceCount = this.DeviceCount;

        return foSystemInfo;
    }
    /// <summary>
    /// Returns the deviceIndex-th device, counted from zero, among those whose Kind equals
    /// deviceType, in array order. For kinds [Cpu, Memory, Memory] with Memory and index 1, it
    /// returns the third element. It returns null when there are fewer matches or the array is
    /// empty.
    /// </summary>
    private Device FindDevice(Device[] devices, DeviceType deviceType, int deviceIndex)
    {
        int fnDeviceCount = 0;
        foreach (Device foDevice in devices)
        {
            if (foDevice.Kind == deviceType)
            {
                if (fnDeviceCount == deviceIndex)
                {
                    return foDevice;
                }

                // The counter advances only on matching kinds, so the index is relative to that
                // kind, not to the whole array.
                fnDeviceCount++;
            }
        }

        // Reached when the array has no deviceIndex-th device of that kind.
        return null;
    }

    ///==========================================================================
    /// <summary>
    /// 各ソケットの情報（プロセッサ情報、キャッシュ情報）を取得する
    /// </summary>
    ///==========================================================================
    private ItemInfo[] ReadItemInfos(Device[] devices)
    {
        // f() sets how many records are built, and slot i of the array holds the record for index
        // i. A count of zero gives an empty array.
        int count = this.monitor.f();
        ItemInfo[] foProcessorList = new ItemInfo[count];

        for (int fnSocketIndex = 0; fnSocketIndex < count; fnSocketIndex++)
        {

            // CPU情報を取得する
            ItemInfo foProcessorInfo = new ItemInfo();
            // Each field below comes from its own per-index query, except Scale and Width, whose
            // queries take no index and so give every record the same arguments.
            foProcessorInfo.Label = this.monitor.e(fnSocketIndex);
            foProcessorInfo.Description = this.monitor.f(fnSocketIndex);
            foProcessorInfo.Flags = this.monitor.m(fnSocketIndex);
            foProcessorInfo.Icon = this.monitor.h(fnSocketIndex);
            float _frequency = this.monitor.j(fnSocketIndex);
            // a(float) decides whether the reading is usable. When it returns false, Weight and
            // Category keep their defaults.
            if (this.monitor.a(_frequency))
            {
                // Values below 0.1 are scaled by 1000 and rounded half up: 0.0456 becomes 45.6,
                // plus 0.5 is 46.1, truncated to 46. Values of 0.1 and above are stored as read.
                if (_frequency < 0.1f)
                {
                    float fcFrequencyMHz = _frequency * 1000;
                    foProcessorInfo.Weight = (int)(fcFrequencyMHz + 0.5f);
                    foProcessorInfo.Category = StringDecoder.Decode("", 1);
                }
                else
                {
                    foProcessorInfo.Weight = _frequency;
                    foProcessorInfo.Category = StringDecoder.Decode("", 1);
                }
            }
            int fnUnused = 0;
            foProcessorInfo.Scale = this.monitor.c(16777472, ref fnUnused, ref fnUnused);
            foProcessorInfo.Tag = this.monitor.g(fnSocketIndex);
            foProcessorInfo.Level = this.monitor.b(fnSocketIndex);
            foProcessorInfo.Rank = this.monitor.o(fnSocketIndex);
            foProcessorInfo.Slot = this.monitor.q(fnSocketIndex);
            foProcessorInfo.Cost = this.monitor.n(fnSocketIndex);
            foProcessorInfo.Count = this.monitor.p(fnSocketIndex);
            foProcessorInfo.Summary = this.monitor.i(fnSocketIndex);
            foProcessorInfo.Aliases = this.GetConfigNames(fnSocketIndex);

            // キャッシュ情報を作成する
            int fnCpuCount = this.monitor.c(fnSocketIndex);
            // One part per entry reported by c(fnSocketIndex). A count of zero leaves Parts as an
            // empty array.
            foProcessorInfo.Parts = new Item[fnCpuCount];
            for (int fnCpuIndex = 0; fnCpuIndex < fnCpuCount; fnCpuIndex++)
            {
                Item foCpuInfo = new Item();
                // Rounds to one decimal place by truncating ten times the value plus 0.5: 3.47
                // gives 34.7 + 0.5 = 35.2, truncated to 35, then 3.5.
                foCpuInfo.Clock = (float)((int)(this.monitor.c(fnSocketIndex, fnCpuIndex) * 10.0 + 0.5) / 10.0);
                foCpuInfo.Core = this.monitor.d(fnSocketIndex, fnCpuIndex);
                foProcessorInfo.Parts[fnCpuIndex] = foCpuInfo;

                // Finds the fnCpuIndex-th Current sensor on the fnSocketIndex-th Memory device in
                // this snapshot's device list. A part with no match keeps its default Sensor.
                Row foSensor = this.FindSensor(devices, DeviceType.Memory, fnSocketIndex, SensorType.Current, fnCpuIndex);
                if (foSensor != null)
                {
                    foProcessorInfo.Parts[fnCpuIndex].Sensor = foSensor;
                }
            }
            // Both values are rounded to one decimal place in the same way as Clock. The Width
            // query takes no index, so every record gets the same Width.
            foProcessorInfo.Width = (int)(this.monitor.g() * 10.0 + 0.5) / 10f;
            foProcessorInfo.Height = (int)(this.monitor.k(fnSocketIndex) * 10.0 + 0.5) / 10f;

            // Fills Duration and Frames on this record from the same index.
            this.ReadFrames(foProcessorInfo, fnSocketIndex);

            foProcessorInfo.Index = this.monitor.d(fnSocketIndex);
            bool isFirst, isSecond;
            // The same two out variables serve both a() and b(). Each pair is copied into the
            // record before the next call overwrites it.
            this.monitor.a(fnSocketIndex, out isFirst, out isSecond);
            foProcessorInfo.IsLocked = isFirst;
            foProcessorInfo.IsHidden = isSecond;
            this.monitor.b(fnSocketIndex, out isFirst, out isSecond);
            foProcessorInfo.IsActive = isFirst;
            foProcessorInfo.IsVisible = isSecond;


            foProcessorInfo.Offset = this.monitor.r(fnSocketIndex);
            foProcessorInfo.Phase = this.monitor.s(fnSocketIndex);



            foProcessorList[fnSocketIndex] = foProcessorInfo;
        }
        return foProcessorList;
    }
    /// <summary>
    /// Two-level lookup. FindDevice picks the deviceIndex-th device of deviceType, then this loop
    /// returns the sensorIndex-th row on that device whose Kind equals sensorType, both counted
    /// from zero in array order. It returns null when either step runs out of matches.
    /// </summary>
    public Row FindSensor(Device[] devices, DeviceType deviceType, int deviceIndex, SensorType sensorType, int sensorIndex)
    {
        Device device = this.FindDevice(devices, deviceType, deviceIndex);
        if (device == null) { return null; }

        int fnSensorCount = 0;
        foreach (Row foSensor in device.Rows)
        {
            if (foSensor.Kind == sensorType)
            {
                if (fnSensorCount == sensorIndex)
                {
                    return foSensor;
                }
                fnSensorCount++;
            }
        }
        return null;
    }

    /// <summary>
    /// Reads a count from l(index) and, for each frame number from 1 to that count inclusive,
    /// probes levels 1, 2, 4 and 3 in that order. A level adds a Frame only when a() leaves a
    /// positive second value, and only then does b() supply two more values. For a count of 2, the
    /// list can hold up to eight frames, grouped by frame number as Low, High, Critical, Shutdown.
    /// </summary>
    private void ReadFrames(ItemInfo itemInfo, int index)
    {
        List<Frame> foCoreList = new List<Frame>();

        // Refフラグから各コアの詳細情報を取得する
        int fnCoreCount = this.monitor.l(index);
        // プロセッサ情報に対して、コア数を追加する
        itemInfo.Duration = fnCoreCount;

        // These ref variables are reused for every probe without being reset, so each frame holds
        // whatever the latest a() and b() calls left in them.
        int fnValue = 0;
        int fnCache = 0;
        int fnDetail1 = 0;
        int fnDetail2 = 0;
        // Numbering starts at 1 and includes fnCoreCount. A count of zero or less gives an empty
        // Frames array.
        for (int fnCoreIndex = 1; fnCoreIndex <= fnCoreCount; fnCoreIndex++)
        {

            // Refフラグから各コアの詳細情報を取得する
            this.monitor.a(index, fnCoreIndex, 1, ref fnValue, ref fnCache);
            // A non-positive value means nothing is recorded for this level, and b() is skipped.
            if (fnCache > 0)
            {
                this.monitor.b(index, fnCoreIndex, 1, ref fnDetail1, ref fnDetail2);
                foCoreList.Add(new Frame()
                {
                    b = fnValue,
                    a = fnCache,
                    Core = fnCoreIndex,
                    d = fnDetail1,
                    e = fnDetail2,
                    Kind = EventKind.Low
                });
            }

            // Refフラグから各コアの詳細情報を取得する
            this.monitor.a(index, fnCoreIndex, 2, ref fnValue, ref fnCache);
            if (fnCache > 0)
            {
                this.monitor.b(index, fnCoreIndex, 2, ref fnDetail1, ref fnDetail2);
                foCoreList.Add(new Frame()
                {
                    b = fnValue,
                    a = fnCache,
                    Core = fnCoreIndex,
                    d = fnDetail1,
                    e = fnDetail2,
                    Kind = EventKind.High
                });
            }

            // Refフラグから各コアの詳細情報を取得する
            this.monitor.a(index, fnCoreIndex, 4, ref fnValue, ref fnCache);
            if (fnCache > 0)
            {
                this.monitor.b(index, fnCoreIndex, 4, ref fnDetail1, ref fnDetail2);
                foCoreList.Add(new Frame()
                {
                    b = fnValue,
                    a = fnCache,
                    Core = fnCoreIndex,
                    d = fnDetail1,
                    e = fnDetail2,
                    Kind = EventKind.Critical
                });
            }

            // Refフラグから各コアの詳細情報を取得する
            this.monitor.a(index, fnCoreIndex, 3, ref fnValue, ref fnCache);
            if (fnCache > 0)
            {
                this.monitor.b(index, fnCoreIndex, 3, ref fnDetail1, ref fnDetail2);
                foCoreList.Add(new Frame()
                {
                    b = fnValue,
                    a = fnCache,
                    Core = fnCoreIndex,
                    d = fnDetail1,
                    e = fnDetail2,
                    Kind = EventKind.Shutdown
                });
            }
        }

        // プロセッサ情報に対して、各コアの詳細リストを追加する
        itemInfo.Frames = foCoreList.ToArray();
    }

    /// <summary>
    /// Builds labels from flag queries b(index, n). In the pairs 2/1 and 4/3 only one label can be
    /// added, and the first number of each pair takes precedence. Every other check adds its label
    /// on its own. Labels follow the order of the checks, so with only flags 1, 5 and 16 set the
    /// result has three labels in that order, and with no flags set it is empty.
    /// </summary>
    private string[] GetConfigNames(int index)
    {
        List<string> lstTdpConfig = new List<string>();

        // IsConfigurableTDP2
        if (this.monitor.b(index, 2))
        {
            lstTdpConfig.Add(StringDecoder.Decode("", 1));
        }
        // IsConfigurableTDP1
        else if (this.monitor.b(index, 1))
        {
            // Checked only when flag 2 is not set.
            lstTdpConfig.Add(StringDecoder.Decode("", 5));
        }

        // IsThermalTargetAsTDP
        if (this.monitor.b(index, 4))
        {
            lstTdpConfig.Add(StringDecoder.Decode("", 4));
        }
        // IsThermalTarget
        else if (this.monitor.b(index, 3))
        {
            // Checked only when flag 4 is not set.
            lstTdpConfig.Add(StringDecoder.Decode("", 1));
        }

        // IsTurboPowerLimit
        if (this.monitor.b(index, 5))
        {
            lstTdpConfig.Add(StringDecoder.Decode("", 3));
        }

        // IsCurrentLimit
        if (this.monitor.b(index, 6))
        {
            lstTdpConfig.Add(StringDecoder.Decode("", 0));
        }

        // IsLongTermLimit
        if (this.monitor.b(index, 7))
        {
            lstTdpConfig.Add(StringDecoder.Decode("", 6));
        }

        // IsLongTermWindow
        if (this.monitor.b(index, 8))
        {
            lstTdpConfig.Add(StringDecoder.Decode("", 3));
        }

        // IsShortTermThermalTarget
        if (this.monitor.b(index, 9))
        {
            lstTdpConfig.Add(StringDecoder.Decode("", 4));
        }

        // IsPackage
        if (this.monitor.b(index, 12))
        {
            lstTdpConfig.Add(StringDecoder.Decode("", 6));
        }

        // IsPWMLimit
        if (this.monitor.b(index, 13))
        {
            lstTdpConfig.Add(StringDecoder.Decode("", 3));
        }

        // IsMinOperatingTemperature
        if (this.monitor.b(index, 14))
        {
            lstTdpConfig.Add(StringDecoder.Decode("", 3));
        }

        // IsGraphics
        if (this.monitor.b(index, 16))
        {
            lstTdpConfig.Add(StringDecoder.Decode("", 2));
        }

        // IsRamDomAccessMemory
        if (this.monitor.b(index, 17))
        {
            lstTdpConfig.Add(StringDecoder.Decode("", 8));
        }

        // IsMotherBorad
        if (this.monitor.b(index, 18))
        {
            lstTdpConfig.Add(StringDecoder.Decode("", 1));
        }

        // IsAllSocUnit
        if (this.monitor.b(index, 19))
        {
            lstTdpConfig.Add(StringDecoder.Decode("", 4));
        }

        // IsWakeUp
        if (this.monitor.b(index, 20))
        {
            lstTdpConfig.Add(StringDecoder.Decode("", 5));
        }

        // IsSaveMode
        if (this.monitor.b(index, 21))
        {
            lstTdpConfig.Add(StringDecoder.Decode("", 0));
        }

        // IsThermalMode
        if (this.monitor.b(index, 22))
        {
            lstTdpConfig.Add(StringDecoder.Decode("", 6));
        }

        // IsShortTermLimit
        if (this.monitor.b(index, 22))
        {
            lstTdpConfig.Add(StringDecoder.Decode("", 1));
        }

        // IsGT
        if (this.monitor.b(index, 23))
        {
            lstTdpConfig.Add(StringDecoder.Decode("", 6));
        }

        // The array length equals the number of checks that passed.
        return lstTdpConfig.ToArray();
    }
    ///==========================================================================
    /// <summary>
    /// ソフトウェア情報を取得する
    /// </summary>
    ///==========================================================================
    private BiosInfo ReadBiosInfo()
    {
        // These fields come from parameterless queries, in initializer order.
        BiosInfo foSoftwareInfo = new BiosInfo
        {
            Name = this.monitor.mt(),
            Version = this.monitor.mu(),
            Type = this.monitor.mv(),
            d = this.monitor.mw(),
            UsedMemory = this.monitor.r(),
            TotalMemory = this.monitor.s(),
            ExistingMemory = this.monitor.t(),
            Os = this.monitor.u(),
            OsVersion = this.monitor.v()
        };


        string fcMicroCodeRevision = this.monitor.w();
        // A non-empty w() result is appended to OsVersion after a separator label. A null or empty
        // result leaves OsVersion as v() returned it.
        if (!String.IsNullOrEmpty(fcMicroCodeRevision))
        {
            foSoftwareInfo.OsVersion += StringDecoder.Decode("", 6) + fcMicroCodeRevision;
        }

        foSoftwareInfo.Resolution1 = this.monitor.x();
        foSoftwareInfo.Resolution2 = this.monitor.y();
        foSoftwareInfo.Graphics = this.monitor.z();
        // Only this block is guarded. If a(ref, ref) throws, m gets a fallback label, n keeps its
        // default, and the fields set above stay as they are.
        try
        {
            // 4 is the value passed in. If a() leaves it unchanged, the case 4 branch runs.
            int fnOsType = 4;
            int fnOsValue = 0;
            this.monitor.a(ref fnOsType, ref fnOsValue);
            switch (fnOsType)
            {
                case 4:
                    foSoftwareInfo.m = StringDecoder.Decode("", 6);
                    break;
                case 3:
                    foSoftwareInfo.m = StringDecoder.Decode("", 2);
                    break;
                default:
                    // For any other code, the number is appended to a prefix label; code 7 gives
                    // that prefix followed by "7".
                    foSoftwareInfo.m = string.Concat(StringDecoder.Decode("", 2), fnOsType);
                    break;
            }
            foSoftwareInfo.n = fnOsValue;
        }
        catch
        {
            foSoftwareInfo.m = StringDecoder.Decode("", 3);
        }
        // The record is returned even when the guarded query failed.
        return foSoftwareInfo;
    }

    ///==========================================================================
    /// <summary>
    /// ハードウェア情報を取得する
    /// </summary>
    ///==========================================================================
    private CpuInfo ReadCpuInfo()
    {
        // d and e are rounded to one decimal place by the add-0.5-and-truncate step, and a is the
        // label that GetTypeName gives for h().
        CpuInfo foHardwareInfo = new CpuInfo
        {
            a = HardwareMonitor.GetTypeName(this.monitor.h()),
            b = this.monitor.k(),
            c = this.monitor.i(),
            d = (int)(this.monitor.j() * 10.0 + 0.5) / 10f,
            e = (int)(this.monitor.l() * 10.0 + 0.5) / 10f,
            f = this.monitor.m(),
            g = this.monitor.n(),
            h = this.monitor.o(),
            i = this.monitor.q(),
            j = this.monitor.p()
        };
        return foHardwareInfo;
    }

    /// <summary>
    /// Maps codes 1 to 9 to fixed labels, with several codes sharing a label. Any other code,
    /// including 0 and negatives, returns an empty string. Both the CPU record and memory models
    /// use it.
    /// </summary>
    private static string GetTypeName(int typeCode)
    {
        switch (typeCode)
        {
            case 1:
                return StringDecoder.Decode("", 3);
            case 2:
                return StringDecoder.Decode("", 7);
            case 3:
                return StringDecoder.Decode("", 7);
            case 4:
                return StringDecoder.Decode("", 6);
            case 5:
                return StringDecoder.Decode("", 7);
            case 6:
                return StringDecoder.Decode("", 8);
            case 7:
                return StringDecoder.Decode("", 8);
            case 8:
                return StringDecoder.Decode("", 7);
            case 9:
                return StringDecoder.Decode("", 0);
            default:
                return "";
        }
    }
    ///==========================================================================
    /// <summary>
    /// メモリ情報を取得する
    /// </summary>
    ///==========================================================================
    private Model[] ReadModels()
    {
        // ad() sets how many models are built, indexed from zero in order.
        Model[] foMemoryList = new Model[this.monitor.ad()];
        for (int fnMemoryCount = 0; fnMemoryCount < foMemoryList.Length; fnMemoryCount++)
        {
            Model foMemoryInfo = new Model
            {
                Name = HardwareMonitor.GetTypeName(this.monitor.u(fnMemoryCount)),
                Size = this.monitor.v(fnMemoryCount),
                Label = string.Format(StringDecoder.Decode("", 5), this.monitor.y(fnMemoryCount), this.monitor.x(fnMemoryCount)),
                Path = this.monitor.w(fnMemoryCount),
                Source = this.monitor.z(fnMemoryCount),
                Target = this.monitor.mt(fnMemoryCount)
            };
            int fnHeight = 0;
            int fnWidth = 0;
            // a() writes its first ref into Height and its second into Width, so the argument
            // order differs from the field order here.
            this.monitor.a(fnMemoryCount, ref fnHeight, ref fnWidth);
            foMemoryInfo.Width = fnWidth;
            foMemoryInfo.Height = fnHeight;

            // Parts are chosen by priority. JEDEC parts come first, AMD parts replace them if
            // there are any, and DDR5 parts replace those if there are any, so the last non-empty
            // source wins. All three readers are called every time.
            foMemoryInfo.Parts = this.ReadJedecParts(fnMemoryCount);
            Model.Part[] moduleList = this.ReadAmdParts(fnMemoryCount);
            if (moduleList.Length > 0)
            {
                foMemoryInfo.Parts = moduleList;
            }

            moduleList = this.ReadDdr5Parts(fnMemoryCount);
            if (moduleList.Length > 0)
            {
                foMemoryInfo.Parts = moduleList;
            }

            foMemoryList[fnMemoryCount] = foMemoryInfo;
        }
        return foMemoryList;
    }
    /// <summary>
    /// Reads four per-model timings once, then asks each entry for frequency, cas and scale,
    /// dropping entries whose frequency a() rejects. Each timing becomes a count through timing *
    /// frequency / 1000, rounded up: timing 13.75 at 1600 gives exactly 22, and 13.5 at 1600 gives
    /// 21.6, rounded up to 22.
    /// </summary>
    private Model.Part[] ReadJedecParts(int index)
    {
        float timing1 = this.monitor.mu(index);
        float timing2 = this.monitor.mv(index);
        float timing3 = this.monitor.mw(index);
        float timing4 = this.monitor.mx(index);
        int fnEntryCount = this.monitor.na(index);
        List<Model.Part> lstJedec = new List<Model.Part>();
        for (int fnEntryIndex = 0; fnEntryIndex < fnEntryCount; fnEntryIndex++)
        {
            float frequency = NativeMonitor.f8;
            float cas = NativeMonitor.f8;
            float scale = NativeMonitor.f8;
            this.monitor.a(index, fnEntryIndex, ref frequency, ref cas, ref scale);

            if (this.monitor.a(frequency))
            {
                Model.Part foJedecInfo = new Model.Part
                {
                    Index = (int)frequency,
                    Offset = (int)cas,
                    Length = (int)Math.Ceiling(timing1 * frequency / 1000f),
                    Flags = (int)Math.Ceiling(timing2 * frequency / 1000f),
                    Kind = (int)Math.Ceiling(timing3 * frequency / 1000f),
                    Group = (int)Math.Ceiling(timing4 * frequency / 1000f),
                    Scale = scale
                };
                lstJedec.Add(foJedecInfo);
            }
        }
        // Empty when there are no entries or every entry was rejected, which lets ReadModels keep
        // the previous choice.
        return lstJedec.ToArray();
    }
    /// <summary>
    /// Follows the ReadJedecParts pattern, but every value comes per entry from the nine-argument
    /// a() call. Length uses tCWL, Flags uses tRP, Kind uses tRCD and Group uses tRAS, each as
    /// value * frequency / 1000 rounded up. Scale is left at its default.
    /// </summary>
    private Model.Part[] ReadAmdParts(int index)
    {
        int calculaterNumber = 0;
        int fnEntryCount = this.monitor.a(index, ref calculaterNumber);

        List<Model.Part> lstSPDAmd = new List<Model.Part>();
        for (int fnEntryIndex = 0; fnEntryIndex < fnEntryCount; fnEntryIndex++)
        {
            float frequencyOrInterval = NativeMonitor.f8;
            float tCAS = NativeMonitor.f8;
            float tCWL = NativeMonitor.f8;
            float tRCD = NativeMonitor.f8;
            float tRP = NativeMonitor.f8;
            float tRAS = NativeMonitor.f8;
            float tRC = NativeMonitor.f8;

            this.monitor.a(
                    index,
                    fnEntryIndex,
                    ref frequencyOrInterval,
                    ref tCAS,
                    ref tCWL,
                    ref tRCD,
                    ref tRP,
                    ref tRAS,
                    ref tRC);

            if (this.monitor.a(frequencyOrInterval))
            {
                Model.Part foSPDAmdInfo = new Model.Part
                {
                    Index = (int)frequencyOrInterval,
                    Offset = (int)tCAS,
                    Length = (int)Math.Ceiling(tCWL * frequencyOrInterval / 1000f),
                    Flags = (int)Math.Ceiling(tRP * frequencyOrInterval / 1000f),
                    Kind = (int)Math.Ceiling(tRCD * frequencyOrInterval / 1000f),
                    Group = (int)Math.Ceiling(tRAS * frequencyOrInterval / 1000f)
                };
                lstSPDAmd.Add(foSPDAmdInfo);
            }
        }
        return lstSPDAmd.ToArray();
    }

    /// <summary>
    /// For each entry, one call fills the per-entry values. An inner loop then asks each of the
    /// f(index, entry) periods for a frequency. Each accepted period adds a part whose Offset is
    /// the period number and whose Length, Flags and Kind are the entry values * fnMultiplier /
    /// 1000, rounded up. Values 16, 40 and 40 with multiplier 100 give 1.6, 4 and 4, hence 2, 4 and
    /// 4.
    /// </summary>
    private Model.Part[] ReadDdr5Parts(int index)
    {
        int fnOption = 0;
        int fnEntryCount = this.monitor.b(index, ref fnOption);

        List<Model.Part> lstDdr5Spd = new List<Model.Part>();
        // Declared outside the entry loop and not reset between entries, so each call starts from
        // what the previous one wrote.
        int fnMultiplier = NativeMonitor.f7;
        int fnModuleType = NativeMonitor.f7;
        float frequencyOrInterval = NativeMonitor.f8;
        float trcd = NativeMonitor.f8;
        float cas = NativeMonitor.f8;
        float tras = NativeMonitor.f8;
        float tmpRLmEtc = NativeMonitor.f8;
        for (int fnEntryIndex = 0; fnEntryIndex < fnEntryCount; fnEntryIndex++)
        {
            this.monitor.a(
                    index,
                    fnEntryIndex,
                    ref frequencyOrInterval,
                    ref cas,
                    ref trcd,
                    ref tmpRLmEtc,
                    ref fnMultiplier,
                    ref tras);

            // The period count is re-queried on every inner iteration because the call sits in the
            // loop condition.
            for (int fnPeriodIndex = 0; fnPeriodIndex < this.monitor.f(index, fnEntryIndex); fnPeriodIndex++)
            {
                // Reset for each period, so a period the call leaves untouched is tested with 0.
                float frequency = 0f;
                float tras2 = NativeMonitor.f8;
                this.monitor.a(
                        index,
                        fnEntryIndex,
                        fnPeriodIndex,
                        ref frequency,
                        ref tras2);
                if (this.monitor.a(frequency))
                {
                    Model.Part foDdrSpdInfo = new Model.Part
                    {
                        Index = (int)frequency,
                        Offset = fnPeriodIndex,
                        Length = (int)Math.Ceiling(frequencyOrInterval * fnMultiplier / 1000f),
                        Flags = (int)Math.Ceiling(cas * fnMultiplier / 1000f),
                        Kind = (int)Math.Ceiling(trcd * fnMultiplier / 1000f),
                        Scale = tmpRLmEtc
                    };
                    lstDdr5Spd.Add(foDdrSpdInfo);
                }
            }
        }
        return lstDdr5Spd.ToArray();
    }

    ///==========================================================================
    /// <summary>
    /// ストレージ情報を取得する
    /// </summary>
    ///==========================================================================
    private VideoAdapter[] ReadVideoAdapters()
    {
        // ae() sets how many adapters are built, in index order.
        int fnStorageCount = this.monitor.ae();
        VideoAdapter[] foStorageList = new VideoAdapter[fnStorageCount];
        for (int fnStorageIndex = 0; fnStorageIndex < fnStorageCount; fnStorageIndex++)
        {
            VideoAdapter foStorageInfo = new VideoAdapter
            {
                Name = this.monitor.nc(fnStorageIndex),
                b = this.monitor.aa(fnStorageIndex)
            };
            float fnLinkSpeedGbps = this.monitor.ad(fnStorageIndex);
            // LinkSpeed has three cases. Zero or negative gives null. Below 0.1, the value is
            // scaled by 1000 and rounded, so 0.0625 becomes 62.5, then 63, followed by one suffix.
            // Otherwise the float is converted under the current culture, so 2.5 becomes "2.5",
            // followed by another suffix.
            if (fnLinkSpeedGbps <= 0f)
            {
                foStorageInfo.LinkSpeed = null;
            }
            else if (fnLinkSpeedGbps < 0.1f)
            {
                float fnLinkSpeedMbps = fnLinkSpeedGbps * 1000f;
                foStorageInfo.LinkSpeed = System.Convert.ToString((int)(fnLinkSpeedMbps + 0.5f)) + StringDecoder.Decode("", 1);
            }
            else
            {
                foStorageInfo.LinkSpeed = System.Convert.ToString(fnLinkSpeedGbps) + StringDecoder.Decode("", 7);
            }
            int portNumber = 0;
            // PortNumber is set only when d() returns true; otherwise it keeps its default.
            if (this.monitor.d(fnStorageIndex, ref portNumber))
            {
                foStorageInfo.PortNumber = portNumber;
            }
            foStorageInfo.MediumType = this.GetMediumType(fnStorageIndex);

            int remainingStorageLifePercentage = NativeMonitor.f7;
            // RemainingLife is set only when e() returns true and a(int) accepts the value. The &&
            // skips a(int) when e() fails.
            if (this.monitor.e(fnStorageIndex, ref remainingStorageLifePercentage) && this.monitor.a(remainingStorageLifePercentage))
            {
                foStorageInfo.RemainingLife = remainingStorageLifePercentage;
            }
            foStorageInfo.Partitions = this.ReadPartitions(fnStorageIndex);
            foStorageInfo.ActivePartition = this.monitor.ac(fnStorageIndex);
            // The second argument picks the reading, and ReadPartitions uses the same selectors 0,
            // 7 and 4 in the same order.
            foStorageInfo.Temperature = this.monitor.h(fnStorageIndex, 0);
            foStorageInfo.SecondTemperature = this.monitor.h(fnStorageIndex, 7);
            foStorageInfo.ThirdTemperature = this.monitor.h(fnStorageIndex, 4);
            foStorageInfo.l = this.monitor.ae(fnStorageIndex);
            foStorageInfo.m = this.monitor.af(fnStorageIndex);
            // These two queries take no adapter index, so every adapter gets the same values.
            foStorageInfo.n = this.monitor.af();
            foStorageInfo.o = this.monitor.ag();
            // -1 is only the value passed in. SlotMode and IOMode are written only when b()
            // returns true, so a failed call leaves them at their defaults, not -1.
            int fnSlotMode = -1;
            int fnIOMode = -1;
            if (this.monitor.b(fnStorageIndex, ref fnSlotMode, ref fnIOMode))
            {
                foStorageInfo.SlotMode = fnSlotMode;
                foStorageInfo.IOMode = fnIOMode;
            }
            foStorageList[fnStorageIndex] = foStorageInfo;
        }
        // Slot i holds adapter i. A count of zero gives an empty array.
        return foStorageList;
    }

    /// <summary>
    /// Builds one record per entry from ab(index), taking text from b() and numbers from c() with
    /// selectors 0, 7 and 4.
    /// </summary>
    private VideoAdapter.SubPageInfo[] ReadPartitions(int index)
    {
        int fnPartitionCount = this.monitor.ab(index);
        VideoAdapter.SubPageInfo[] foPartitionList = new VideoAdapter.SubPageInfo[fnPartitionCount];

        for (int fnPartitionIndex = 0; fnPartitionIndex < fnPartitionCount; fnPartitionIndex++)
        {
            VideoAdapter.SubPageInfo foPartitionInfo = new VideoAdapter.SubPageInfo
            {
                Name = this.monitor.g(index, fnPartitionIndex),
                PathText = this.monitor.b(index, fnPartitionIndex, 0),
                ModelText = this.monitor.b(index, fnPartitionIndex, 7),
                d = this.monitor.b(index, fnPartitionIndex, 4),
                FirstValue = this.monitor.c(index, fnPartitionIndex, 0),
                SecondValue = this.monitor.c(index, fnPartitionIndex, 7),
                ThirdValue = this.monitor.c(index, fnPartitionIndex, 4)
            };
            foPartitionList[fnPartitionIndex] = foPartitionInfo;
        }
        return foPartitionList;
    }

    /// <summary>
    /// Returns a label for the code that c() reports. Six listed codes map to fixed labels, and any
    /// other code is formatted into a template. When c() returns false, the result is an empty
    /// string.
    /// </summary>
    private string GetMediumType(int index)
    {
        int forMediumRotationRate = NativeMonitor.f7;
        if (this.monitor.c(index, ref forMediumRotationRate))
        {
            switch (forMediumRotationRate)
            {
                case 1:
                    return StringDecoder.Decode("", 2);
                case 2:
                    return StringDecoder.Decode("", 6);
                case 3:
                    return StringDecoder.Decode("", 2);
                case 48:
                    return StringDecoder.Decode("", 8);
                case 64:
                    return StringDecoder.Decode("", 7);
                case 80:
                    return StringDecoder.Decode("", 0);
                default:
                    return string.Format(StringDecoder.Decode("", 0), forMediumRotationRate);
            }
        }
        return "";
    }

    /// <summary>
    /// For every row of every device, re-queries a() with the device index, row index and kind, and
    /// overwrites Value, Current, Min and Max when it returns true. Name is not updated, and rows
    /// whose query fails keep the values ReadRows gave them.
    /// </summary>
    private void FillRowDetails(Device[] devices)
    {
        foreach (Device foDevice in devices)
        {
            foreach (Row foSensor in foDevice.Rows)
            {
                string fcName = "";
                int fnValue = 0;
                float fnValue1 = 0f;
                float fnValue2 = 0f;
                float fnValue3 = 0f;
                bool flag = this.monitor.a(foDevice.Index, foSensor.Index, (int)foSensor.Kind, ref fcName, ref fnValue, ref fnValue1, ref fnValue2, ref fnValue3);
                if (flag)
                {
                    foSensor.Value = fnValue;
                    foSensor.Current = fnValue1;
                    foSensor.Min = fnValue2;
                    foSensor.Max = fnValue3;
                }
            }
        }
    }

    /// <summary>
    /// Walks every SensorType in ascending value order, from Voltage to Frequency. For each type it
    /// asks i(index, type) for a count and fetches that many sensors. Only fetches that return true
    /// become rows, so rows are grouped by type and a row's Index is its position within its type,
    /// including failed positions.
    /// </summary>
    private Row[] ReadRows(int index)
    {
        List<Row> lstSensor = new List<Row>();

        // キャッシュ情報を作成する
        Array arrcType = Enum.GetValues(typeof(SensorType));
        foreach (SensorType type in arrcType)
            for (int fnSensorCount = this.monitor.i(index, (int)type),
                     fnSensorIndex = 0; fnSensorIndex < fnSensorCount; fnSensorIndex++)
            {
                string fcName = "";
                int fnValue = 0;
                float fnValue1 = 0f;
                float fnValue2 = 0f;
                float fnValue3 = 0f;
                bool flag = this.monitor.a(index, fnSensorIndex, (int)type, ref fcName, ref fnValue, ref fnValue1, ref fnValue2, ref fnValue3);
                if (flag)
                {
                    Row foSensor = new Row
                    {
                        Name = fcName,
                        Index = fnSensorIndex,
                        DeviceIndex = index,
                        Value = fnValue,
                        Current = fnValue1,
                        Min = fnValue2,
                        Max = fnValue3,
                        Kind = type
                    };
                    lstSensor.Add(foSensor);
                }
            }
        // Empty when no fetch succeeded, which makes ReadDevices drop the device.
        return lstSensor.ToArray();
    }

    /// <summary>
    /// Reads ah() devices and keeps only those with at least one row. Device.Index therefore holds
    /// the native index and can differ from the array position: if device 0 has no rows, the first
    /// element has Index 1. FillRowDetails then queries every kept row a second time.
    /// </summary>
    private Device[] ReadDevices()
    {
        // ソケット数分ループする
        List<Device> lstDevice = new List<Device>();
        int fnDeviceCount = this.monitor.ah();
        for (int fnDeviceIndex = 0; fnDeviceIndex < fnDeviceCount; fnDeviceIndex++)
        {
            // キャッシュ情報を取得する
            string fcName = this.monitor.ag(fnDeviceIndex);
            // The plain cast to DeviceType keeps a number that matches no member as that number.
            int fnType = this.monitor.ah(fnDeviceIndex);
            int fnCount = this.monitor.ai(fnDeviceIndex);

            Row[] foSensorList = this.ReadRows(fnDeviceIndex);
            if (foSensorList.Length > 0)
            {
                // 各ソケットで使われているキャッシュ情報を作成する
                lstDevice.Add(new Device()
                {
                    Name = fcName,
                    Kind = (DeviceType)fnType,
                    Index = fnDeviceIndex,
                    d = fnCount,
                    Rows = foSensorList
                });
            }
        }
        Device[] foDeviceList = lstDevice.ToArray();
        this.FillRowDetails(foDeviceList);
        // Returned after FillRowDetails, so the row values are those of the second query wherever
        // it succeeded.
        return foDeviceList;
    }

    #endregion

    #region デストラクタ処理
    /// <summary>
    /// マネージリソースを解放する
    /// </summary>
    public void Dispose()
    {
        // 重複して呼び出されるのを防止
        if (this.disposed)
        {
            return;
        }

        // c() and then b() run on the monitor before it is dropped. If either throws, the
        // exception is written to the console and both disposed and monitor stay as they were, so
        // a later Dispose tries both calls again.
        try
        {
            // 子インスタンスの解放処理
            if (this.monitor != null)
            {
                // .DLL連携のメモリ解放処理
                this.monitor.c();
                this.monitor.b();
                this.monitor = null;
            }

            // 解放完了済みにする
            this.disposed = true;
        }
        catch (Exception ex)
        {
            Console.WriteLine(ex);
        }
    }
    #endregion

    #endregion
}
