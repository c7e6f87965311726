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

    // Methods
    public void SaveEntry(string a, string A)
    {
        try
        {
            if (A == StringLookup.Resolve("", 0))
            {
                RegistryWriter.a(StringLookup.Resolve("", 7), a, RegistryWriter.RegistryHive.d, RegistryWriter.ValueKind.e);
                RegistryWriter.a(StringLookup.Resolve("", 7), a, RegistryWriter.RegistryHive.a, RegistryWriter.ValueKind.a);
            }
            else
            {
                RegistryWriter.a(StringLookup.Resolve("", 3), a, RegistryWriter.RegistryHive.d, RegistryWriter.ValueKind.c);
                RegistryWriter.a(StringLookup.Resolve("", 2), a, RegistryWriter.RegistryHive.b, RegistryWriter.ValueKind.a);
            }
        }
        catch (Exception exception1)
        {
            ErrorLogger.ReportException(exception1);
        }
    }

    public static void ShowItemDetail(ListViewItem a, string A)
    {
        a.ForeColor = Color.Navy;
        string text1 = "";
        text1 = (A == "") ? ValueFormatter.a(a.SubItems[3].Text) : ValueFormatter.a(A);
        if (string.IsNullOrEmpty(text1))
        {
            a.SubItems[7].Text = StringLookup.Resolve("", 6);
            a.ForeColor = Color.Maroon;
        }
        else
        {
            a.SubItems[7].Text = text1;
            a.ForeColor = Color.Navy;
        }
        Application.DoEvents();
    }

    public void PopulateList(ListView a, ImageList A)
    {
        a.SmallImageList = A;
        a.BeginUpdate();
        IEnumerator enumerator1;
        string[] items = new string[9];
        a.Items.Clear();
        ListLoader ui1 = this;
        object obj1 = this.source;
        string text1 = StringLookup.Resolve("", 0);
        object[] args = new object[1];
        args[0] = StringLookup.Resolve("", 5) + RegistryWriter.aff;
        ui1.items = RuntimeHelpers.GetObjectValue(NewLateBinding.LateGet(obj1, null, text1, args, null, null, null));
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
                    items[5] = ListLoader.a(items[7]);
                }
                catch (Exception exception1)
                {
                    ErrorLogger.ReportException(exception1);
                }
                items[8] = NewLateBinding.LateGet(this.currentItem, null, StringLookup.Resolve("", 7), new object[0], null, null, null).ToString();
                ListViewItem item1 = new ListViewItem(items);
                ListLoader.ShowItemDetail(item1, items[7]);
                if (items[4] == StringLookup.Resolve("", 1))
                {
                    item1.ForeColor = Color.Maroon;
                }
                Icon icon1 = IconExtractor.GetShellFileIcon(items[7], IconExtractor.IconSize.Small, "");
                if (icon1 != null)
                {
                    if (A.Images != null)
                    {
                        A.Images.Add(icon1);
                    }
                    item1.ImageIndex = A.Images.Count - 1;
                }
                a.Items.Add(item1);
                Application.DoEvents();
            }
            catch (Exception exception2)
            {
                ProjectData.SetProjectError(exception2);
                ProjectData.ClearProjectError();
            }
        }
        a.EndUpdate();
    }
}
