' Exposes a set of boolean registry switches and a set of program launchers, each as its own small
' class that the rest of the program reaches through the ITweaker family of interfaces. Each
' registry class maps its Value onto a read or write of one flag under HKEY_LOCAL_MACHINE in the
' 32-bit registry view, and leaves the conversion between stored data and Boolean to
' RegistryHelper. Each launcher resolves a shell folder with SHGetFolderPath into a MAX_PATH-sized
' buffer. Only when that call succeeds does it hand a file, optional arguments and that folder to
' ShellExecuteInfo.Execute. Key paths, value names and file names all come from StringTable by
' index. Apart from the two backing fields in ShellFolderLauncherEleven, no class keeps state
' between calls.
Imports Microsoft.Win32
Imports System.Text

''' <summary>
''' One registry-backed boolean switch. It has no fields, so every read and write goes straight to
''' the registry and nothing is cached between calls.
''' </summary>
Public Class RegistryFlagTweakOne3
    Implements Interfaces.IBooleanTweaker

#Region "Properties"

    ''' <summary>
    ''' Implementing ITweaker.Name in a class that declares only IBooleanTweaker works because
    ''' IBooleanTweaker inherits ITweaker. The display text is looked up in the string table again
    ''' on every access rather than stored.
    ''' </summary>
    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 5)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Callers holding the object as an IBooleanTweaker reach this property as Value, not
    ''' IsEnabled, so renaming it here does not affect them while the Implements clause stays.
    ''' </summary>
    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Reads under HKEY_LOCAL_MACHINE in the 32-bit view, so on 64-bit Windows a redirected
            ' key is read from the same place a 32-bit process would see. What a missing key or
            ' value turns into is decided by RegistryHelper.GetBoolean, not here.
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 4), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            ' Writing under HKEY_LOCAL_MACHINE normally needs administrative rights. This setter
            ' neither checks nor catches anything, so any failure raised by
            ' RegistryHelper.SetBoolean reaches the caller unchanged.
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 2), value, RegistryView.Registry32)
        End Set
    End Property

#End Region

End Class

''' <summary>
''' Same shape as the other registry switches. Only the string table indices for its name, key path
''' and value name differ.
''' </summary>
Public Class RegistryFlagTweakTwo3
    Implements Interfaces.IBooleanTweaker

#Region "Properties"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 3)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' The key path and value name are fetched from the string table on every read rather
            ' than kept in the instance, so each evaluation of Value is a separate lookup plus a
            ' registry read.
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 2), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            ' The value is passed through as given. The view argument must stay Registry32,
            ' matching the getter, or on 64-bit Windows a read after a write could land on a
            ' different physical key.
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 0), value, RegistryView.Registry32)
        End Set
    End Property

#End Region

End Class

''' <summary>
''' Registry switch with the same read and write path as the others. Its display name shares string
''' table index 3 with RegistryFlagTweakTwo3, so the two show the same text.
''' </summary>
Public Class RegistryFlagTweakThree3
    Implements Interfaces.IBooleanTweaker

#Region "Properties"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 3)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Nothing here handles errors: whatever RegistryHelper.GetBoolean throws or returns
            ' for an absent key goes straight to the caller.
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 5), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            ' The setter does not read the value back, so a caller that needs to confirm the write
            ' has taken effect must read Value again through the getter.
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 1), value, RegistryView.Registry32)
        End Set
    End Property

#End Region

End Class

''' <summary>
''' Another 32-bit HKEY_LOCAL_MACHINE switch. Constructing it does no work and touches no registry
''' key; the registry is only reached when Value is read or assigned.
''' </summary>
Public Class RegistryFlagTweakFour3
    Implements Interfaces.IBooleanTweaker

#Region "Properties"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 1)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' The 32-bit view here also applies to keys that are shared rather than redirected;
            ' for those, both views resolve to the same data.
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 8), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            ' Assigning Value always performs a write, even when the stored flag already equals
            ' the new value, because no comparison is made first.
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 2), value, RegistryView.Registry32)
        End Set
    End Property

#End Region

End Class

''' <summary>
''' Registry switch whose display name comes from string table index 2; its Description is an empty
''' string, like the rest of the switches in this file.
''' </summary>
Public Class RegistryFlagTweakFive3
    Implements Interfaces.IBooleanTweaker

#Region "Properties"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 2)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Each evaluation of Value performs a fresh registry read, so code that polls the
            ' property in a loop pays for a registry access on every pass.
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 1), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            ' The root key is Registry.LocalMachine for the setter as well, so the switch applies
            ' to the machine as a whole rather than to the current user.
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 6), value, RegistryView.Registry32)
        End Set
    End Property

#End Region

End Class

''' <summary>
''' Registry switch following the common pattern. Its display name is string table index 7, which
''' ShellFolderLauncherFive and ShellFolderLauncherTen also use for theirs.
''' </summary>
Public Class RegistryFlagTweakSix3
    Implements Interfaces.IBooleanTweaker

#Region "Properties"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 7)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' The key path and the value name both come from index 2, so the same string is passed
            ' for both arguments.
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 2), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            ' The write goes through RegistryView.Registry32 regardless of whether the process
            ' itself runs as 32-bit or 64-bit.
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 3), value, RegistryView.Registry32)
        End Set
    End Property

#End Region

End Class

''' <summary>
''' Registry switch following the common pattern, with its display name from string table index 4.
''' </summary>
Public Class RegistryFlagTweakSeven2
    Implements Interfaces.IBooleanTweaker

#Region "Properties"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 4)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' The getter has no fallback of its own; the Boolean returned is exactly what
            ' RegistryHelper.GetBoolean produces.
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 1), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            ' Key path from index 6 and value name from index 7; these indices are the only thing
            ' that ties this class to its registry location.
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 7), value, RegistryView.Registry32)
        End Set
    End Property

#End Region

End Class

''' <summary>
''' Registry switch following the common pattern, with its display name from string table index 1.
''' </summary>
Public Class RegistryFlagTweakEight2
    Implements Interfaces.IBooleanTweaker

#Region "Properties"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 1)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Index 0 supplies both the key path and the value name, so one string table entry
            ' serves both arguments.
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 0), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            ' As with the other setters, the Boolean is handed to RegistryHelper.SetBoolean
            ' unchanged, with the 32-bit view forced explicitly.
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 0), value, RegistryView.Registry32)
        End Set
    End Property

#End Region

End Class

''' <summary>
''' Carries the VistaOnly marker, as launchers Eleven to Fourteen also do. The class itself performs
''' no Windows version check before launching.
''' </summary>
<Interfaces.VistaOnly()>
Public Class ShellFolderLauncherOne
    Implements Interfaces.IProgramsLauncher

#Region "Properties"

    ''' <summary>
    ''' Launchers expose Name through ITweaker like the registry switches, which lets both kinds be
    ''' listed by the same code.
    ''' </summary>
    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 1)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        ' 260 characters is MAX_PATH, the minimum buffer SHGetFolderPath requires. The
        ' StringBuilder's capacity decides how large a native buffer the marshaller passes in.
        Dim path As New StringBuilder(260)
        ' Environment.SpecialFolder values equal the shell CSIDL numbers, so System selects the
        ' system directory. A zero token means the current user, and flag 0 asks for the folder's
        ' current path rather than its default.
        Dim result As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.System, IntPtr.Zero, 0UI, path)
        ' SHGetFolderPath returns an HRESULT, and only S_OK (0) counts as success. On any other
        ' code the method returns without launching anything and without reporting the failure.
        If result = 0 Then
            ' Call is needed because a VB statement cannot begin with New. The initialised
            ' ShellExecuteInfo is executed once and then dropped, since no variable keeps a
            ' reference to it.
            Call New ShellExecuteInfo With { _
                .WindowHandle = IntPtr.Zero, _
                .Verb = Nothing, _
                .File = StringTable.GetString("", 7), _
                .Parameters = StringTable.GetString("", 1), _
                .Directory = path.ToString(), _
                .Show = ShellExecuteInfo.ShowCommand.Show _
                }.Execute()
        End If
    End Sub

#End Region

End Class

Public Class ShellFolderLauncherTwo
    Implements Interfaces.IProgramsLauncher

#Region "Properties"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 4)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Resolves the folder afresh on every call, so nothing from an earlier launch is reused if the
    ''' system path were to change.
    ''' </summary>
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim path As New StringBuilder(260)
        Dim result As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.System, IntPtr.Zero, 0UI, path)
        If result = 0 Then
            ' Starts the file at string table index 4 with arguments from index 6; index 4 is also
            ' the file used by ShellFolderLauncherFour and ShellFolderLauncherEight.
            Call New ShellExecuteInfo With { _
                .WindowHandle = IntPtr.Zero, _
                .Verb = Nothing, _
                .File = StringTable.GetString("", 4), _
                .Parameters = StringTable.GetString("", 6), _
                .Directory = path.ToString(), _
                .Show = ShellExecuteInfo.ShowCommand.Show _
                }.Execute()
        End If
    End Sub

#End Region

End Class

Public Class ShellFolderLauncherThree
    Implements Interfaces.IProgramsLauncher

#Region "Properties"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 8)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Same launch sequence as ShellFolderLauncherOne: the file index 7 matches, and only the
    ''' arguments index, here 5, differs.
    ''' </summary>
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim path As New StringBuilder(260)
        Dim result As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.System, IntPtr.Zero, 0UI, path)
        If result = 0 Then
            Call New ShellExecuteInfo With { _
                .WindowHandle = IntPtr.Zero, _
                .Verb = Nothing, _
                .File = StringTable.GetString("", 7), _
                .Parameters = StringTable.GetString("", 5), _
                .Directory = path.ToString(), _
                .Show = ShellExecuteInfo.ShowCommand.Show _
                }.Execute()
        End If
    End Sub

#End Region

End Class

Public Class ShellFolderLauncherFour
    Implements Interfaces.IProgramsLauncher

#Region "Properties"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 2)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim path As New StringBuilder(260)
        Dim result As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.System, IntPtr.Zero, 0UI, path)
        If result = 0 Then
            ' Parameters is Nothing, so the file is started with no argument string;
            ' ShellExecuteInfo receives Nothing rather than an empty string.
            Call New ShellExecuteInfo With { _
                .WindowHandle = IntPtr.Zero, _
                .Verb = Nothing, _
                .File = StringTable.GetString("", 4), _
                .Parameters = Nothing, _
                .Directory = path.ToString(), _
                .Show = ShellExecuteInfo.ShowCommand.Show _
                }.Execute()
        End If
    End Sub

#End Region

End Class

Public Class ShellFolderLauncherFive
    Implements Interfaces.IProgramsLauncher

#Region "Properties"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 7)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim path As New StringBuilder(260)
        Dim result As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.System, IntPtr.Zero, 0UI, path)
        If result = 0 Then
            ' File and arguments both come from string table index 5, so the same string is passed
            ' twice.
            Call New ShellExecuteInfo With { _
                .WindowHandle = IntPtr.Zero, _
                .Verb = Nothing, _
                .File = StringTable.GetString("", 5), _
                .Parameters = StringTable.GetString("", 5), _
                .Directory = path.ToString(), _
                .Show = ShellExecuteInfo.ShowCommand.Show _
                }.Execute()
        End If
    End Sub

#End Region

End Class

Public Class ShellFolderLauncherSix
    Implements Interfaces.IProgramsLauncher

#Region "Properties"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 8)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Identical to ShellFolderLauncherSeven except for the folder: this one resolves the system
    ''' directory instead of the Windows directory.
    ''' </summary>
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim path As New StringBuilder(260)
        Dim result As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.System, IntPtr.Zero, 0UI, path)
        If result = 0 Then
            Call New ShellExecuteInfo With { _
                .WindowHandle = IntPtr.Zero, _
                .Verb = Nothing, _
                .File = StringTable.GetString("", 3), _
                .Parameters = Nothing, _
                .Directory = path.ToString(), _
                .Show = ShellExecuteInfo.ShowCommand.Show _
                }.Execute()
        End If
    End Sub

#End Region

End Class

Public Class ShellFolderLauncherSeven
    Implements Interfaces.IProgramsLauncher

#Region "Properties"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 8)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim path As New StringBuilder(260)
        ' Unlike every other launcher here, this one asks for SpecialFolder.Windows, the Windows
        ' directory itself rather than its system subfolder, so the same file index resolves
        ' against a different folder.
        Dim result As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.Windows, IntPtr.Zero, 0UI, path)
        If result = 0 Then
            Call New ShellExecuteInfo With { _
                .WindowHandle = IntPtr.Zero, _
                .Verb = Nothing, _
                .File = StringTable.GetString("", 3), _
                .Parameters = Nothing, _
                .Directory = path.ToString(), _
                .Show = ShellExecuteInfo.ShowCommand.Show _
                }.Execute()
        End If
    End Sub

#End Region

End Class

Public Class ShellFolderLauncherEight
    Implements Interfaces.IProgramsLauncher

#Region "Properties"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 0)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Launches the file at index 4 with the arguments at index 0. The Show command is
    ''' ShowCommand.Show, as in every launcher in this file.
    ''' </summary>
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim path As New StringBuilder(260)
        Dim result As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.System, IntPtr.Zero, 0UI, path)
        If result = 0 Then
            Call New ShellExecuteInfo With { _
                .WindowHandle = IntPtr.Zero, _
                .Verb = Nothing, _
                .File = StringTable.GetString("", 4), _
                .Parameters = StringTable.GetString("", 0), _
                .Directory = path.ToString(), _
                .Show = ShellExecuteInfo.ShowCommand.Show _
                }.Execute()
        End If
    End Sub

#End Region

End Class

Public Class ShellFolderLauncherNine
    Implements Interfaces.IProgramsLauncher

#Region "Properties"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 6)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Starts the file at index 7 with no arguments, after the same success check on the folder
    ''' lookup.
    ''' </summary>
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim path As New StringBuilder(260)
        Dim result As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.System, IntPtr.Zero, 0UI, path)
        If result = 0 Then
            Call New ShellExecuteInfo With { _
                .WindowHandle = IntPtr.Zero, _
                .Verb = Nothing, _
                .File = StringTable.GetString("", 7), _
                .Parameters = Nothing, _
                .Directory = path.ToString(), _
                .Show = ShellExecuteInfo.ShowCommand.Show _
                }.Execute()
        End If
    End Sub

#End Region

End Class

Public Class ShellFolderLauncherTen
    Implements Interfaces.IProgramsLauncher

#Region "Properties"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 7)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Launches the file at index 5 with arguments from index 4, which is exactly the launch
    ''' ShellFolderLauncherFifteen performs.
    ''' </summary>
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim path As New StringBuilder(260)
        Dim result As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.System, IntPtr.Zero, 0UI, path)
        If result = 0 Then
            Call New ShellExecuteInfo With { _
                .WindowHandle = IntPtr.Zero, _
                .Verb = Nothing, _
                .File = StringTable.GetString("", 5), _
                .Parameters = StringTable.GetString("", 4), _
                .Directory = path.ToString(), _
                .Show = ShellExecuteInfo.ShowCommand.Show _
                }.Execute()
        End If
    End Sub

#End Region

End Class

<Interfaces.VistaOnly()>
Public Class ShellFolderLauncherEleven
    Implements Interfaces.IProgramsLauncher

    ''' <summary>
    ''' Backing store for Name. Only this class can assign it, through the private setter below.
    ''' </summary>
    Private _name As String
    ''' <summary>
    ''' Backing store for Description, likewise assignable only from inside this class.
    ''' </summary>
    Private _description As String

#Region "Properties"

    ''' <summary>
    ''' Unlike the other launchers, Name and Description here return stored fields instead of string
    ''' table lookups. Their setters are private, so outside code can read the values but not change
    ''' them.
    ''' </summary>
    Public Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return _name
        End Get
        Private Set(ByVal value As String)
            _name = value
        End Set
    End Property

    Public Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(ByVal value As String)
            _description = value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' The launch itself does not use the name or description fields, so their contents have no
    ''' effect on what is started.
    ''' </summary>
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim path As New StringBuilder(260)
        Dim result As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.System, IntPtr.Zero, 0UI, path)
        If result = 0 Then
            Call New ShellExecuteInfo With { _
                .WindowHandle = IntPtr.Zero, _
                .Verb = Nothing, _
                .File = StringTable.GetString("", 0), _
                .Parameters = StringTable.GetString("", 8), _
                .Directory = path.ToString(), _
                .Show = ShellExecuteInfo.ShowCommand.Show _
                }.Execute()
        End If
    End Sub

#End Region

End Class

<Interfaces.VistaOnly()>
Public Class ShellFolderLauncherTwelve
    Implements Interfaces.IProgramsLauncher

#Region "Properties"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 8)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Starts the file at index 0 with arguments from index 1. Launchers Eleven, Twelve and
    ''' Fourteen all use file index 0 and differ only in their arguments.
    ''' </summary>
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim path As New StringBuilder(260)
        Dim result As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.System, IntPtr.Zero, 0UI, path)
        If result = 0 Then
            Call New ShellExecuteInfo With { _
                .WindowHandle = IntPtr.Zero, _
                .Verb = Nothing, _
                .File = StringTable.GetString("", 0), _
                .Parameters = StringTable.GetString("", 1), _
                .Directory = path.ToString(), _
                .Show = ShellExecuteInfo.ShowCommand.Show _
                }.Execute()
        End If
    End Sub

#End Region

End Class

<Interfaces.VistaOnly()>
Public Class ShellFolderLauncherThirteen
    Implements Interfaces.IProgramsLauncher

#Region "Properties"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 3)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Starts the file at index 5 with no arguments. The display name shares index 3 with
    ''' ShellFolderLauncherFourteen.
    ''' </summary>
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim path As New StringBuilder(260)
        Dim result As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.System, IntPtr.Zero, 0UI, path)
        If result = 0 Then
            Call New ShellExecuteInfo With { _
                .WindowHandle = IntPtr.Zero, _
                .Verb = Nothing, _
                .File = StringTable.GetString("", 5), _
                .Parameters = Nothing, _
                .Directory = path.ToString(), _
                .Show = ShellExecuteInfo.ShowCommand.Show _
                }.Execute()
        End If
    End Sub

#End Region

End Class

<Interfaces.VistaOnly()>
Public Class ShellFolderLauncherFourteen
    Implements Interfaces.IProgramsLauncher

#Region "Properties"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 3)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Launches the file at index 0 with arguments from index 4, again only when SHGetFolderPath
    ''' returns 0.
    ''' </summary>
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim path As New StringBuilder(260)
        Dim result As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.System, IntPtr.Zero, 0UI, path)
        If result = 0 Then
            Call New ShellExecuteInfo With { _
                .WindowHandle = IntPtr.Zero, _
                .Verb = Nothing, _
                .File = StringTable.GetString("", 0), _
                .Parameters = StringTable.GetString("", 4), _
                .Directory = path.ToString(), _
                .Show = ShellExecuteInfo.ShowCommand.Show _
                }.Execute()
        End If
    End Sub

#End Region

End Class

Public Class ShellFolderLauncherFifteen
    Implements Interfaces.IProgramsLauncher

#Region "Properties"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 1)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Launch matches ShellFolderLauncherTen step for step; the two classes differ only in which
    ''' string table index supplies the display name.
    ''' </summary>
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim path As New StringBuilder(260)
        Dim result As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.System, IntPtr.Zero, 0UI, path)
        If result = 0 Then
            Call New ShellExecuteInfo With { _
                .WindowHandle = IntPtr.Zero, _
                .Verb = Nothing, _
                .File = StringTable.GetString("", 5), _
                .Parameters = StringTable.GetString("", 4), _
                .Directory = path.ToString(), _
                .Show = ShellExecuteInfo.ShowCommand.Show _
                }.Execute()
        End If
    End Sub

#End Region

End Class

Public Class ShellFolderLauncherSixteen
    Implements Interfaces.IProgramsLauncher

#Region "Properties"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 0)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Starts the file at index 7 with arguments from index 3. As everywhere in this file, no
    ''' window handle is given, so the launch has no owner window.
    ''' </summary>
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim path As New StringBuilder(260)
        Dim result As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.System, IntPtr.Zero, 0UI, path)
        If result = 0 Then
            Call New ShellExecuteInfo With { _
                .WindowHandle = IntPtr.Zero, _
                .Verb = Nothing, _
                .File = StringTable.GetString("", 7), _
                .Parameters = StringTable.GetString("", 3), _
                .Directory = path.ToString(), _
                .Show = ShellExecuteInfo.ShowCommand.Show _
                }.Execute()
        End If
    End Sub

#End Region

End Class
