// Receives the warnings and alerts the dashboard's cards raise; DiskHealthPanel re-checks its OK button
// after each. It does nothing more with them.
public static class TestRunner
{
	public static void HandleWarning()
	{
	}

	public static void HandleAlert()
	{
	}
}
