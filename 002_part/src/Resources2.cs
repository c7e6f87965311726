/*
 * Lazily creates one ResourceManager for the assembly's Properties.Resources data on the first
 * read of ResourceManager and returns that same instance afterwards. Culture only stores an
 * optional culture; nothing here reads it, and it stays null until assigned.
 */
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Windows.Forms;
using System.Diagnostics;
using Microsoft.Win32;
using System.Security.Principal;
using System.Security.Permissions;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Resources;
using System.Runtime.Versioning;

[DebuggerNonUserCode, GeneratedCode("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")]
internal class Resources2
{
    internal Resources2()
    {
	}
    
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    internal static ResourceManager ResourceManager
    {
        get
        {
            if(object.ReferenceEquals(Resources2.resourceMan, null))
            {
                // The base name must match the embedded resource name, or later lookups throw
                // MissingManifestResourceException.
                Resources2.resourceMan = new ResourceManager(@"BrateNix.Enhanso.Properties.Resources", typeof(Resources2).Assembly);
            }
            return Resources2.resourceMan;
        }
    }
    
    [EditorBrowsable(EditorBrowsableState.Advanced)]
    internal static System.Globalization.CultureInfo Culture
    {
        get { return Resources2.resourceCulture; }
        set { Resources2.resourceCulture = value; }
    }
    
    private static ResourceManager resourceMan;
    private static System.Globalization.CultureInfo resourceCulture;
}
