/*
 * Contacts a license server and checks license keys against a user name and this machine.
 * FetchRemoteValue runs the HTTP request on a worker thread while the calling thread keeps pumping
 * window messages. IsLicenseValid creates a LicenseChecker the first time it is needed, verifies
 * the key and compares the code it carries with a hash of the name, the hardware code or their
 * combination. GetSystemCode derives that hardware code from the disk serial number and processor
 * ID through KeyCalculator.
 */
using System;
using System.IO;
using System.Net;
using System.Net.Cache;
using System.Text;
using System.Threading;
using System.Windows.Forms;

public static class LicenseValidator
{
    public static string FetchRemoteValue(string name, string clientName)
    {
        // Captured by the lambda, written by the worker thread and read only after the thread has
        // ended.
        var result = "";

        var t = new Thread(() =>
            {
                try
                {
                    var hwid = GetSystemCode();

                    string url = StringLookup.Resolve("", 1);
                    var request = WebRequest.Create(string.Format(url, StringLookup.Resolve("", 7), name.Trim(), clientName.Trim(), hwid, Environment.MachineName));

                    // A fresh connection group, together with the no-cache headers and
                    // BypassCache, makes each call reach the server instead of being answered by a
                    // reused connection or a cache.
                    request.ConnectionGroupName = Guid.NewGuid().ToString();
                    request.Headers[HttpRequestHeader.Pragma] = StringLookup.Resolve("", 0);
                    request.Headers[HttpRequestHeader.CacheControl] = StringLookup.Resolve("", 4);
                    request.Timeout = 60000;
                    request.CachePolicy = new RequestCachePolicy(RequestCacheLevel.BypassCache);
                    using (var response = request.GetResponse())
                    {
                        using (var stream = response.GetResponseStream())
                        {
                            using (var sr = new StreamReader(stream, Encoding.UTF8))
                            {
                                result = sr.ReadToEnd();
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    // Failures come back as a prefixed message instead of an exception, so callers
                    // check the prefix.
                    result = StringLookup.Resolve("", 1) + ex.Message;
                }
            });
        t.Start();
        // Waits in 50 ms steps while DoEvents keeps the UI responsive during a request that can
        // take up to 60 seconds.
        while (t.IsAlive)
        {
            Application.DoEvents();
            Thread.Sleep(50);
        }
        return result;
    }

    private static LicenseChecker checker;

    #region keys etc.
    public static bool IsLicenseValid(string rawKey, string key)
    {
        // Empty input returns false before any checker is created.
        if (string.IsNullOrEmpty(rawKey) || string.IsNullOrEmpty(key)) return false;
        if (checker == null)
        {
            var newChecker = new LicenseChecker(StringLookup.Resolve("", 4), StringLookup.Resolve("", 6), LicenseMode.Signed);
            newChecker.b(StringLookup.Resolve("", 7));
            checker = newChecker;
        }
        // A key the checker rejects gives false; expiry and mismatch below throw instead.
        if (!checker.e(key)) return false;

        var code = checker.f(key);
        var nameKey = HashUtility.a(rawKey.Trim().ToLower());
        var anyCodeKey = HashUtility.a(StringLookup.Resolve("", 0));
        var hardwareKey = GetSystemCode();
        var combinedKey = nameKey + hardwareKey + anyCodeKey;

        if (checker.i(key) < DateTime.Now) throw new ApplicationException(StringLookup.Resolve("", 0));
        // The key is accepted if its embedded code equals any one of the name hash, the hardware
        // code or the combined value.
        if (nameKey != code && hardwareKey != code && combinedKey != code) throw new Exception(StringLookup.Resolve("", 3));

        return true;
    }

    public static long GetSystemCode()
    {
        return KeyCalculator.a(new[]
        {
            KeyPart.HDSerialNumber,
            KeyPart.ProcessorID
        });
    }

    #endregion
}
