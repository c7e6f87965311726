/*
 * Holds eight 16-bit words in declaration order. Each field is marshaled as an unsigned 16-bit
 * value, so a negative short crosses to native code with the same bits read as unsigned.
 */
using System.Runtime.InteropServices;

public struct ShortBlock
{
    [MarshalAs(UnmanagedType.U2)]
    public short Word0;
    [MarshalAs(UnmanagedType.U2)]
    public short Word1;
    [MarshalAs(UnmanagedType.U2)]
    public short Word2;
    [MarshalAs(UnmanagedType.U2)]
    public short Word3;
    [MarshalAs(UnmanagedType.U2)]
    public short Word4;
    [MarshalAs(UnmanagedType.U2)]
    public short Word5;
    [MarshalAs(UnmanagedType.U2)]
    public short Word6;
    [MarshalAs(UnmanagedType.U2)]
    public short Word7;
}
