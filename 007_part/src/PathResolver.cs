/*
 * Turns a raw command or path string into the path of an executable or file on disk.
 * ResolveExecutablePath is the entry point. It expands environment variables and sends anything
 * mentioning "system" through NormalizeSystemPath. Otherwise it keeps the part matched by
 * pathPattern or falls back to FindInPath, which probes each PATH folder with PathExists.
 * pathPattern is set once in the static constructor, and lastMatch is overwritten by every call
 * that reaches the general matching step; errors are swallowed, so callers get "" when nothing
 * resolves.
 */
using System;
using System.Collections;
using System.IO;
using System.Text.RegularExpressions;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
    internal sealed class PathResolver
    {
        /// <summary>
        /// Regex used to pull a path out of a whole input string; assigned only in the static
        /// constructor from StringLookup.Resolve.
        /// </summary>
        private static string pathPattern;
        /// <summary>
        /// Most recent trimmed pathPattern match from ResolveExecutablePath, shared by all calls.
        /// </summary>
        private static string lastMatch;
        
        /// <summary>
        /// Rewrites a lowercased path that begins with a system-folder prefix into a full path, or
        /// returns "" when no prefix branch applies or an exception occurs. For example, "system
        /// foo.dll, 1" splits to " foo.dll, 1", then trims to "foo.dll, 1". It is cut to "foo.dll"
        /// and becomes SystemDirectory + "\foo.dll".
        /// </summary>
        private static string NormalizeSystemPath(string path)
        {
            try
            {
                if (Operators.CompareString(path, "", false) != 0)
                {
                    path = path.ToLower();
                    // Branches are tried in order and the first match wins, so any path starting
                    // with "system" and lacking "%systemdrive%" is handled here before the
                    // "system32" test.
                    if (Strings.InStr(path, "%systemdrive%", CompareMethod.Binary) == 0 && path.StartsWith("system") && Operators.CompareString(path, "system", false) != 0)
                    {
                        // Regex.Split cuts at every occurrence of "system"; index 1 is the text
                        // between the first and second occurrence.
                        path = Strings.Trim(Regex.Split(path, "system")[1]);
                    }
                    else if (path.StartsWith("system32") && Operators.CompareString(path, "system32", false) != 0)
                    {
                        path = Strings.Trim(Regex.Split(path, "system32")[1]);
                    }
                    else if (path.StartsWith("syswow64") && Operators.CompareString(path, "syswow64", false) != 0)
                    {
                        // Replace removes every "syswow64" in the string, not only the leading
                        // one.
                        path = path.Replace("syswow64", "");
                        path = Strings.Trim(path);
                    }
                    else if (path.StartsWith(Environment.SystemDirectory.ToLower() + "\\") && Operators.CompareString(path, Environment.SystemDirectory.ToLower() + "\\", false) != 0)
                    {
                        // This branch and the next take input starting with the full system
                        // directory, or that directory without its drive letter, and keep the text
                        // after the first "system".
                        path = Strings.Trim(Regex.Split(path, "system")[1]);
                    }
                    else if (path.StartsWith(Environment.SystemDirectory.Remove(0, 1).ToLower() + "\\") && Operators.CompareString(path, Environment.SystemDirectory.Remove(0, 1).ToLower() + "\\", false) != 0)
                    {
                        path = Strings.Trim(Regex.Split(path, "system")[1]);
                    }
                    else if (path.StartsWith("\\" + Environment.SystemDirectory.ToLower() + "\\") && Operators.CompareString(path, "\\" + Environment.SystemDirectory.ToLower() + "\\", false) != 0)
                    {
                        // A leading backslash before the system directory marks this form; "c:" is
                        // removed wherever it occurs before splitting.
                        path = path.Replace("c:", "");
                        path = Strings.Trim(Regex.Split(path, "system32")[1]);
                    }
                    else if (path.StartsWith("\\" + Environment.SystemDirectory.Remove(0, 1).ToLower() + "\\") && Operators.CompareString(path, "\\" + Environment.SystemDirectory.Remove(0, 1).ToLower() + "\\", false) != 0)
                    {
                        path = path.Replace("c:", "");
                        path = Strings.Trim(Regex.Split(path, "system")[1]);
                    }
                    else
                    {
                        return "";
                    }

                    // Only text before the first comma is kept, dropping trailing arguments such
                    // as ", 1".
                    string result = Strings.Trim(path.Split(new char[]
                    {
                        ','
                    })[0]);
                    // For a fully quoted value, element 1 of the split is the text inside the
                    // first pair of quotes.
                    if (result.StartsWith("\"") && result.EndsWith("\""))
                    {
                        result = result.Split(new char[]
                        {
                            '"'
                        })[1];
                    }

                    if (result.StartsWith("\""))
                    {
                        // Character 0 of the drive root, e.g. 'C' from "C:\", is put in front of a
                        // value still opening with a quote.
                        result = Conversions.ToString(PathResolver.GetSystemDriveRoot()[0]) + result;
                    }

                    // A value with no backslash is treated as a bare file name in the system
                    // directory.
                    if (Strings.InStr(result, "\\", CompareMethod.Binary) == 0)
                    {
                        result = Environment.SystemDirectory + "\\" + result;
                    }

                    return result;
                }
            }
            catch (Exception ex)
            {
                // Any exception is discarded and execution falls through to return "".
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }

            return "";
        }
        
        /// <summary>
        /// True when the path names an existing file or directory; any exception counts as not
        /// existing.
        /// </summary>
        public static bool PathExists(string path)
        {
            bool result;
            try
            {
                if (File.Exists(path) || Directory.Exists(path))
                {
                    return true;
                }

                result = false;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                result = false;
                ProjectData.ClearProjectError();
            }

            return result;
        }
        
        /// <summary>
        /// Returns the first folder + fileName from the PATH variable that exists, checking folders
        /// in order, or "" if none does.
        /// </summary>
        public static string FindInPath(string fileName)
        {
            string folder;
            string candidate;
            IEnumerator enumerator = Environment.GetEnvironmentVariables().GetEnumerator();
            string folders = "";
            while (enumerator.MoveNext())
            {
                DictionaryEntry dictionaryEntry = (DictionaryEntry)enumerator.Current;
                // Keys are compared in lowercase so "Path" and "PATH" both match; if several
                // match, the last one enumerated wins.
                if (Operators.CompareString(Conversions.ToString(dictionaryEntry.Key).ToLower(), "path", false) == 0)
                {
                    folders = Conversions.ToString(dictionaryEntry.Value);
                }
            }

            // An empty PATH yields one empty entry, for which Path.Combine returns fileName
            // unchanged, so it is checked relative to the current directory.
            string[] parts = folders.Split(new char[]
            {
                Path.PathSeparator
            });
            for (int i = 0; i < parts.Length; i++)
            {
                folder = parts[i];
                // A folder ending in a backslash is joined by plain concatenation.
                if (folder.EndsWith("\\"))
                {
                    candidate = folder + fileName;
                }
                else
                {
                    candidate = Path.Combine(folder, fileName);
                }

                if (PathResolver.PathExists(candidate))
                {
                    return candidate;
                }
            }

            return "";
        }

        private static string GetSystemDriveRoot()
        {
            // Two levels above the system directory, e.g. C:\Windows\System32 gives C:\Windows,
            // then C:\.
            return Directory.GetParent(Directory.GetParent(Environment.SystemDirectory).ToString()).ToString();
        }
        
        /// <summary>
        /// Resolves system-folder forms through NormalizeSystemPath and others through pathPattern
        /// or a PATH search; empty input or no result gives "".
        /// </summary>
        public static string ResolveExecutablePath(string path)
        {
            if (Operators.CompareString(path, "", false) != 0)
            {
                path = Strings.Trim(Environment.ExpandEnvironmentVariables(path));
                // Unknown variables survive expansion, so their '%' signs are deleted here: an
                // undefined "%foo%\a.exe" becomes "foo\a.exe".
                if (Strings.InStr(path, "%", CompareMethod.Binary) > 0)
                {
                    path = path.Replace("%", "");
                }

                // Only one trailing backslash is removed.
                if (path.EndsWith("\\"))
                {
                    path = path.Remove(checked(path.Length - 1), 1);
                }

                try
                {
                    if (Strings.InStr(path.ToLower(), "system", CompareMethod.Binary) > 0)
                    {
                        path = PathResolver.NormalizeSystemPath(path);
                        // An empty result from NormalizeSystemPath is returned as is, so
                        // unrecognised system paths are not searched further.
                        if (Operators.CompareString(path, "", false) == 0)
                        {
                            return path;
                        }

                        // If pathPattern finds anything, the whole normalized path is returned,
                        // not just the match; otherwise it is looked up on PATH.
                        if (Operators.CompareString(Strings.Trim(Regex.Match(path, PathResolver.pathPattern).ToString()), "", false) != 0)
                        {
                            return path;
                        }

                        return PathResolver.FindInPath(path);
                    }
                }
                catch (Exception ex)
                {
                    // An exception here moves on to the general matching below, with path as it
                    // stood when thrown.
                    ProjectData.SetProjectError(ex);
                    ProjectData.ClearProjectError();
                }

                if (!path.EndsWith(":*"))
                {
                    lastMatch = Strings.Trim(Regex.Match(path, PathResolver.pathPattern).ToString());
                    // Matches of three characters or fewer are rejected and the whole path is
                    // searched on PATH instead.
                    if (Operators.CompareString(lastMatch, "", false) != 0 && lastMatch.Length > 3)
                    {
                        return lastMatch;
                    }

                    return PathResolver.FindInPath(path);
                }
                else if (Regex.IsMatch(path, ":[^\\\\]"))
                {
                    // For input ending in ":*" the colon before '*' already satisfies the regex;
                    // without an extension, the text before the first ';' is returned, e.g.
                    // "name;x:*" gives "name".
                    if (path.EndsWith(":") || !Path.HasExtension(path))
                    {
                        path = path.Split(';')[0];
                        return path;
                    }
                }
            }

            return "";
        }

        /// <summary>
        /// Runs once before the class is first used, so pathPattern is set before any call reaches
        /// Regex.Match.
        /// </summary>
        static PathResolver()
        {
            PathResolver.pathPattern = StringLookup.Resolve("TCo6KigtKSovLys=", 4);
        }
    }
