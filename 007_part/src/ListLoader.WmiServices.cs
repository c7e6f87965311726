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
    private readonly object source = RuntimeHelpers.GetObjectValue(Interaction.GetObject(StringLookup.Resolve("", 8), null));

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

    public static void ShowItemDetail(ListViewItem item, string path)
    {
        item.ForeColor = Color.Navy;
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
        Application.DoEvents();
    }

    public void PopulateList(ListView list, ImageList images)
    {
        list.SmallImageList = images;
        list.BeginUpdate();
        IEnumerator enumerator1;
        string[] items = new string[9];
        list.Items.Clear();
        string methodName = StringLookup.Resolve("", 0);
        object[] args = new object[1];
        args[0] = StringLookup.Resolve("", 5) + RegistryWriter.WmiClassName;
        this.items = RuntimeHelpers.GetObjectValue(NewLateBinding.LateGet(this.source, null, methodName, args, null, null, null));
        enumerator1 = ((IEnumerable)this.items).GetEnumerator();
        while (enumerator1.MoveNext())
        {
            this.currentItem = RuntimeHelpers.GetObjectValue(enumerator1.Current);
            try
            {
                items[0] = NewLateBinding.LateGet(this.currentItem, null, StringLookup.Resolve("", 1), new object[0], null, null, null).ToString();
                items[1] = NewLateBinding.LateGet(this.currentItem, null, StringLookup.Resolve("", 1), new object[0], null, null, null).ToString();
                items[2] = NewLateBinding.LateGet(this.currentItem, null, StringLookup.Resolve("", 5), new object[0], null, null, null).ToString();
                items[3] = NewLateBinding.LateGet(this.currentItem, null, StringLookup.Resolve("", 8), new object[0], null, null, null).ToString();
                if ((Strings.InStr(items[3].ToLower(), StringLookup.Resolve("", 2), CompareMethod.Binary) > 0) && Strings.InStr(items[3].ToLower(), StringLookup.Resolve("", 3), CompareMethod.Binary) == 0)
                {
                    items[3] = items[3].Replace(StringLookup.Resolve("", 3), StringLookup.Resolve("", 4));
                }
                items[7] = PathResolver.ResolveExecutablePath(items[3]);
                if (items[7] != "")
                {
                    items[4] = PathResolver.PathExists(items[7]) ? StringLookup.Resolve("", 3) : StringLookup.Resolve("", 3);
                }
                else
                {
                    items[4] = StringLookup.Resolve("", 2);
                }
                try
                {
                    items[5] = ListLoader.FileCompany(items[7]);
                }
                catch (Exception ex)
                {
                    ErrorLogger.ReportException(ex);
                }
                items[8] = NewLateBinding.LateGet(this.currentItem, null, StringLookup.Resolve("", 7), new object[0], null, null, null).ToString();
                ListViewItem row = new ListViewItem(items);
                ListLoader.ShowItemDetail(row, items[7]);
                if (items[4] == StringLookup.Resolve("", 1))
                {
                    row.ForeColor = Color.Maroon;
                }
                Icon icon1 = IconExtractor.GetShellFileIcon(items[7], IconExtractor.IconSize.Small, "");
                if (icon1 != null)
                {
                    if (images.Images != null)
                    {
                        images.Images.Add(icon1);
                    }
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
