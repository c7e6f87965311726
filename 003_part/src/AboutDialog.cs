/// <summary>
/// The main menu's About item: the product, its description and its site (AppInfo).
/// </summary>
public class AboutDialog : HelpDialog
{
	public AboutDialog() : base(AppInfo.FullProductName + "\n\n" + AppInfo.Description + "\n\n" + AppInfo.ProductUrl)
	{
		Text = AppInfo.ProductName;
	}
}
