/// <summary>
/// Groups sizes, flags, a handle, counters, a status and a name. Name marshals inline as a fixed
/// 256-character buffer rather than as a pointer.
/// </summary>
public struct SystemInfoRecord
{
    public uint Size;
    public uint Flags;
    public uint Reserved;
    public System.IntPtr Handle;
    public uint Count;
    public uint Index;
    public uint Offset;
    public int Status;
    public uint Length;
    [System.Runtime.InteropServices.MarshalAsAttribute(System.Runtime.InteropServices.UnmanagedType.ByValTStr, SizeConst = 256)]
    public string Name;
}
