/*
 * Tracks whether the application is activated and hands trial bookkeeping to a TrialManager built
 * with 15 and Palette.z. IsValidated is true when Palette's flag is set or activation succeeded.
 * RefreshStatus re-checks stored values through LicenseValidator and falls back to the trial
 * manager when that check fails. Activate fetches a key remotely, validates it and stores it,
 * while Deactivate clears stored values. Both raise IsActivatedChanged with a null sender.
 */
using System;

public static class LicenseManager
{
    private static bool isActivated = false;

    public static event EventHandler IsActivatedChanged;

    public static bool IsValidated
    {
        get { return Palette.__n5feceb66ffc86f38d952786c || isActivated; }
        set { isActivated = value; }
    }

    public static void RefreshStatus(bool force = false)
    {
        // When Palette's flag is set, the refresh is skipped unless forced.
        if (!force && Palette.__n5feceb66ffc86f38d952786c) return;
        try
        {
            var activationClientName = SettingsStore.a<string>(StringLookup.Resolve("", 8), "");
            var productSerial = SettingsStore.d<string>(StringLookup.Resolve("", 1), "");
            isActivated = LicenseValidator.IsLicenseValid(activationClientName, productSerial);
            var emptyActivationKey = string.IsNullOrEmpty(SettingsStore.d<string>(StringLookup.Resolve("", 1) + Palette.ad, ""));
            // Activation holds only if the second stored lookup is empty.
            isActivated = isActivated && emptyActivationKey;
            // Returning here skips the trial manager; failures and exceptions both reach it.
            if (isActivated) return;
        }
        catch (Exception e)
        {
            ErrorLogger.a(e);
        }
        try
        {
            trialManager.a();
        }
        catch (Exception e)
        {
            ErrorLogger.a(e);
        }
    }

    public static bool Activate(string activationName, string serialKey)
    {
        isActivated = false;
        var key = LicenseValidator.FetchRemoteValue(activationName, serialKey);

        // A response that starts with this prefix is treated as an error, and the text after its
        // first six characters becomes the exception message.
        if (key.StartsWith(StringLookup.Resolve("", 5))) throw new ApplicationException(key.Substring(6));

        isActivated = LicenseValidator.IsLicenseValid(activationName, key);

        if (isActivated)
        {
            try
            {
                SettingsStore.b<string>(StringLookup.Resolve("", 8), activationName);
                SettingsStore.c<string>(StringLookup.Resolve("", 5), key);
            }
            catch (Exception w)
            {
                ErrorLogger.a(w);
            }
        }
        else
        {
            // A key that fails the check throws here, so the method never returns false and raises
            // no event in that case.
            throw new ApplicationException(StringLookup.Resolve("", 7));
        }

        IsActivatedChanged?.Invoke(null, System.EventArgs.Empty);

        return isActivated;
    }

    public static void Deactivate()
    {
        SettingsStore.b<string>(StringLookup.Resolve("", 8), "");
        SettingsStore.c<string>(StringLookup.Resolve("", 3), "");
        isActivated = false;

        IsActivatedChanged?.Invoke(null, System.EventArgs.Empty);
    }

    public static bool IsTrialActive()
    {
        // Always false while Palette's flag is set.
        if (!Palette.__n5feceb66ffc86f38d952786c && trialManager != null) return trialManager.e();
        return false;
    }

    private static readonly TrialManager trialManager = new TrialManager(15, Palette.z);

    public static void ResetState()
    {
        trialManager.a(true);
        trialManager.b();
    }

    public static int CurrentValidationDelta => trialManager.g();
}
