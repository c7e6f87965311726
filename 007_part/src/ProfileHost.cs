using System;
using System.Windows.Forms;

/// <summary>
/// The folder relocation page: listView1 lists the user shell folders (CopyProfileForm.LoadListItems: name, path,
/// registry value, hive); its command or a double click opens CopyProfileForm on the selected folder.
/// </summary>
public class ProfileHost : BaseUserControl
{
	public ListView listView1;

	public ProfileHost()
	{
		listView1 = new ListView { Dock = DockStyle.Fill, View = View.Details, FullRowSelect = true, MultiSelect = false, HideSelection = false };
		listView1.Columns.Add("Name", 160);
		listView1.Columns.Add("Path", 320);
		listView1.Columns.Add("Value", 120);
		listView1.Columns.Add("Hive", 40);
		listView1.DoubleClick += (s, e) => ChangeLocation();
		listView1.SelectedIndexChanged += (s, e) => Commands[0].RaiseChanged();
		Controls.Add(listView1);
		listView1.BringToFront();
		Commands = new CommandItem[] { new CommandItem("Change location", "Moves or copies the selected folder", ChangeLocation, () => listView1.SelectedItems.Count != 0) };
		CopyProfileForm.ActiveHost = this;
		using (CopyProfileForm form = new CopyProfileForm())
		{
			form.LoadListItems(listView1);
		}
	}

	private void ChangeLocation()
	{
		if (listView1.SelectedItems.Count == 0)
		{
			return;
		}
		CopyProfileForm.ActiveHost = this;
		using (CopyProfileForm form = new CopyProfileForm())
		{
			form.ShowDialog();
		}
	}
}
