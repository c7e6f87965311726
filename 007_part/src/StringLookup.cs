/*
 * Transforms a string one character at a time using a running integer key that starts from a seed.
 * It then interns the result, so equal outputs share one string instance.
 */
using System.Runtime.CompilerServices;

internal class StringLookup
{
    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static string Resolve(string value, int seed)
    {
        int key = 849328320 + seed;
        char[] chArray = value.ToCharArray();
        for (int index = 0; index < chArray.Length; ++index)
        {
            char ch = chArray[index];
            // The low byte XOR key becomes the high byte, and the high byte XOR the next key
            // becomes the low byte. The key advances twice per character, and the char cast keeps
            // only 16 bits.
            int high = ((ch & 255) ^ key++) << 8;
            int low = (byte)((ch >> 8) ^ key++);
            chArray[index] = (char)(high | low);
        }

        return string.Intern(new string(chArray));
    }
}
