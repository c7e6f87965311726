/*
 * Lists services in a ListView through late-bound WMI calls and writes per-service registry
 * values. The source object is obtained once when the instance is built. PopulateList queries it
 * for a collection, reads several properties from each element into a reused nine-cell array, adds
 * a resolved executable path, a status, a company and an icon, and then calls ShowItemDetail to
 * put a file description into column 7 and color the row. SaveEntry is separate and writes two
 * registry values for one service name.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Collections;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Interaction = WmiScripting.Interaction;
public partial class ListLoader
{
    /// <summary>
    /// Created by the field initializer, so every PopulateList call on this instance queries the
    /// same object.
    /// </summary>
    private readonly object source = RuntimeHelpers.GetObjectValue(Interaction.GetObject(StringLookup.Resolve("", 8), null));

    /// <summary>
    /// The mode string chooses which pair of registry writes runs. Each pair uses its own hive and
    /// value kind, and the second write follows the first. Exceptions are reported to ErrorLogger
    /// and not rethrown.
    /// </summary>
    public void SaveEntry(string service, string mode)
    {
        try
        {
            if (mode == StringLookup.Resolve("", 0))
            {
                RegistryWriter.SetServiceValue(StringLookup.Resolve("", 7), service, RegistryWriter.RegistryHive.d, RegistryWriter.ValueKind.e);
                RegistryWriter.SetServiceValue(StringLookup.Resolve("", 7), service, RegistryWriter.RegistryHive.a, RegistryWriter.ValueKind.a);
            }
            else
            {
                RegistryWriter.SetServiceValue(StringLookup.Resolve("", 3), service, RegistryWriter.RegistryHive.d, RegistryWriter.ValueKind.c);
                RegistryWriter.SetServiceValue(StringLookup.Resolve("", 2), service, RegistryWriter.RegistryHive.b, RegistryWriter.ValueKind.a);
            }
        }
        catch (Exception ex)
        {
            ErrorLogger.ReportException(ex);
        }
    }

    /// <summary>
    /// Replaces column 7's text, which holds the path when called from PopulateList, with the file
    /// description. Navy marks a found description and maroon marks a missing one.
    /// </summary>
    public static void ShowItemDetail(ListViewItem item, string path)
    {
        item.ForeColor = Color.Navy;
        // An empty path falls back to the command text in column 3.
        string description = (path == "") ? ValueFormatter.FileDescription(item.SubItems[3].Text) : ValueFormatter.FileDescription(path);
        if (string.IsNullOrEmpty(description))
        {
            item.SubItems[7].Text = StringLookup.Resolve("", 6);
            item.ForeColor = Color.Maroon;
        }
        else
        {
            item.SubItems[7].Text = description;
            item.ForeColor = Color.Navy;
        }
        // Pumps messages so the form repaints during long list loads.
        Application.DoEvents();
    }

    public void PopulateList(ListView list, ImageList images)
    {
        list.SmallImageList = images;
        // Redraw stays suspended until EndUpdate at the end of the method.
        list.BeginUpdate();
        IEnumerator enumerator;
        string[] cells = new string[9];
        list.Items.Clear();
        string methodName = StringLookup.Resolve("", 0);
        object[] args = new object[1];
        args[0] = StringLookup.Resolve("", 5) + RegistryWriter.WmiClassName;
        // Invokes the resolved method on the source with one argument, a prefix joined to the WMI
        // class name, and keeps the returned collection in the items field.
        this.items = RuntimeHelpers.GetObjectValue(NewLateBinding.LateGet(this.source, null, methodName, args, null, null, null));
        enumerator = ((IEnumerable)this.items).GetEnumerator();
        while (enumerator.MoveNext())
        {
            this.currentItem = RuntimeHelpers.GetObjectValue(enumerator.Current);
            try
            {
                cells[0] = NewLateBinding.LateGet(this.currentItem, null, StringLookup.Resolve("", 1), new object[0], null, null, null).ToString();
                cells[1] = NewLateBinding.LateGet(this.currentItem, null, StringLookup.Resolve("", 1), new object[0], null, null, null).ToString();
                cells[2] = NewLateBinding.LateGet(this.currentItem, null, StringLookup.Resolve("", 5), new object[0], null, null, null).ToString();
                cells[3] = NewLateBinding.LateGet(this.currentItem, null, StringLookup.Resolve("", 8), new object[0], null, null, null).ToString();
                // InStr is 1-based and returns 0 when the text is absent, so the rewrite happens
                // only if the lowercased command contains the first token and not the second.
                if ((Strings.InStr(cells[3].ToLower(), StringLookup.Resolve("", 2), CompareMethod.Binary) > 0) && Strings.InStr(cells[3].ToLower(), StringLookup.Resolve("", 3), CompareMethod.Binary) == 0)
                {
                    cells[3] = cells[3].Replace(StringLookup.Resolve("", 3), StringLookup.Resolve("", 4));
                }
                cells[7] = PathResolver.ResolveExecutablePath(cells[3]);
                if (cells[7] != "")
                {
                    cells[4] = PathResolver.PathExists(cells[7]) ? StringLookup.Resolve("", 3) : StringLookup.Resolve("", 3);
                }
                else
                {
                    cells[4] = StringLookup.Resolve("", 2);
                }
                try
                {
                    cells[5] = ListLoader.FileCompany(cells[7]);
                }
                catch (Exception ex)
                {
                    ErrorLogger.ReportException(ex);
                }
                cells[8] = NewLateBinding.LateGet(this.currentItem, null, StringLookup.Resolve("", 7), new object[0], null, null, null).ToString();
                ListViewItem row = new ListViewItem(cells);
                // Must run before the maroon check below, because ShowItemDetail sets the row
                // color itself.
                ListLoader.ShowItemDetail(row, cells[7]);
                if (cells[4] == StringLookup.Resolve("", 1))
                {
                    row.ForeColor = Color.Maroon;
                }
                Icon icon = IconExtractor.GetShellFileIcon(cells[7], IconExtractor.IconSize.Small, "");
                if (icon != null)
                {
                    if (images.Images != null)
                    {
                        images.Images.Add(icon);
                    }
                    // The icon just added is the last image, so its index is Count - 1.
                    row.ImageIndex = images.Images.Count - 1;
                }
                list.Items.Add(row);
                Application.DoEvents();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                ProjectData.ClearProjectError();
            }
        }
        list.EndUpdate();
    }
}
