using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.IO;
using Alvatix.UIComponents.Utils.ProcessManagement;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.VisualBasic;
using Microsoft.Win32;

public  class StartupScanner
{

    public readonly List<Icon> icons;
    public readonly List<EntryData> entries;
    private string[] runningProcessNames;
    private readonly string[] knownNames;

    public static event EventHandler ItemChanged;

    public event EventHandler ScanStarted;

    public event EventHandler ScanCompleted;

    protected virtual void OnItemChanged(object sender, EventArgs e)
    {
        if (ItemChanged != null)
        {
            ItemChanged.Invoke(sender, e);
        }
    }

    public static event EventHandler Refreshed;

    protected virtual void OnRefreshed(object sender, EventArgs e)
    {
        if (Refreshed != null)
        {
            Refreshed.Invoke(sender, e);
        }
    }

    public static event EventHandler Faulted;

    protected virtual void OnFaulted(object sender, EventArgs e)
    {
        if (Faulted != null)
        {
            Faulted.Invoke(sender, e);
        }
    }

    public StartupScanner()
    {
        icons = new List<Icon>();
        entries = new List<EntryData>();
        runningProcessNames = new string[0];
        string[] array = new string[2];
        array[0] = StringLookup.Resolve("KBHBCOXLAI\\MOAFP_AJCPRKQJ", 0);
        array[1] = StringLookup.Resolve("KBHBCOXLAI\\MOAFP_AJCPRKQJ", 4);
        knownNames = array;
    }

    public List<EntryData> Scan()
    {
        if (ScanStarted != null)
        {
            ScanStarted( null,  EventArgs.Empty);
        }
        entries.Clear();
        icons.Clear();
        this.LoadRunningProcesses();
        this.ScanPrimaryFolders();
        this.ScanSecondaryFolders();
        this.ScanMachineKeys1();
        this.ScanMachineKeys2();
        this.ScanMachineKeys3();
        this.ScanMachineKeys4();
        this.ScanMachineKeys5();
        this.ScanUserKeys1();
        this.ScanUserKeys2();
        this.ScanUserKeys3();
        if (ScanCompleted != null)
        {
            ScanCompleted( null,  EventArgs.Empty);
        }
        return entries;
    }

    private void LoadRunningProcesses()
    {
        try
        {
            runningProcessNames = ProcessTracker.GetAllProcesses().Select<ProcessInfo, string>(GetProcessName)
                .ToArray<string>();
        }
        catch (Exception ex)
        {
            ErrorLogger.WriteToEventLog(ex);
        }
    }

    private void ScanMachineKeys1()
    {
        ScanRegistryValues(Registry.LocalMachine, StringLookup.Resolve("JEV\\DPLBFA\\KDLBCJF=CEIJAEpXt\\KQEI|ep~ZWcp%RI_]`b]O^P]", 1), true, StringLookup.Resolve("jt|dt|w.iRci]\\YWZV]^_`abcdefghijklmnopqrs", 7));
        ScanRegistryValues(Registry.LocalMachine, StringLookup.Resolve("JEV\\DPLBFA\\KDLBCJF=CEIJAEpXt\\KQEI|ep~ZWcp%_JFA^HCQhd^WZc^I^JccUVOOa6\\t`tkN_Ohs`PsPpr|", 5), false, StringLookup.Resolve("jt|dt|w.iRci]\\YWZV]^_`abcdefghijklmnopqrs", 3));
    }

    private void ScanMachineKeys2()
    {
        ScanRegistryValues(Registry.LocalMachine, StringLookup.Resolve("JEV\\DPLBFA\\KDLBCJF=CEIJAEpXt\\KQEI|ep~ZWcp%_JFA^HCQhd^WZc^I^JccUVOOa6\\t`tkN_Ohs`PsPpr|", 5), true, StringLookup.Resolve("jt|dt|w.iRci]\\YWZV]^_`abcdefghijklmnopqrs", 4));

        ScanRegistryValues(Registry.LocalMachine, StringLookup.Resolve("JEV\\DPLBFA\\KDLBCJF=CEIJAEpXt\\KQEI|ep~ZWcp%RI_]`b]O^P]", 2), false, StringLookup.Resolve(",8?3<2-8766ple", 7));
    }

    private void ScanMachineKeys3()
    {
        ScanRegistryValues(Registry.LocalMachine, StringLookup.Resolve(",8?3<2-8766ple", 7), true, StringLookup.Resolve("jt|dt|w.iRci]\\YWZV]^_`abcdefghijklmnopqrs", 3));
        ScanRegistryValues(Registry.LocalMachine, StringLookup.Resolve("JEV\\DPLBFA\\KDLBCJF=CEIJAEpXt\\KQEI|ep~ZWcp%RI_]`b]O^P]", 0), false, StringLookup.Resolve("\\!!,![unmlkjihgfedcba`_^]ZY\\", 0));
    }

    private void ScanMachineKeys4()
    {
        ScanRegistryValues(Registry.LocalMachine, StringLookup.Resolve("JEV\\DPLBFA\\KDLBCJF=CEIJAEpXt\\KQEI|ep~ZWcp%_JFA^HCQhd^WZc^I^JccUVOOa6\\t`tkN_Ohs`PsPpr|", 5), true, StringLookup.Resolve("jt|dt|w.iRci]\\YWZV]^_`abcdefghijklmnopqrs", 7));
        ScanRegistryValues(Registry.LocalMachine, StringLookup.Resolve("JEV\\DPLBFA\\KDLBCJF=CEIJAEpXt\\KQEI|ep~ZWcp%RI_]`b]O^P]", 1), false, StringLookup.Resolve("jt|dt|w.rCep]YVcXVWc", 2));
    }

    private void ScanMachineKeys5()
    {
        ScanRegistryValues(Registry.LocalMachine, StringLookup.Resolve("JEV\\DPLBFA\\KDLBCJF=CEIJAEpXt\\KQEI|ep~ZWcp%RI_]`b]O^P]", 8), true, StringLookup.Resolve("jt|dt|w.iRci]\\YWZV]^_`abcdefghijklmnopqrs", 4));
        ScanRegistryValues(Registry.LocalMachine, StringLookup.Resolve("JEV\\DPR\\JEV\\p!CEIJAEpXt\\KQEI|ep~ZWcp%RI_]`b]O^P]", 0), false, StringLookup.Resolve("jt|dt|w.iRci]\\YWZV]^_`abcdefghijklmnopqrs", 4));
        
        ScanRegistryValues(Registry.LocalMachine, StringLookup.Resolve("JEV\\DPR\\JEV\\p!CEIJAEpXt\\KQEI|ep~ZWcp%RI_]`b]O^P]", 4), true, StringLookup.Resolve("jt|dt|w.iRci]\\YWZV]^_`abcdefghijklmnopqrs", 2));
        ScanRegistryValues(Registry.LocalMachine, StringLookup.Resolve("JEV\\DPLBFA\\KDLBCJF=CEIJAEpXt\\KQEI|ep~ZWcp%RI_]`b]O^P]", 8), false, StringLookup.Resolve("jt|dt|w.iRci]\\YWZV]^_`abcdefghijklmnopqrs", 5));
        ScanRegistryValues(Registry.LocalMachine, StringLookup.Resolve("", 4), true, StringLookup.Resolve("", 2));
        ScanRegistryValues(Registry.LocalMachine, StringLookup.Resolve("", 2), false, StringLookup.Resolve("", 0));
        ScanRegistryNamedValues(Registry.LocalMachine, StringLookup.Resolve("JEV\\DPLBFA\\KDLBCJF=CEIJAEpXt\\KQEI|ep~ZWcp%RI_]`b]O^P]", 2), true, StringLookup.Resolve("jt|dt|w.rCep]YVcXVWc", 2));
        ScanRegistryNamedValues(Registry.LocalMachine, StringLookup.Resolve("JEV\\DPLBFA\\KDLBCJF=CEIJAEpXt\\KQEI|ep~ZWcp%RI_]`b]O^P]", 0), false, StringLookup.Resolve("jt|dt|w.eRcJigW]{", 1));
    }

    private void ScanUserKeys1()
    {
        ScanRegistryValues(Registry.CurrentUser, StringLookup.Resolve("", 2), true, StringLookup.Resolve("jt|dt|w.iRci]\\YWZV]^_`abcdefghijklmnopqrs", 0));
        ScanRegistryValues(Registry.CurrentUser, StringLookup.Resolve("JEV\\DPLbZXYMAJLp!CblBKOKJJA", 8), false, StringLookup.Resolve("jt|dt|w.iRci]\\YWZV]^_`abcdefghijklmnopqrs", 0));
    }

    private void ScanUserKeys2()
    {
        ScanRegistryValues(Registry.CurrentUser, StringLookup.Resolve("JEV\\DPLbZXYMAJLp!CblBKOKJJA", 8), true, StringLookup.Resolve("\\!!*wq&ud&SO", 8));
        ScanRegistryValues(Registry.CurrentUser, StringLookup.Resolve("JEV\\DPLbZXYMAJLp!CblBKOKJJA", 3), false, StringLookup.Resolve("jt|dt|w.iRci]\\YWZV]^_`abcdefghijklmnopqrs", 6));
    }

    private void ScanUserKeys3()
    {
        ScanRegistryValues(Registry.CurrentUser, StringLookup.Resolve("", 5), true, StringLookup.Resolve("jt)d\u007fw.iRci]\\YWZV]^_`abcdefghijklmnopqrs", 0));
        ScanRegistryValues(Registry.CurrentUser, StringLookup.Resolve("JEV\\DPLBFA\\KDLBCJF=CEIJAEpXt\\KQEI|ep~ZWcp%RI_]`b]O^P]", 7), false, StringLookup.Resolve("jt|dt|w.iRci]\\YWZV]^_`abcdefghijklmnopqrs", 5));
        ScanRegistryValues(Registry.CurrentUser, StringLookup.Resolve("", 6), true, StringLookup.Resolve("jt|dt|w.iRci]\\YWZV]^_`abcdefghijklmnopqrs", 6));
        ScanRegistryValues(Registry.CurrentUser, StringLookup.Resolve("JEV\\DPLBFA\\KDLBCJF=CEIJAEpXt\\KQEI|ep~ZWcp%RI_]`b]O^P]", 3), false, StringLookup.Resolve("jt|dt|w.iRci]\\YWZV]^_`abcdefghijklmnopqrs", 0));
        ScanRegistryValues(Registry.CurrentUser, StringLookup.Resolve("JEV\\DPLBFA\\KDLBCJF=CEIJAEpXt\\KQEI|ep~ZWcp%RI_]`b]O^P]", 8), true, StringLookup.Resolve("\\!\"24$<800;`dW`Y_", 7));
        ScanRegistryValues(Registry.CurrentUser, StringLookup.Resolve("JEV\\DPLBFA\\KDLBCJF=CEIJAEpXt\\KQEI|ep~ZWcp%RI_]`b]O^P]", 5), false, StringLookup.Resolve("jt|dt|w.iRci]\\YWZV]^_`abcdefghijklmnopqrs", 1));
        ScanRegistryNamedValues(Registry.CurrentUser, StringLookup.Resolve("JEV\\DPLBFA\\KDLBCJF=CEIJAEpXt\\KQEI|ep~ZWcp%RI_]`b]O^P]", 0), true, StringLookup.Resolve("jt|dt|w.iRci]\\YWZV]^_`abcdefghijklmnopqrs", 4));
        ScanRegistryNamedValues( Registry.CurrentUser, StringLookup.Resolve("JEV\\DPLbZXYMAJLp!CblBKOKJJA", 8), false, StringLookup.Resolve("jt|dt|w.iRci]\\YWZV]^_`abcdefghijklmnopqrs", 7));
    }

    private void ScanRegistryValues(RegistryKey root, string subKeyPath, bool enabled, string location)
    {
        try
        {
            RegistryKey registryKey = root.OpenSubKey(subKeyPath);
            if (registryKey != null)
            {
                string[] valueNames = registryKey.GetValueNames();
                for (int i = 0; i < valueNames.Length; i++)
                {
                    string valueName = valueNames[i];
                    this.AddRegistryEntry(registryKey, valueName, enabled, location);
                }
            }
        }
        catch (Exception ex)
        {
            ErrorLogger.WriteToEventLog(ex);
        }
    }

    private void ScanRegistryNamedValues(RegistryKey root, string subKeyPath, bool enabled, string location)
    {
        RegistryKey registryKey;
        try
        {
            registryKey = root.OpenSubKey(subKeyPath);
        }
        catch (Exception ex)
        {
            ErrorLogger.WriteToEventLog(ex);
            return;
        }

        if (registryKey == null)
            return;

        try
        {
            string[] valueNames = registryKey.GetValueNames();
            foreach (string valueName in valueNames)
            {
                try
                {
                    if (Operators.CompareString(valueName.ToLower(), StringLookup.Resolve("", 8), false) == 0 || Operators.CompareString(valueName.ToLower(), StringLookup.Resolve("", 8), false) == 0)
                    {
                        AddRegistryEntry(registryKey, valueName, enabled, location);
                    }
                }
                catch (Exception ex)
                {
                    ErrorLogger.WriteToEventLog(ex);
                }
            }
        }
        catch (Exception ex)
        {
            ErrorLogger.WriteToEventLog(ex);
        }
    }

    private bool IsKnownProcess(string fileName)
    {


        if (Operators.CompareString(fileName, "", false) == 0)
        {
            return false;
        }

        try
        {

            var str1 =
                    runningProcessNames.Any(name =>
                    {
                        string baseName = Path.GetFileNameWithoutExtension(fileName);
                        return baseName != null
                            && (Operators.CompareString(Strings.Trim(name).ToUpper(), Strings.Trim(fileName).ToUpper(), false) == 0
                                || Operators.CompareString(Strings.Trim(name).ToUpper(), baseName.ToUpper(), false) == 0);
                    })
                    || knownNames.Any(name => Strings.InStr(name.ToUpper(), fileName.ToUpper(), CompareMethod.Binary) != 0);
            
            if(str1)
            {
                return true;
            }

        }
        catch (Exception ex)
        {
            ErrorLogger.WriteToEventLog(ex);

        }

            return false;

    }

    private void AddRegistryEntry(RegistryKey key, string valueName, bool enabled, string location)
    {

        try
        {
            if (Operators.CompareString(valueName, "", false) != 0)
            {
                EntryData entry = new EntryData();
                entry.Key = valueName;
                entry.Label = Conversions.ToString(key.GetValue(valueName));
                entry.Category = PathResolver.ResolveExecutablePath(entry.Label);
                bool isEnabled;
                if (Operators.CompareString(entry.Category, "", false) != 0)
                {
                    isEnabled = PathResolver.PathExists(entry.Category);
                }
                else
                {
                    isEnabled = false;
                }

                entry.IsEnabled = isEnabled;
                entry.Detail = StringLookup.Resolve("", 7) + location;
                entry.IsVisible = this.IsKnownProcess(Path.GetFileName(entry.Category));
                entry.Description = StringLookup.Resolve(",8?3<2-8766plj", 3);
                if (Operators.CompareString(entry.Category, "", false) != 0)
                {
                    Icon item = IconExtractor.GetShellFileIcon(entry.Category, IconExtractor.IconSize.Small, "");
                    icons.Add(item);
                }
                else
                {
                    icons.Add(null);
                }

                entry.IsSelected = enabled;
                entries.Add(entry);
            }
        }
        catch (Exception ex)
        {
            ErrorLogger.WriteToEventLog(ex);

        }
    }

    public void SetEntryEnabled(EntryData entry, bool enabled)
    {
        try
        {
            if (Operators.CompareString(entry.Description, StringLookup.Resolve(",8?3<2-8766plj", 3), false) == 0)
            {
                object[] array = new object[]
                {
                    entry.Key,
                    false
                };
                bool[] array2 = new bool[]
                {
                    true,
                    false
                };
                NewLateBinding.LateCall( GetLocation(entry.Detail, enabled), null, StringLookup.Resolve("", 1), array, null, null, array2, true);
                if (array2[0])
                {
                    entry.Key = (string)Conversions.ChangeType(array[0], typeof(string));
                }

                StoreEntry(GetLocation(entry.Detail, !enabled), entry.Key, entry.Label);
            }
            else
            {
                string text = Conversions.ToString(GetLocation(entry.Detail, enabled)) + Path.DirectorySeparatorChar + entry.Key + StringLookup.Resolve("3?*-0/7n\\YT", 5) + entry.Description;
                string text2 = Conversions.ToString(GetLocation(entry.Detail, !enabled));
                if (!Directory.Exists(text2))
                {
                    Directory.CreateDirectory(text2);
                }

                try
                {
                    string text3 = text2 + Path.DirectorySeparatorChar.ToString() + entry.Key + StringLookup.Resolve(",8?3<2-8766plj", 4) + entry.Description;
                    File.Move(text, text3);
                    entry.Category = text3;
                }
                catch (Exception ex)
                {
                    ErrorLogger.WriteToEventLog(ex);

                }

            }

            OnFaulted(entry, EventArgs.Empty);
        }
        catch (Exception ex2)
        {
            ErrorLogger.WriteToEventLog(ex2);

        }
    }

    private void StoreEntry(object location, string name, string value)
    {
        object[] array;
        bool[] array2;
        try
        {
            object[] array3 = new object[]
            {
                name,
                value
            };
            array = array3;
            bool[] array4 = new bool[]
            {
                true,
                true
            };
            array2 = array4;
            NewLateBinding.LateCall( location, null, StringLookup.Resolve("", 2), array, null, null, array2, true);
        }
        catch (Exception ex)
        {
            
            if (!Directory.Exists(Conversions.ToString(location)))
            {
                Directory.CreateDirectory(Conversions.ToString(location));
            }
         

            ShortcutFile shortcut = new ShortcutFile(Conversions.ToString(location) + Path.DirectorySeparatorChar.ToString() + name + StringLookup.Resolve("jt|dt|w.dL", 7));
            shortcut.d(value);
            shortcut.j();

            ErrorLogger.WriteToEventLog(ex);

        }


    }

    public void RemoveEntry(EntryData entry)
    {
        try
        {
            if (Operators.CompareString(entry.Description, StringLookup.Resolve("", 6), false) == 0)
            {
                object[] array = new object[]
                {
                    entry.Key,
                    false
                };
                bool[] array2 = new bool[]
                {
                    true,
                    false
                };
                NewLateBinding.LateCall( GetLocation(entry.Detail, entry.IsSelected), null, StringLookup.Resolve("", 4), array, null, null, array2, true);
                if (array2[0])
                {
                    entry.Key = (string)Conversions.ChangeType(array[0], typeof(string));
                    
                }
            }
            else
            {
                File.Delete(Conversions.ToString(GetLocation(entry.Detail, entry.IsSelected)) + Path.DirectorySeparatorChar + entry.Key + StringLookup.Resolve("", 8) + entry.Description);
            }

            OnRefreshed(entry, EventArgs.Empty);
        }
        catch (Exception ex)
        {
            ErrorLogger.WriteToEventLog(ex);

        }

    }

    private void ScanPrimaryFolders()
    {
        try
        {
            // The location names are hidden strings (empty here, so a registry key answers first): a folder falls back to the Startup folder.
            string text = GetLocation(StringLookup.Resolve("", 1), true) as string ?? Environment.GetFolderPath(Environment.SpecialFolder.Startup);
            if (Directory.Exists(text))
            {
                this.AddFileEntries(Directory.GetFiles(text, StringLookup.Resolve("", 2)), true, StringLookup.Resolve("", 8));
            }
        }
        catch (Exception ex)
        {
            ErrorLogger.WriteToEventLog(ex);
        }
        try
        {
            string text2 = GetLocation(StringLookup.Resolve("", 1), false) as string ?? "";
            if (Directory.Exists(text2))
            {
                this.AddFileEntries(Directory.GetFiles(text2, StringLookup.Resolve("", 3)), false, StringLookup.Resolve("", 7));
            }
        }
        catch (Exception ex2)
        {
            ErrorLogger.WriteToEventLog(ex2);
        }
    }

    private void ScanSecondaryFolders()
    {
        try
        {
            object obj = GetLocation(StringLookup.Resolve("", 4), true);
            string text;
            text = obj as string ?? Environment.GetFolderPath(Environment.SpecialFolder.CommonStartup);
            if (Directory.Exists(text))
            {
                this.AddFileEntries(Directory.GetFiles(text, StringLookup.Resolve("", 4)), true, StringLookup.Resolve("", 3));
            }
        }
        catch (Exception ex)
        {
            ErrorLogger.WriteToEventLog(ex);

        }
        try
        {
            object obj = GetLocation(StringLookup.Resolve("", 7), false);
            string text2;
            text2 = obj as string ?? "";
            if (Directory.Exists(text2))
            {
                this.AddFileEntries(Directory.GetFiles(text2, StringLookup.Resolve("", 7)), false, StringLookup.Resolve("", 8));
            }
        }
        catch (Exception ex2)
        {
            ErrorLogger.WriteToEventLog(ex2);

        }
    }
    
    private void AddFileEntries(IEnumerable<string> files, bool enabled, string location)
    {
        try
        {
            foreach (string file in files)
            {
                try
                {
                    EntryData entry = new EntryData();

                    if (String.Equals( Path.GetFileName(file).ToLower(), StringLookup.Resolve("\\!!*wq&ud&SO", 2)))
                    {
                        continue;

                    }


                    entry.Key = Path.GetFileNameWithoutExtension(file);
                    if (Operators.CompareString(Path.GetExtension(file).ToLower(), StringLookup.Resolve("jt|dt|w.rCep]YVcXVWc", 1), false) == 0)
                    {
                        ShortcutFile shortcut = new ShortcutFile(file);
                        entry.Label = shortcut.f();
                    }
                    else
                    {
                        entry.Label = file;
                    }
                    entry.Description = Path.GetExtension(file).ToLower().Remove(0, 1);
                    entry.Category = PathResolver.ResolveExecutablePath(entry.Label);
                    if (Operators.CompareString(entry.Category, "", false) != 0 && PathResolver.PathExists( entry.Category))
                    {
                        entry.IsEnabled = true;
                    }
                    else
                    {
                        entry.IsEnabled = false;
                    }

                    entry.Detail = StringLookup.Resolve("", 3) + location;
                    entry.IsVisible = IsKnownProcess(Path.GetFileName(entry.Category));
                    if (Operators.CompareString(entry.Category, "", false) != 0)
                    {
                        Icon item = IconExtractor.GetShellFileIcon(entry.Category, IconExtractor.IconSize.Small, "");
                        icons.Add(item);
                    }
                    else
                    {
                        icons.Add(null);
                    }
                    entry.IsSelected = enabled;
                    entries.Add(entry);
                }
                catch (Exception ex)
                {
                    ErrorLogger.WriteToEventLog(ex);

                }

            }
        }
        catch (Exception ex)
        {
            
            ErrorLogger.WriteToEventLog(ex);
        }

    }

    private static object GetLocation(string name, bool enabled)
    {
        string text;
        if (enabled)
        {
            text = name;

            if (Operators.CompareString(text, StringLookup.Resolve("", 6), false) == 0)
            {
                return Registry.LocalMachine.CreateSubKey(StringLookup.Resolve("", 8));
            }

            if (Operators.CompareString(text, StringLookup.Resolve("", 0), false) == 0)
            {
                return Registry.CurrentUser.CreateSubKey(StringLookup.Resolve("", 7));
            }

            if (Operators.CompareString(text, StringLookup.Resolve("", 1), false) == 0)
            {
                return Registry.LocalMachine.CreateSubKey(StringLookup.Resolve("", 1));
            }

            if (Operators.CompareString(text, StringLookup.Resolve("", 1), false) == 0)
            {
                return Registry.CurrentUser.CreateSubKey(StringLookup.Resolve("", 8));
            }

            if (Operators.CompareString(text, StringLookup.Resolve("", 0), false) == 0)
            {
                return Registry.LocalMachine.CreateSubKey(StringLookup.Resolve("", 8));
            }

            if (Operators.CompareString(text, StringLookup.Resolve("", 4), false) == 0)
            {
                return Registry.CurrentUser.CreateSubKey(StringLookup.Resolve("", 3));
            }

            if (Operators.CompareString(text, StringLookup.Resolve("", 4), false) == 0)
            {
                return Registry.LocalMachine.CreateSubKey(StringLookup.Resolve("", 2));
            }

            if (Operators.CompareString(text, StringLookup.Resolve("", 2), false) == 0)
            {
                return Registry.CurrentUser.CreateSubKey(StringLookup.Resolve("", 7));
            }

            if (Operators.CompareString(text, StringLookup.Resolve("", 8), false) == 0)
            {
                return Registry.LocalMachine.CreateSubKey(StringLookup.Resolve("", 7));
            }

            if (Operators.CompareString(text, StringLookup.Resolve("", 1), false) == 0)
            {
                return Registry.CurrentUser.CreateSubKey(StringLookup.Resolve("", 7));
            }

            if (Operators.CompareString(text, StringLookup.Resolve("", 4), false) == 0)
            {
                return Registry.LocalMachine.CreateSubKey(StringLookup.Resolve("", 5));
            }

            if (Operators.CompareString(text, StringLookup.Resolve("", 0), false) == 0)
            {
                return Registry.CurrentUser.CreateSubKey(StringLookup.Resolve("", 5));
            }

            if (Operators.CompareString(text, StringLookup.Resolve("", 5), false) == 0)
            {
                return Registry.GetValue(StringLookup.Resolve("", 4), StringLookup.Resolve("", 2), null);
            }

            if (Operators.CompareString(text, StringLookup.Resolve("", 5), false) == 0)
            {
                return Environment.GetFolderPath(System.Environment.SpecialFolder.Startup);
            }

            if (Operators.CompareString(text, StringLookup.Resolve("", 1), false) == 0)
            {
                return Registry.LocalMachine.CreateSubKey(StringLookup.Resolve("", 0));
            }

            if (Operators.CompareString(text, StringLookup.Resolve("", 4), false) == 0)
            {
                return Registry.LocalMachine.CreateSubKey(StringLookup.Resolve("", 8));
            }

            return "";
        }

        text = name;

        if (Operators.CompareString(text, StringLookup.Resolve("", 8), false) == 0)
        {
            return Registry.LocalMachine.CreateSubKey(StringLookup.Resolve("", 1));
        }

        if (Operators.CompareString(text, StringLookup.Resolve("", 7), false) == 0)
        {
            return Registry.CurrentUser.CreateSubKey(StringLookup.Resolve("", 3));
        }

        if (Operators.CompareString(text, StringLookup.Resolve("", 6), false) == 0)
        {
            return Registry.LocalMachine.CreateSubKey(StringLookup.Resolve("", 8));
        }

        if (Operators.CompareString(text, StringLookup.Resolve("", 3), false) == 0)
        {
            return Registry.CurrentUser.CreateSubKey(StringLookup.Resolve("", 7));
        }

        if (Operators.CompareString(text, StringLookup.Resolve("", 8), false) == 0)
        {
            return Registry.LocalMachine.CreateSubKey(StringLookup.Resolve("", 2));
        }

        if (Operators.CompareString(text, StringLookup.Resolve("", 8), false) == 0)
        {
            return Registry.CurrentUser.CreateSubKey(StringLookup.Resolve("", 1));
        }

        if (Operators.CompareString(text, StringLookup.Resolve("", 8), false) == 0)
        {
            return Registry.LocalMachine.CreateSubKey(StringLookup.Resolve("", 4));
        }

        if (Operators.CompareString(text, StringLookup.Resolve("", 8), false) == 0)
        {
            return Registry.CurrentUser.CreateSubKey(StringLookup.Resolve("", 2));
        }

        if (Operators.CompareString(text, StringLookup.Resolve("", 0), false) == 0)
        {
            return Registry.LocalMachine.CreateSubKey(StringLookup.Resolve("", 8));
        }

        if (Operators.CompareString(text, StringLookup.Resolve("", 7), false) == 0)
        {
            return Registry.CurrentUser.CreateSubKey(StringLookup.Resolve("", 0));
        }

        if (Operators.CompareString(text, StringLookup.Resolve("", 0), false) == 0)
        {
            return Registry.LocalMachine.CreateSubKey(StringLookup.Resolve("", 3));
        }

        if (Operators.CompareString(text, StringLookup.Resolve("", 8), false) == 0)
        {
            return Registry.CurrentUser.CreateSubKey(StringLookup.Resolve("", 0));
        }

        if (Operators.CompareString(text, StringLookup.Resolve("", 7), false) == 0)
        {
            return string.Concat(Registry.GetValue(StringLookup.Resolve("", 4), StringLookup.Resolve("", 1), null), StringLookup.Resolve("", 5));
        }

        if (Operators.CompareString(text, StringLookup.Resolve("", 7), false) == 0)
        {
            return string.Concat(Environment.GetFolderPath(System.Environment.SpecialFolder.Programs), StringLookup.Resolve("", 4));
        }

        if (Operators.CompareString(text, StringLookup.Resolve("", 7), false) == 0)
        {
            return Registry.LocalMachine.CreateSubKey(StringLookup.Resolve("", 8));
        }

        return "";
    }

    public void Launch(EntryData entry)
    {
        Process.Start(entry.Category);
        OnItemChanged( entry, EventArgs.Empty);
    }

    private static string GetProcessName(ProcessInfo process)
    {
        return process.name;
    }
}
