using System;
using System.Runtime.InteropServices;
public class ResourceLoader {
    [DllImport(@"kernel32", CharSet = CharSet.Ansi, ExactSpelling = true, SetLastError = true)]
    private static extern bool FreeLibrary(IntPtr hLibModule);
    [DllImport(@"kernel32", CharSet = CharSet.Ansi, ExactSpelling = true, SetLastError = true)]
    private static extern IntPtr LoadLibraryA([MarshalAs(UnmanagedType.VBByRefStr)] ref string fileName);
    [DllImport(@"user32", CharSet = CharSet.Ansi, ExactSpelling = true, SetLastError = true)]
    private static extern int LoadStringA(IntPtr hInstance, uint uID, System.Text.StringBuilder lpBuffer, int nBufferMax);

    public static string GetResourceString(string pAction, int pMsgid) {

        IntPtr k32Lib = IntPtr.Zero;
        System.Text.StringBuilder sb = new System.Text.StringBuilder(300);
        try {
            k32Lib = LoadLibraryA(ref pAction);
            if (k32Lib != System.IntPtr.Zero) {
                if (LoadStringA(k32Lib, (uint)pMsgid, sb, sb.Capacity) > 0) {
                    FreeLibrary(k32Lib);
                    return sb.ToString();
                }
            }
        } catch (Exception __exception) {
            Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(__exception);
            Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
        }
        FreeLibrary(k32Lib);
        return "";
    }
}
