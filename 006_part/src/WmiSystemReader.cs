/*
 * Reads machine details through WMI into one DocumentInfo. From root\wmi it takes the first raw
 * SMBIOS table object. From root\cimv2 it takes the first system enclosure, the capacities of all
 * physical memory objects summed, a sum from a second decoded query, and the first processor.
 * StringDecoder.Decode supplies the property names, the second query's text and the log prefixes
 * through a per-character transform. The enums below hold the kinds and levels used by the monitor
 * types, and DeviceType and SensorType use powers of two.
 */
using System;
using System.Management;

/// <summary>
/// WMIから取得できるシステム情報
/// </summary>
public static class WmiSystemReader
{
    #region ●定数・構造体・列挙型の宣言
    #region <定数・構造体・列挙型の宣言>
    #endregion

    #region <private定数・構造体・列挙型の宣言>
    #endregion

    #region <public定数・構造体・列挙型の宣言>
    #endregion
    #endregion

    #region ●メソッド

    #region メソッド
    ///==========================================================================
    /// <summary>
    /// BIOS情報の取得
    /// </summary>
    /// <returns>BIOS情報</returns>
    ///==========================================================================
    public static DocumentInfo ReadSystemSpecs()
    {
        DocumentInfo foBiosInfo = new DocumentInfo();

        // The \\.\ prefix targets the local machine. Only the first object returned is read
        // because the loop ends with break, and an empty result leaves these fields unset.
        var moScope = new ManagementScope("\\\\.\\root\\wmi");
        var moQuery = new ObjectQuery("SELECT * FROM MSSmBios_RawSMBiosTables");
        var moSearch = new ManagementObjectSearcher(moScope, moQuery);
        ManagementObjectCollection moCollection = moSearch.Get();
        foreach (ManagementObject mo in moCollection)
        {
            foBiosInfo.Note = Convert.ToString(mo[StringDecoder.Decode("", 6)]);
            foBiosInfo.Audience = Convert.ToString(mo[StringDecoder.Decode("", 3)]);
            foBiosInfo.Scope = Convert.ToString(mo[StringDecoder.Decode("", 7)]);
            foBiosInfo.Realm = Convert.ToString(mo[StringDecoder.Decode("", 4)]);
            foBiosInfo.Token = Convert.ToString(mo[StringDecoder.Decode("", 1)]);
            foBiosInfo.Password = Convert.ToString(mo[StringDecoder.Decode("", 7)]);
            foBiosInfo.Username = Convert.ToString(mo[StringDecoder.Decode("", 0)]);

            // The (string) cast throws on a non-string value, and Substring throws on null or on
            // text shorter than eight characters. The first eight characters are read as a
            // four-digit year, a two-digit month and a two-digit day, and nothing in this method
            // catches a failure.
            string fcReleaseDate = (string)mo[StringDecoder.Decode("", 3)];
            foBiosInfo.CreatedAt = new DateTime(int.Parse(fcReleaseDate.Substring(0, 4)), int.Parse(fcReleaseDate.Substring(4, 2)), int.Parse(fcReleaseDate.Substring(6, 2)));

            foBiosInfo.Protocol = Convert.ToString(mo[StringDecoder.Decode("", 3)]);
            foBiosInfo.Port = Convert.ToString(mo[StringDecoder.Decode("", 8)]);

            foBiosInfo.Host = Convert.ToString(mo[StringDecoder.Decode("", 2)]);
            foBiosInfo.Region = Convert.ToString(mo[StringDecoder.Decode("", 7)]);
            break;
        }


        // Win32_SystemEnclosureから筐体情報を取得する
        moScope = new ManagementScope("\\\\.\\root\\cimv2");
        // From here on, the cimv2 scope is reused for every remaining query.
        moQuery = new ObjectQuery("SELECT * FROM Win32_SystemEnclosure");
        moSearch = new ManagementObjectSearcher(moScope, moQuery);
        moCollection = moSearch.Get();
        foreach (ManagementObject mo in moCollection)
        {
            foBiosInfo.Language = Convert.ToString(mo[StringDecoder.Decode("", 6)]);
            foBiosInfo.Encoding = Convert.ToString(mo[StringDecoder.Decode("", 7)]);
            foBiosInfo.MimeType = Convert.ToString(mo[StringDecoder.Decode("", 5)]);
            foBiosInfo.Extension = Convert.ToString(mo[StringDecoder.Decode("", 6)]);
            foBiosInfo.FileName = Convert.ToString(mo[StringDecoder.Decode("", 7)]);
            foBiosInfo.Folder = Convert.ToString(mo[StringDecoder.Decode("", 3)]);
            foBiosInfo.Location = Convert.ToString(mo[StringDecoder.Decode("", 4)]);
            foBiosInfo.Comment = Convert.ToString(mo[StringDecoder.Decode("", 3)]);
            foBiosInfo.Owner = Convert.ToString(mo[StringDecoder.Decode("", 7)]);
            break;
        }


        //====================================================================================
        // [Win32_PhysicalMemory情報を取得する]
        //====================================================================================
        moQuery = new ObjectQuery("SELECT * FROM Win32_PhysicalMemory");
        moSearch = new ManagementObjectSearcher(moScope, moQuery);
        moCollection = moSearch.Get();

        // Capacities are summed as ulong across all returned objects. A value that fails to
        // convert is logged and skipped, so the total covers only converted objects, and an empty
        // result gives 0.
        ulong fnTotalCapacity = 0ul;
        foreach (ManagementObject mo in moCollection)
        {
            try
            {
                fnTotalCapacity += Convert.ToUInt64(mo[StringDecoder.Decode("", 3)]);
            }
            catch (Exception ex)
            {
                Console.WriteLine(StringDecoder.Decode("", 6) + ex);
            }
        }
        foBiosInfo.Capacity = fnTotalCapacity;

        // The query text itself comes from Decode, and its results are summed in the same way as
        // the capacities.
        moQuery = new ObjectQuery(StringDecoder.Decode("", 6));
        moSearch = new ManagementObjectSearcher(moScope, moQuery);
        moCollection = moSearch.Get();

        ulong fnTotalLength = 0ul;
        foreach (ManagementObject mo in moCollection)
        {
            try
            {
                fnTotalLength += Convert.ToUInt64(mo[StringDecoder.Decode("", 0)]);
            }
            catch (Exception ex)
            {
                Console.WriteLine(StringDecoder.Decode("", 8) + ex);
            }
        }
        foBiosInfo.Length = fnTotalLength;

        //====================================================================================
        // [Win32_Processor情報を取得する]
        //====================================================================================
        moQuery = new ObjectQuery("SELECT * FROM Win32_Processor");
        moSearch = new ManagementObjectSearcher(moScope, moQuery);
        moCollection = moSearch.Get();
        // Only the first processor is read, because both the success and failure paths break. A
        // conversion failure partway through leaves the earlier fields set and the later ones
        // unset.
        foreach (ManagementObject mo in moCollection)
        {
            try
            {
                foBiosInfo.Checksum = Convert.ToString(mo[StringDecoder.Decode("", 8)]);
                foBiosInfo.Revision = Convert.ToString(mo[StringDecoder.Decode("", 6)]);

                foBiosInfo.Version = Convert.ToString(mo[StringDecoder.Decode("", 1)]);
                foBiosInfo.Company = Convert.ToString(mo[StringDecoder.Decode("", 1)]);
                foBiosInfo.Comments = Convert.ToString(mo[StringDecoder.Decode("", 0)]);
                foBiosInfo.Keywords = Convert.ToString(mo[StringDecoder.Decode("", 5)]);
                foBiosInfo.Producer = Convert.ToString(mo[StringDecoder.Decode("", 4)]);
                foBiosInfo.Creator = Convert.ToString(mo[StringDecoder.Decode("", 8)]);
                foBiosInfo.Subject = Convert.ToString(mo[StringDecoder.Decode("", 1)]);
                foBiosInfo.Title = Convert.ToString(mo[StringDecoder.Decode("", 6)]);
                break;
            }
            catch (Exception ex)
            {
                Console.WriteLine(StringDecoder.Decode("", 1) + ex);
                break;
            }
        }
        return foBiosInfo;
    }
    #endregion
    #endregion

    #region ●privateメソッド

    #region privateメソッド
    #endregion
    #endregion

    #region ●publicメソッド

    #region publicメソッド
    #endregion
    #endregion
}

internal partial class StringDecoder
{
    /// <summary>
    /// NoInlining stops the JIT from inlining this method into its callers.
    /// </summary>
    [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
    internal static string Decode(string value, int key)
    { 
        // Each character uses two successive seed values. Its low byte is XORed with the first and
        // becomes the high byte, and its high byte is XORed with the second and becomes the low
        // byte. The seed starts at the constant plus key, so the same input gives different output
        // for different keys.
        int seed = unchecked((int) 0x3298FC00) + key;

        char[] chars = value.ToCharArray();
        for (int i = 0; i < chars.Length; i++)
        {
            char ch = chars[i];
            chars[i] = (char)((ch & 0xFF ^ seed++) << 8 | (byte) (ch >> 8 ^ seed++));
        }

        string s = new string(chars);
        // Interning returns one shared instance for equal results, so repeated decodes of the same
        // value share one string.
        return string.Intern(s);
    }
}

///==============================================================================
/// イベントの種類
///==============================================================================
public enum EventKind
{
    /// <summary>
    /// ReadFrames assigns Low, High, Critical and Shutdown to frames from probe levels 1, 2, 4 and
    /// 3, in that order.
    /// </summary>
    Low = 0,
    High = 1,
    Critical = 2,
    Shutdown = 3
}
///==============================================================================
/// デバイスの種類
///==============================================================================
public enum DeviceType
{
    /// <summary>
    /// Powers of two, and ReadDevices casts the native type number directly to this enum, so
    /// changing a value changes how devices are classified.
    /// </summary>
    Cpu = 1,
    Memory = 2,
    Motherboard = 4,
    Gpu = 8,
    Storage = 16,
    Network = 32,
    Battery = 64,
    Controller = 128,
    Fan = 256,
    Other = 512
}
///==============================================================================
/// 警告レベル
///==============================================================================
public enum AlertLevel
{
    None = 0,
    Info = 1,
    Notice = 2,
    Warning = 3,
    Error = 4,
    Fatal = 5
};
///==============================================================================
/// センサーの種類
///==============================================================================
public enum SensorType
{
    /// <summary>
    /// ReadRows iterates these in ascending value order and passes each value to the native queries
    /// as an int, so changing a value changes what is queried and the order of rows.
    /// </summary>
    Voltage = 256,
    Current = 512,
    Power = 1024,
    Clock = 2048,
    Temperature = 4096,
    Load = 8192,
    Fan = 16384,
    Flow = 32768,
    Control = 65536,
    Level = 131072,
    Data = 262144,
    Frequency = 524288
}
