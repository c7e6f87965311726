Imports Microsoft.Win32

''' <summary>
''' Boolean tweak whose on/off state lives in a registry value, not in the object, so two reads of
''' IsEnabled can differ if something else changed the registry in between.
''' </summary>
Public Class RegistryFlagTweakOne
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker

    ''' <summary>
    ''' Backing store for Description; only code inside this class can assign it, because the setter
    ''' below is private.
    ''' </summary>
    Private _description As String

    ''' <summary>
    ''' The display name is fetched from StringTable on every call rather than cached, here at index
    ''' 5.
    ''' </summary>
    ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return _
                StringTable.GetString("", 5)
        End Get
    End Property

    ''' <summary>
    ''' Unlike Name, this getter does no StringTable lookup; it just returns the current contents of
    ''' _description.
    ''' </summary>
    Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    ''' <summary>
    ''' Implements the interface member Value, so code working through IBooleanTweaker sees this
    ''' property under that name; renaming IsEnabled here does not change what interface callers
    ''' use.
    ''' </summary>
    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Both strings come from StringTable: the first is passed as the key path under HKLM
            ' and the second as the value name. Registry32 makes the lookup use the 32-bit view,
            ' which on 64-bit Windows is the redirected WOW6432Node branch rather than the native
            ' one.
            Return _
                RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 0),
                       RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            ' Writing under HKEY_LOCAL_MACHINE normally needs administrative rights, so this
            ' setter can fail when the process is not elevated.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 8), value,
                       RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Same shape as RegistryFlagTweakOne with its own StringTable indices. Its Name comes from index
''' 2, which RegistryFlagTweakSeven also returns, so the name alone does not tell these two apart.
''' </summary>
Public Class RegistryFlagTweakTwo
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker

    Private _description As String

    ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return _
                StringTable.GetString("", 2)
        End Get
    End Property

    Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    ''' <summary>
    ''' A caller holding only an ITweaker reference must cast or type-test to IBooleanTweaker before
    ''' it can reach this property as Value.
    ''' </summary>
    Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return _
                RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 1),
                           RegistryView.Registry32)
        End Get
        Set(Value As Boolean)
            ' The Boolean is handed unchanged to RegistryHelper.SetBoolean; any conversion into
            ' registry data is up to that helper.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 1),
                           Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Getter and setter rebuild their registry arguments from StringTable on every access, so the
''' strings are never held in fields of this object.
''' </summary>
Public Class RegistryFlagTweakThree
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker

    Private _description As String

    ''' <summary>
    ''' Index 8 is also used for the names of RegistryFlagTweakThirteen and LaunchProgramOne.
    ''' </summary>
    ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return _
                StringTable.GetString("", 8)
        End Get
    End Property

    Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Reads through the 32-bit view, like every boolean tweak in this file; a value
            ' existing only in the native 64-bit hive is not seen here.
            Return _
                RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 2),
                           RegistryView.Registry32)
        End Get
        Set(Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 4),
                           Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Its Name uses index 5, shared with RegistryFlagTweakOne and RegistryFlagTweakEight, so any list
''' that keys tweaks by Name sees three entries with the same key.
''' </summary>
Public Class RegistryFlagTweakFour
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker

    Private _description As String

    ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return _
                StringTable.GetString("", 5)
        End Get
    End Property

    Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Key path from index 4 and value name from index 0; the same value-name index 0 is
            ' passed again in the setter below.
            Return _
                RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 0),
                           RegistryView.Registry32)
        End Get
        Set(Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 0),
                           Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Boolean tweak backed by one HKLM value in the 32-bit view; its Name comes from StringTable index
''' 6.
''' </summary>
Public Class RegistryFlagTweakFive
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker

    Private _description As String

    ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return _
                StringTable.GetString("", 6)
        End Get
    End Property

    Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return _
                RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 1),
                           RegistryView.Registry32)
        End Get
        Set(Value As Boolean)
            ' The setter arguments, indices 7 and 2, are identical to those RegistryFlagTweakNine
            ' passes to SetBoolean, so setting either object writes through the same call.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 2),
                           Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Boolean tweak named from StringTable index 7; nothing is cached, so constructing many instances
''' costs no registry access until IsEnabled is touched.
''' </summary>
Public Class RegistryFlagTweakSix
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker

    Private _description As String

    ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return _
                StringTable.GetString("", 7)
        End Get
    End Property

    Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Each read performs a fresh registry lookup; a UI that polls this property repeatedly
            ' pays that cost every time.
            Return _
                RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 5),
                           RegistryView.Registry32)
        End Get
        Set(Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 2),
                           Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Its Name at index 2 duplicates RegistryFlagTweakTwo's.
''' </summary>
Public Class RegistryFlagTweakSeven
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker

    Private _description As String

    ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return _
                StringTable.GetString("", 2)
        End Get
    End Property

    Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return _
                RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 5),
                           RegistryView.Registry32)
        End Get
        Set(Value As Boolean)
            ' Index 5 supplies both the key path and the value name here. RegistryFlagTweakEight's
            ' setter passes the same pair, so the two setters are interchangeable in effect.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 5),
                           Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Boolean tweak whose setter shares its arguments with RegistryFlagTweakSeven's; keep both in step
''' if those StringTable indices are ever changed.
''' </summary>
Public Class RegistryFlagTweakEight
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker

    Private _description As String

    ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return _
                StringTable.GetString("", 5)
        End Get
    End Property

    Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Key path from index 3 and value name from index 5 in the 32-bit HKLM view.
            Return _
                RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 5),
                           RegistryView.Registry32)
        End Get
        Set(Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 5),
                           Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Boolean tweak named from StringTable index 3, the same index used by RegistryFlagTweakTen and
''' the LaunchProgramEight and LaunchProgramSeven launchers.
''' </summary>
Public Class RegistryFlagTweakNine
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker

    Private _description As String

    ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return _
                StringTable.GetString("", 3)
        End Get
    End Property

    Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return _
                RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 1),
                           RegistryView.Registry32)
        End Get
        Set(Value As Boolean)
            ' Passes indices 7 and 2, the same arguments RegistryFlagTweakFive's setter uses.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 2),
                           Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Launcher tweak: it holds no registry state and only performs an action. It implements
''' IProgramsLauncher instead of IBooleanTweaker, so a caller must type-test an ITweaker to find out
''' which of the two it is.
''' </summary>
Public Class LaunchProgramEight
    Implements Interfaces.IProgramsLauncher
    Implements Interfaces.ITweaker

    Private _description As String

    ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return _
                StringTable.GetString("", 3)
        End Get
    End Property

    Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    ''' <summary>
    ''' Launch returns only once CreateShortcuts returns, and any exception it raises reaches the
    ''' caller, since nothing is caught here. Nothing in this class stops repeated calls; each
    ''' invocation runs the action again.
    ''' </summary>
    Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        ShortcutSetup.CreateShortcuts(8)
    End Sub
End Class

''' <summary>
''' The constant argument 3 is the only difference between this launcher's action and the others;
''' its Name comes from index 0.
''' </summary>
Public Class LaunchProgramThree
    Implements Interfaces.IProgramsLauncher
    Implements Interfaces.ITweaker

    Private _description As String

    ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return _
                StringTable.GetString("", 0)
        End Get
    End Property

    Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    ''' <summary>
    ''' Forwards the fixed argument 3 on every call; no parameter from the caller reaches
    ''' ShortcutSetup.
    ''' </summary>
    Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        ShortcutSetup.CreateShortcuts(3)
    End Sub
End Class

''' <summary>
''' Launcher whose only distinguishing data are the argument 2 and its Name at StringTable index 1.
''' </summary>
Public Class LaunchProgramTwo
    Implements Interfaces.IProgramsLauncher
    Implements Interfaces.ITweaker

    Private _description As String

    ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return _
                StringTable.GetString("", 1)
        End Get
    End Property

    Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    ''' <summary>
    ''' As with the other launchers, there is no return value, so success or failure is visible only
    ''' through an exception from CreateShortcuts.
    ''' </summary>
    Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        ShortcutSetup.CreateShortcuts(2)
    End Sub
End Class

''' <summary>
''' Launcher passing the argument 1; its Name at index 8 matches two boolean tweaks in this file.
''' </summary>
Public Class LaunchProgramOne
    Implements Interfaces.IProgramsLauncher
    Implements Interfaces.ITweaker

    Private _description As String

    ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return _
                StringTable.GetString("", 8)
        End Get
    End Property

    Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        ShortcutSetup.CreateShortcuts(1)
    End Sub
End Class

''' <summary>
''' Launcher passing the argument 7; it shares Name index 3 with LaunchProgramEight, so only the
''' integer separates their actions.
''' </summary>
Public Class LaunchProgramSeven
    Implements Interfaces.IProgramsLauncher
    Implements Interfaces.ITweaker

    Private _description As String

    ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return _
                StringTable.GetString("", 3)
        End Get
    End Property

    Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        ShortcutSetup.CreateShortcuts(7)
    End Sub
End Class

''' <summary>
''' Boolean tweak named from index 3; its getter and setter use the 32-bit HKLM view like the
''' others.
''' </summary>
Public Class RegistryFlagTweakTen
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker

    Private _description As String

    ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return _
                StringTable.GetString("", 3)
        End Get
    End Property

    Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Key path from index 2 and value name from index 5.
            Return _
                RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 5),
                           RegistryView.Registry32)
        End Get
        Set(Value As Boolean)
            ' Arguments 7 and 4 here match the setter of RegistryFlagTweakThree only in the
            ' value-name index 4; the key-path indices differ, so the two write different keys.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 4),
                           Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Boolean tweak named from StringTable index 0, the same index LaunchProgramThree uses for its
''' name.
''' </summary>
Public Class RegistryFlagTweakEleven
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker

    Private _description As String

    ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return _
                StringTable.GetString("", 0)
        End Get
    End Property

    Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Reads with key index 7 and value index 1; as everywhere here, a missing key or value
            ' is handled inside RegistryHelper.GetBoolean, not in this class.
            Return _
                RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 1),
                           RegistryView.Registry32)
        End Get
        Set(Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 0),
                           Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Boolean tweak named from index 6, shared with RegistryFlagTweakFive.
''' </summary>
Public Class RegistryFlagTweakTwelve
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker

    Private _description As String

    ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return _
                StringTable.GetString("", 6)
        End Get
    End Property

    Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Index 1 supplies both the key path and the value name for this read.
            Return _
                RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 1),
                           RegistryView.Registry32)
        End Get
        Set(Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 7),
                           Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Boolean tweak named from index 8; like every class in this file it can be constructed without
''' arguments and needs no setup before use.
''' </summary>
Public Class RegistryFlagTweakThirteen
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker

    Private _description As String

    ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return _
                StringTable.GetString("", 8)
        End Get
    End Property

    Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Index 6 supplies both key path and value name for this read, in the 32-bit view of
            ' HKEY_LOCAL_MACHINE.
            Return _
                RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 6),
                           RegistryView.Registry32)
        End Get
        Set(Value As Boolean)
            ' Writes with key index 3 and value index 8; the write can fail without elevation
            ' because the hive is HKEY_LOCAL_MACHINE.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 8),
                           Value, RegistryView.Registry32)
        End Set
    End Property
End Class
