/*
 * Rebuilds text by swapping each character's two bytes while XOR-ing them with a running key, then
 * interns the result.
 */
using System.Windows.Forms;
using System.Runtime.CompilerServices;
using Microsoft.Win32;
using System.Security.Principal;
using System.Security.Permissions;

partial class StringDecoder
{
    [MethodImpl(MethodImplOptions.NoInlining)]
	internal static string DecodeString(string value, int offset)
    {
        int key = 78800392 + offset;
        var chars = value.ToCharArray();
        for(int i = 0; i < chars.Length; ++i)
        {
            // The key advances twice per character, and only its low 8 bits take effect; with
            // offset 3 the first character uses 78800395 and 78800396.
            chars[i] = (char)(((chars[i] & 0xff) ^ key++) << 8 | (byte)((chars[i] >> 8) ^ key++));
        }
        return string.Intern(new string(chars));
    }

}
