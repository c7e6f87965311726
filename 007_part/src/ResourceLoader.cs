/*
 * Reads a string resource by ID from a native library file and returns an empty string when the
 * library won't load, the ID has no string, or a call throws.
 */
using System;
using System.Runtime.InteropServices;
public class ResourceLoader {
    [DllImport(@"kernel32", CharSet = CharSet.Ansi, ExactSpelling = true, SetLastError = true)]
    private static extern bool FreeLibrary(IntPtr hLibModule);
    [DllImport(@"kernel32", CharSet = CharSet.Ansi, ExactSpelling = true, SetLastError = true)]
    private static extern IntPtr LoadLibraryA([MarshalAs(UnmanagedType.VBByRefStr)] ref string fileName);
    [DllImport(@"user32", CharSet = CharSet.Ansi, ExactSpelling = true, SetLastError = true)]
    private static extern int LoadStringA(IntPtr hInstance, uint uID, System.Text.StringBuilder lpBuffer, int nBufferMax);

    public static string GetResourceString(string libraryFile, int messageId) {

        IntPtr library = IntPtr.Zero;
        // LoadStringA writes at most 300 characters including the terminator, so longer strings
        // are cut short.
        System.Text.StringBuilder sb = new System.Text.StringBuilder(300);
        try {
            library = LoadLibraryA(ref libraryFile);
            if (library != System.IntPtr.Zero) {
                // Zero means no string exists for this ID.
                if (LoadStringA(library, (uint)messageId, sb, sb.Capacity) > 0) {
                    FreeLibrary(library);
                    return sb.ToString();
                }
            }
        } catch (Exception ex) {
            // The exception is recorded and cleared at once, so control falls through to the empty
            // result.
            Microsoft.VisualBasic.CompilerServices.ProjectData.SetProjectError(ex);
            Microsoft.VisualBasic.CompilerServices.ProjectData.ClearProjectError();
        }
        FreeLibrary(library);
        return "";
    }
}
