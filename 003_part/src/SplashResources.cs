// The texts the update splash (SplashForm) reads from its missing resource file, in their plainest form.
namespace Enhanso.Properties
{
	internal static class Resources
	{
		internal const string UpdateForm_UpdateForm_New_version_available_ = "New version available!";
		internal const string UpdateForm_UpdateForm_VCU_New_version_since_jpg = "VCU_New_version_since.jpg";
		internal const string UpdateForm_UpdateForm_Later = "Later";
		internal const string UpdateForm_UpdateForm_Download = "Download";
		internal const string UpdateForm_InitializeComponent_Download = "Download";
		internal const string UpdateForm_InitializeComponent_ProgressForm = "ProgressForm";
		internal const string UpdateForm_InitializeComponent_Lilian = "Lilian";
		internal const string UpdateForm_InitializeComponent_Money_Twins = "Money Twins";
		internal const string UpdateForm_InitializeComponent_Office_2013 = "Office 2013";
		internal const string UpdateForm_InitializeComponent_Button4 = "Button4";
		internal const string UpdateForm_InitializeComponent_P0___ = "P0";
		internal const string product_release_url = AppInfo.ProductUrl;
	}
}
