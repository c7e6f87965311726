using System.Drawing;
using System.Windows.Forms;

/// <summary>
/// A plain dialog that shows its caller's text with an OK button (SystemDrivePanel's help; the base of DetailsDialog
/// and AboutDialog).
/// </summary>
public class HelpDialog : Form
{
	public HelpDialog(string text)
	{
		Label label = new Label { Dock = DockStyle.Fill, Padding = new Padding(12), Text = text };
		Button close = new Button { Dock = DockStyle.Bottom, Text = "OK", DialogResult = DialogResult.OK };
		Controls.Add(label);
		Controls.Add(close);
		AcceptButton = close;
		ClientSize = new Size(400, 160);
		FormBorderStyle = FormBorderStyle.FixedDialog;
		StartPosition = FormStartPosition.CenterParent;
		MaximizeBox = MinimizeBox = ShowInTaskbar = false;
	}
}
