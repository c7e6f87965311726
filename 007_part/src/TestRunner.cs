// Receives the warnings and alerts the dashboard's cards raise; DiskHealthPanel re-checks its OK button
// after each. Nothing in the tree says what else it did with them, so it does nothing more.
public static class TestRunner
{
	public static void HandleWarning()
	{
	}

	public static void HandleAlert()
	{
	}
}
