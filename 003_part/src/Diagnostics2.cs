using System;
using System.Windows.Forms;

/// <summary>
/// The names 003 calls LicenseManager by.
/// </summary>
internal static class Diagnostics2
{
	public static void a(EventHandler handler) => LicenseManager.IsActivatedChanged += handler;

	public static int a() => LicenseManager.CurrentValidationDelta;

	public static bool b() => LicenseManager.IsValidated;

	public static void b(bool force) => LicenseManager.RefreshStatus(force);

	public static bool d() => LicenseManager.IsTrialActive();
}

/// <summary>
/// The name 003 calls CredentialsDialog.ShowCredentialsDialog by.
/// </summary>
internal static class ConfirmationDialog
{
	public static DialogResult b() => CredentialsDialog.ShowCredentialsDialog();
}
