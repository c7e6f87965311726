using System.Globalization;
using DevExpress.XtraEditors;

// The processor card: the socket's name as its title and the number of its logical processors.
public class DeviceStatusPanel : LinkLabelPanel
{
	private readonly LabelControl countLabel = new LabelControl { Location = new System.Drawing.Point(79, 39), AutoSizeMode = LabelAutoSizeMode.Horizontal };

	public DeviceStatusPanel()
	{
		Controls.Add(countLabel);
	}

	public void BindData(ItemInfo report)
	{
		Title = report.Label;
		countLabel.Text = (report.Parts == null ? 0 : report.Parts.Length).ToString(CultureInfo.InvariantCulture);
	}
}
