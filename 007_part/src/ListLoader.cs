/*
 * Builds ListView rows for installed services and drivers. PopulateServices walks
 * ServiceController.GetServices and adds one row per service. Each row holds the state text from
 * StatusToText, the start mode and image path read from the registry, the file's company from
 * FileCompany, and further columns from FillServiceColumns. FillServiceLists walks the registry
 * Services key instead and passes each subkey to AddServiceRow, which remaps the status, sets the
 * check mark and colour, and appends the row. All shown texts come from StringLookup.Resolve, so
 * the comparisons depend on those resolved values matching what StatusToText returns.
 */
using System;
using System.Drawing;
using System.ServiceProcess;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;

public partial class ListLoader
{
    private object items;

    private object currentItem;

    private void AddServiceRow(ListView listView, string name, string mode, string status, string info)
    {
        // The incoming status is copied so the comparisons test the original text while status
        // itself may be replaced; a null status skips all remapping.
        string text = status;
        if (text != null)
        {
            if (text == StringLookup.Resolve("", 5))
            {
                status = StringLookup.Resolve("", 7);
            }
            else if (text == StringLookup.Resolve("", 3))
            {
                status = StringLookup.Resolve("", 1);
            }
            else if (text == StringLookup.Resolve("", 6))
            {
                status = StringLookup.Resolve("", 7);
            }
        }
        // Five subitems are created, and the last starts null, so index 4 exists when it is
        // assigned below.
        ListViewItem listViewItem = new ListViewItem(new string[]
        {
            name,
            mode,
            status,
            info,
            null
        });
        // The check mark follows the raw start mode, not the remapped status.
        if (mode == StringLookup.Resolve("", 8))
        {
            listViewItem.Checked = true;
            listViewItem.SubItems[4].Text = StringLookup.Resolve("", 7);
        }
        else
        {
            listViewItem.SubItems[4].Text = StringLookup.Resolve("", 4);
        }
        // The colour is chosen after remapping, so the replaced status decides Maroon or Navy.
        if (status == StringLookup.Resolve("", 6))
        {
            listViewItem.ForeColor = Color.Maroon;
        }
        else
        {
            listViewItem.ForeColor = Color.Navy;
        }
        listView.Items.Add(listViewItem);
    }

    public void PopulateServices(ListView list, ImageList images)
    {
        // The snapshot is taken before BeginUpdate, so if GetServices throws, the list is neither
        // cleared nor left in update mode.
        ServiceController[] source = ServiceController.GetServices();
        list.SmallImageList = images;
        list.BeginUpdate();
        list.Items.Clear();
        checked
        {
            // One bitmap is appended on each call, and every row points at the last image, so each
            // call grows the ImageList by one.
            Bitmap image = ImageLoader.GetBitmap(StringLookup.Resolve("", 5));
            images.Images.Add(image);
            // An exception stops adding rows and shows a message, but the rows already added stay
            // and EndUpdate still runs.
            try
            {
                foreach (ServiceController serviceController in source)
                {
                    ListViewItem item = list.Items.Add(serviceController.DisplayName, 0);
                    item.SubItems.Add(ListLoader.StatusToText(serviceController.Status));
                    // The start mode is compared as a number within 0.01 of 2, 4 or 3. A value
                    // matching none adds no subitem for that row. A non-numeric value throws and
                    // ends the loop through the catch.
                    string startMode = Conversions.ToString(Registry.GetValue(StringLookup.Resolve("", 1) + serviceController.ServiceName, StringLookup.Resolve("", 4), StringLookup.Resolve("", 5)));
                    if (Math.Abs(Conversions.ToDouble(startMode) - 2.0) < 0.01)
                    {
                        item.SubItems.Add(StringLookup.Resolve("", 1));
                    }
                    else if (Math.Abs(Conversions.ToDouble(startMode) - 4.0) < 0.01)
                    {
                        item.SubItems.Add(StringLookup.Resolve("", 1));
                    }
                    else if (Math.Abs(Conversions.ToDouble(startMode) - 3.0) < 0.01)
                    {
                        item.SubItems.Add(StringLookup.Resolve("", 0));
                    }
                    string imagePath = Conversions.ToString(Registry.GetValue(StringLookup.Resolve("", 1) + serviceController.ServiceName, StringLookup.Resolve("", 0), StringLookup.Resolve("", 8)));
                    item.SubItems.Add(imagePath);
                    item.SubItems.Add(ListLoader.FileCompany(PathResolver.ResolveExecutablePath(imagePath)));
                    this.FillServiceColumns(item, serviceController);
                    item.SubItems.Add("");
                    // Count - 1 is the bitmap added above; with three images already present, the
                    // index is 3.
                    item.ImageIndex = images.Images.Count - 1;
                }
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                MessageBox.Show(StringLookup.Resolve("", 3));
                ProjectData.ClearProjectError();
            }
            list.EndUpdate();
        }
    }

    public static string StatusToText(ServiceControllerStatus status)
    {
        // Any status outside the seven named states gives an empty string.
        switch (status)
        {
            case ServiceControllerStatus.Stopped:
                return StringLookup.Resolve("", 5);
            case ServiceControllerStatus.StartPending:
                return StringLookup.Resolve("", 2);
            case ServiceControllerStatus.StopPending:
                return StringLookup.Resolve("", 8);
            case ServiceControllerStatus.Running:
                return StringLookup.Resolve("", 6);
            case ServiceControllerStatus.ContinuePending:
                return StringLookup.Resolve("", 5);
            case ServiceControllerStatus.PausePending:
                return StringLookup.Resolve("", 0);
            case ServiceControllerStatus.Paused:
                return StringLookup.Resolve("", 6);
            default:
                return "";
        }
    }
}

public partial class ListLoader
{
	private const string ServicesPath = @"SYSTEM\CurrentControlSet\Services";

	/// <summary>
	/// Fills SyncForm's lists with AddServiceRow: the services (service keys of a Win32 type) in main, the other
	/// keys (drivers) in backup. ServiceController gives the state; it lists nothing on Linux, where the
	/// registry's service keys are all there is.
	/// </summary>
	public void FillServiceLists(ListView backup, ListView main)
	{
		// A missing Services key returns with both lists unchanged, and neither list is cleared
		// first.
		using (RegistryKey services = Registry.LocalMachine.OpenSubKey(ServicesPath))
		{
			if (services == null)
			{
				return;
			}
			foreach (string name in services.GetSubKeyNames())
			{
				using (RegistryKey key = services.OpenSubKey(name))
				{
					// A key without a Type value reads 0, which sends its row to backup.
					int type = Conversions.ToInteger(key.GetValue("Type", 0));
					string status = "";
					try
					{
						// When Status cannot be read for this name, the error goes to ErrorLogger
						// and the row keeps an empty status.
						status = ListLoader.StatusToText(new ServiceController(name).Status);
					}
					catch (Exception ex)
					{
						ErrorLogger.IgnoreException(ex);
					}
					// Type bits 0x10 and 0x20 select main, so Type 16 goes to main and Type 1 goes
					// to backup. DisplayName falls back to the key name, and Start falls back to
					// empty.
					this.AddServiceRow((type & 0x30) != 0 ? main : backup, Conversions.ToString(key.GetValue("DisplayName", name)), Conversions.ToString(key.GetValue("Start", "")), status, name);
				}
			}
		}
	}

	/// <summary>The company of a service's file, empty when the file is missing.</summary>
	public static string FileCompany(string path)
	{
		// A file that exists but has no company string also yields an empty result.
		return System.IO.File.Exists(path) ? System.Diagnostics.FileVersionInfo.GetVersionInfo(path).CompanyName ?? "" : "";
	}
}
