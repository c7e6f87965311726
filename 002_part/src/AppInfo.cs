/*
 * Holds the application's fixed identity, link templates, limits and UI colours as constants, plus
 * values built when the type loads. Those values are paths joined from an environment variable and
 * decoded suffixes, a build timestamp and its text, and a GUID and build number parsed from
 * decoded strings with fallbacks. The path properties rebuild their strings on each read. The
 * static readonly fields are computed once, in declaration order, so each field that reads another
 * must stay below it.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using System.Runtime.InteropServices;
using Microsoft.Win32;
using System.Security.Principal;
using System.Security.Permissions;
using System.Runtime.CompilerServices;
using System.Resources;
using System.Runtime.Versioning;

public class AppInfo
{
    public const string Version = "2.1.1";
    public const int VersionCode = 15;
    public const string Edition = "Pro";
    public const string Office2010SilverLabel = "Office 2010 Silver";
    public const string Office2013Label = "Office 2013";
    public const string CompanyName = "BrateNix";
    public const string CompanyUrl = "http://vendor.example";
    public const string SupportEmail = "support@vendor.example";
    public const string ProductUrl = "http://vendor.example/enhanso";
    public const string ProductHomeUrl = "http://vendor.example/enhanso";
    public const string VersionCheckUrl = "http://vendor.example/api/internal/enhanso/version";
    public const string FullProductName = "BrateNix Enhanso 2.1.1 Pro";
    public const string ProductName = "Enhanso";
    public const string ProductPrefix = "enh";
    public const string RegistryPrefix = "reg";
    /// <summary>
    /// Composite format template with five placeholders that string.Format fills in order: product,
    /// user name, order id, machine id and machine name.
    /// </summary>
    public const string ActivationUrl = "http://licensing.example/api/activate?product={0}&username={1}&orderid={2}&machineid={3}&machinename={4}";
    public const string ServiceTrafficLabel = "Service Traffic";
    public const string EmptyText = "";
    public const int InvalidIndex = -1;
    public const int SlotCount = 4;
    public const string SystemUserName = "SYSTEM";
    public const string UnknownSuffix = " [Unknown]";
    public const string Description = "Tweaking and optimizing tool for Windows 10, 8.1, 8 and 7";

    public static string EnvironmentRootPath
    {
        get
        {
            // If the variable is not set, GetEnvironmentVariable returns null and the + operator
            // treats it as empty, so only the suffix remains.
            return Environment.GetEnvironmentVariable(StringDecoder.DecodeString("", 3)) + StringDecoder.DecodeString("", 3);
        }
    }

    public static string AppDataPath
    {
        get
        {
            return EnvironmentRootPath + StringDecoder.DecodeString("", 3);
        }
    }

    public static string LocalDataPath
    {
        get
        {
            return EnvironmentRootPath + StringDecoder.DecodeString("", 1);
        }
    }

    public static readonly DateTime BuildDate = new DateTime(2015, 7, 30, 12, 39, 26);
    /// <summary>
    /// Uses a decoded custom format pattern under the current culture at type load, so the text can
    /// differ between machines.
    /// </summary>
    public static readonly string BuildDateText = BuildDate.ToString(StringDecoder.DecodeString("", 4));
    /// <summary>
    /// TryParse keeps a malformed decoded value from throwing inside the type initialiser and falls
    /// back to Guid.Empty.
    /// </summary>
    public static readonly Guid ProductGuid = Guid.TryParse(StringDecoder.DecodeString("", 7), out Guid productGuid) ? productGuid : Guid.Empty;
    public static readonly bool IsPreviewEnabled = false;
    public static readonly bool IsBetaBuild = false;
    public static readonly Color HeaderTextColor = SystemColors.ControlText;
    public static readonly Color FooterTextColor = SystemColors.ControlText;
    public static readonly Color AccentColor = Color.FromArgb(62, 97, 200);
    public static readonly Color BackgroundColor = Color.White;
    public static readonly Color ForegroundColor = SystemColors.ControlText;
    /// <summary>
    /// Color is a struct, so this copies BackgroundColor's value, which is only set because
    /// BackgroundColor is declared above.
    /// </summary>
    public static readonly Color PanelBackColor = BackgroundColor;
    public static readonly Color BorderColor = Color.Black;
    public static readonly Color LightBackgroundColor = Color.WhiteSmoke;
    public static readonly Color ControlFaceColor = SystemColors.Control;
    public static readonly Color LabelTextColor = SystemColors.ControlText;
    public static readonly Color HintTextColor = SystemColors.ControlText;
    /// <summary>
    /// Regex.Escape makes the second decoded string match literally, and every occurrence is
    /// removed before int parsing; a failed parse gives 0.
    /// </summary>
    public static readonly int BuildVersionNumber = int.TryParse(System.Text.RegularExpressions.Regex.Replace(StringDecoder.DecodeString("", 8), System.Text.RegularExpressions.Regex.Escape(StringDecoder.DecodeString("", 1)), ""), out int buildVersion) ? buildVersion : 0;
    /// <summary>
    /// Evaluated once at type load, unlike AppDataPath, so later changes to the environment
    /// variable are not picked up here.
    /// </summary>
    public static readonly string DataFolderPath = string.Concat(EnvironmentRootPath, StringDecoder.DecodeString("", 3));
    /// <summary>
    /// Reads DataFolderPath, so it must stay below it; declared earlier it would see null and keep
    /// only the suffix.
    /// </summary>
    public static readonly string LogFolderPath = string.Concat(DataFolderPath, StringDecoder.DecodeString("", 0));
}
