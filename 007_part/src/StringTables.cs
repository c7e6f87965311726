/*
 * Holds four static string-to-integer dictionaries. None is initialized here, so each stays null
 * until it is assigned.
 */
using System.Collections.Generic;

internal class StringTables
{
    internal static Dictionary<string, int> NameIds;
    internal static Dictionary<string, int> ClassIds;
    internal static Dictionary<string, int> KeyIds;
    internal static Dictionary<string, int> ValueIds;
}
