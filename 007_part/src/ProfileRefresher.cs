/// <summary>
/// After a folder is relocated or restored (CopyProfileForm), redraws the page that lists the folders.
/// </summary>
public static class ProfileRefresher
{
	public static void Refresh()
	{
		if (CopyProfileForm.ActiveHost != null)
		{
			CopyProfileForm.ActiveHost.listView1.Refresh();
		}
	}
}
