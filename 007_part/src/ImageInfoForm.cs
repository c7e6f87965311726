using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

/// <summary>
/// The details of a start-up entry's file (PageGridControl): its icon and the version fields the caller lists.
/// </summary>
public class ImageInfoForm : Form
{
	public ImageInfoForm(List<string> details, Image image, string title)
	{
		ListBox list = new ListBox { Dock = DockStyle.Fill, IntegralHeight = false };
		foreach (string line in details)
		{
			list.Items.Add(line ?? "");
		}
		PictureBox picture = new PictureBox { Dock = DockStyle.Left, Width = 48, Image = image, SizeMode = PictureBoxSizeMode.CenterImage };
		Button close = new Button { Dock = DockStyle.Bottom, Text = "OK", DialogResult = DialogResult.OK };
		Controls.Add(list);
		Controls.Add(picture);
		Controls.Add(close);
		AcceptButton = close;
		Text = title;
		ClientSize = new Size(420, 260);
		StartPosition = FormStartPosition.CenterParent;
		MaximizeBox = MinimizeBox = ShowInTaskbar = false;
	}
}
