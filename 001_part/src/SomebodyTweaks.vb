' Defines small tweaker classes that keep no fields, so every property read or Launch call starts
' over from StringTable, the shell or the registry. Each class implements ITweaker with a Name
' fetched from StringTable by index and an empty Description. The launcher classes implement
' IProgramsLauncher: Launch asks SHGetFolderPath for the System or Windows folder and runs a
' ShellExecuteInfo from that folder only if the call returns zero. The toggle classes implement
' IBooleanTweaker and map its Value onto a boolean in the current user's 32-bit registry view
' through RegistryHelper. Because no state is kept, calls can come in any order and instances are
' interchangeable.
Imports Microsoft.Win32
''' <summary>
''' Starts an item from the system folder, with both the file and its parameters taken from
''' StringTable; its Launch is the pattern the other launchers repeat with different folders and
''' indices.
''' </summary>
Public Class ShellStartMenuLauncher
    Implements Interfaces.IProgramsLauncher
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            ' The name is looked up on every read rather than cached, so it always shows whatever
            ' StringTable returns at that moment; every Name in this file works the same way.
            Return StringTable.GetString("", 6)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            ' The description is an empty string rather than Nothing, so a caller can display or
            ' measure it without a null check; each class in this file returns the same.
            Return ""
        End Get
    End Property
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        ' A capacity of 260 characters matches MAX_PATH, the size SHGetFolderPath expects its
        ' output buffer to have room for.
        Dim buf As New System.Text.StringBuilder(260)
        ' Environment.SpecialFolder values are the shell's CSIDL numbers, so SpecialFolder.System
        ' (37) requests the system directory. The zero token means the current user, and flag 0
        ' asks for the folder's current path rather than its default. The call returns an HRESULT.
        Dim returnValue As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.System, IntPtr.Zero, 0UI, buf)
        ' Zero is S_OK. Any other result, including S_FALSE (1) for a valid folder that does not
        ' exist, skips the launch silently, so a caller cannot tell a failed Launch from one that
        ' ran.
        If returnValue = 0 Then
            ' ToString returns only the characters before the null terminator the API wrote. The
            ' resolved folder goes into Directory, while File and Parameters are passed exactly as
            ' StringTable returns them.
            Dim info As New ShellExecuteInfo With {
                .WindowHandle = IntPtr.Zero,
                .Verb = Nothing,
                .File = StringTable.GetString("", 2),
                .Parameters = StringTable.GetString("", 7),
                .Directory = buf.ToString,
                .Show = ShellExecuteInfo.ShowCommand.Show}
            ' Execute is the only side effect of Launch. Nothing here catches what it raises, so
            ' any exception it throws leaves Launch and reaches the caller.
            info.Execute()
        End If
    End Sub
End Class
''' <summary>
''' Same sequence as ShellStartMenuLauncher, also from the system folder, but with different
''' StringTable entries for Name, File and Parameters. It carries the VistaOnly attribute, which no
''' code in this class reads.
''' </summary>
<Interfaces.VistaOnly()> Public Class VistaStartMenuLauncher
    Implements Interfaces.IProgramsLauncher
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 5)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim buf As New System.Text.StringBuilder(260)
        ' The system-folder lookup is repeated on every call, so a Launch right after a failed one
        ' gets a fresh attempt.
        Dim returnValue As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.System, IntPtr.Zero, 0UI, buf)
        ' On a nonzero HRESULT this launcher, like the others, returns without starting anything
        ' and without signalling the failure.
        If returnValue = 0 Then
            Dim info As New ShellExecuteInfo With {
                .WindowHandle = IntPtr.Zero,
                .Verb = Nothing,
                .File = StringTable.GetString("", 1),
                .Parameters = StringTable.GetString("", 4),
                .Directory = buf.ToString,
                .Show = ShellExecuteInfo.ShowCommand.Show}
            info.Execute()
        End If
    End Sub
End Class
''' <summary>
''' Runs from the system folder like the start-menu launchers, but supplies only a file.
''' </summary>
Public Class ShellDesktopLauncher
    Implements Interfaces.IProgramsLauncher
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 7)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim buf As New System.Text.StringBuilder(260)
        Dim returnValue As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.System, IntPtr.Zero, 0UI, buf)
        If returnValue = 0 Then
            ' Parameters is Nothing rather than an empty StringTable entry, so no argument string
            ' is supplied with the file.
            Dim info As New ShellExecuteInfo With {
                .WindowHandle = IntPtr.Zero,
                .Verb = Nothing,
                .File = StringTable.GetString("", 4),
                .Parameters = Nothing,
                .Directory = buf.ToString,
                .Show = ShellExecuteInfo.ShowCommand.Show}
            info.Execute()
        End If
    End Sub
End Class
''' <summary>
''' The first launcher in the file whose working directory is the Windows folder instead of the
''' system folder; it also passes no parameters.
''' </summary>
Public Class ShellRecycleLauncher
    Implements Interfaces.IProgramsLauncher
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 1)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim buf As New System.Text.StringBuilder(260)
        ' SpecialFolder.Windows is CSIDL 36, the Windows directory. The rest of the call matches
        ' the System lookups: current user, current path, HRESULT result.
        Dim returnValue As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.Windows, IntPtr.Zero, 0UI, buf)
        If returnValue = 0 Then
            ' Only Directory depends on the folder lookup; File comes from StringTable and is used
            ' whatever folder was found.
            Dim info As New ShellExecuteInfo With {
                .WindowHandle = IntPtr.Zero,
                .Verb = Nothing,
                .File = StringTable.GetString("", 5),
                .Parameters = Nothing,
                .Directory = buf.ToString,
                .Show = ShellExecuteInfo.ShowCommand.Show}
            info.Execute()
        End If
    End Sub
End Class
''' <summary>
''' Uses the system folder and passes both a file and parameters from StringTable.
''' </summary>
Public Class ShellTempLauncher
    Implements Interfaces.IProgramsLauncher
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 8)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim buf As New System.Text.StringBuilder(260)
        ' Failure here leaves the StringBuilder unused; it is discarded with the method, so no
        ' partial path is carried into a later call.
        Dim returnValue As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.System, IntPtr.Zero, 0UI, buf)
        If returnValue = 0 Then
            Dim info As New ShellExecuteInfo With {
                .WindowHandle = IntPtr.Zero,
                .Verb = Nothing,
                .File = StringTable.GetString("", 7),
                .Parameters = StringTable.GetString("", 8),
                .Directory = buf.ToString,
                .Show = ShellExecuteInfo.ShowCommand.Show}
            info.Execute()
        End If
    End Sub
End Class
''' <summary>
''' Uses the Windows folder as the working directory and passes a file plus parameters.
''' </summary>
Public Class ShellDocumentsLauncher
    Implements Interfaces.IProgramsLauncher
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 3)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim buf As New System.Text.StringBuilder(260)
        ' With SpecialFolder.Windows (36), the result on success is the Windows directory rather
        ' than the system directory used by several classes above.
        Dim returnValue As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.Windows, IntPtr.Zero, 0UI, buf)
        If returnValue = 0 Then
            Dim info As New ShellExecuteInfo With {
                .WindowHandle = IntPtr.Zero,
                .Verb = Nothing,
                .File = StringTable.GetString("", 0),
                .Parameters = StringTable.GetString("", 2),
                .Directory = buf.ToString,
                .Show = ShellExecuteInfo.ShowCommand.Show}
            info.Execute()
        End If
    End Sub
End Class
''' <summary>
''' Uses the Windows folder, with file and parameters both from StringTable.
''' </summary>
Public Class ShellSystemLauncher
    Implements Interfaces.IProgramsLauncher
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 8)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim buf As New System.Text.StringBuilder(260)
        ' A nonzero HRESULT from this lookup ends Launch before any ShellExecuteInfo is built.
        Dim returnValue As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.Windows, IntPtr.Zero, 0UI, buf)
        If returnValue = 0 Then
            Dim info As New ShellExecuteInfo With {
                .WindowHandle = IntPtr.Zero,
                .Verb = Nothing,
                .File = StringTable.GetString("", 8),
                .Parameters = StringTable.GetString("", 5),
                .Directory = buf.ToString,
                .Show = ShellExecuteInfo.ShowCommand.Show}
            info.Execute()
        End If
    End Sub
End Class
''' <summary>
''' Uses the Windows folder as the working directory and passes file and parameters from
''' StringTable.
''' </summary>
Public Class ShellFontsLauncher
    Implements Interfaces.IProgramsLauncher
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 0)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim buf As New System.Text.StringBuilder(260)
        Dim returnValue As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.Windows, IntPtr.Zero, 0UI, buf)
        If returnValue = 0 Then
            ' WindowHandle is IntPtr.Zero, so no owner window is tied to the launch; every
            ' launcher here sets it the same way.
            Dim info As New ShellExecuteInfo With {
                .WindowHandle = IntPtr.Zero,
                .Verb = Nothing,
                .File = StringTable.GetString("", 7),
                .Parameters = StringTable.GetString("", 4),
                .Directory = buf.ToString,
                .Show = ShellExecuteInfo.ShowCommand.Show}
            info.Execute()
        End If
    End Sub
End Class
''' <summary>
''' Uses the Windows folder and supplies both a file and parameters.
''' </summary>
Public Class ShellNetworkLauncher
    Implements Interfaces.IProgramsLauncher
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 0)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim buf As New System.Text.StringBuilder(260)
        ' The folder is resolved again on each Launch rather than reused from another launcher.
        Dim returnValue As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.Windows, IntPtr.Zero, 0UI, buf)
        If returnValue = 0 Then
            Dim info As New ShellExecuteInfo With {
                .WindowHandle = IntPtr.Zero,
                .Verb = Nothing,
                .File = StringTable.GetString("", 1),
                .Parameters = StringTable.GetString("", 2),
                .Directory = buf.ToString,
                .Show = ShellExecuteInfo.ShowCommand.Show}
            info.Execute()
        End If
    End Sub
End Class
''' <summary>
''' Marked VistaOnly; it runs a single file from the Windows folder with no parameters.
''' </summary>
<Interfaces.VistaOnly()> Public Class VistaNetworkLauncher
    Implements Interfaces.IProgramsLauncher
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 2)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim buf As New System.Text.StringBuilder(260)
        ' Same Windows-folder lookup as the non-Vista launchers; the attribute does not change how
        ' Launch behaves.
        Dim returnValue As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.Windows, IntPtr.Zero, 0UI, buf)
        If returnValue = 0 Then
            Dim info As New ShellExecuteInfo With {
                .WindowHandle = IntPtr.Zero,
                .Verb = Nothing,
                .File = StringTable.GetString("", 5),
                .Parameters = Nothing,
                .Directory = buf.ToString,
                .Show = ShellExecuteInfo.ShowCommand.Show}
            info.Execute()
        End If
    End Sub
End Class
''' <summary>
''' Starts one StringTable file from the Windows folder with no parameters.
''' </summary>
Public Class ShellPrinterLauncher
    Implements Interfaces.IProgramsLauncher
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 4)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim buf As New System.Text.StringBuilder(260)
        Dim returnValue As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.Windows, IntPtr.Zero, 0UI, buf)
        If returnValue = 0 Then
            ' Show is set to ShowCommand.Show, the same window state every launcher in this file
            ' requests.
            Dim info As New ShellExecuteInfo With {
                .WindowHandle = IntPtr.Zero,
                .Verb = Nothing,
                .File = StringTable.GetString("", 1),
                .Parameters = Nothing,
                .Directory = buf.ToString,
                .Show = ShellExecuteInfo.ShowCommand.Show}
            info.Execute()
        End If
    End Sub
End Class
''' <summary>
''' Marked VistaOnly; unlike the other VistaOnly launchers in this file it passes parameters along
''' with the file, from the Windows folder.
''' </summary>
<Interfaces.VistaOnly()> Public Class VistaPrinterLauncher
    Implements Interfaces.IProgramsLauncher
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 3)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim buf As New System.Text.StringBuilder(260)
        ' The Windows folder is used here, while VistaStartMenuLauncher resolves the system
        ' folder.
        Dim returnValue As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.Windows, IntPtr.Zero, 0UI, buf)
        If returnValue = 0 Then
            Dim info As New ShellExecuteInfo With {
                .WindowHandle = IntPtr.Zero,
                .Verb = Nothing,
                .File = StringTable.GetString("", 7),
                .Parameters = StringTable.GetString("", 0),
                .Directory = buf.ToString,
                .Show = ShellExecuteInfo.ShowCommand.Show}
            info.Execute()
        End If
    End Sub
End Class
''' <summary>
''' Marked VistaOnly; it starts a single file from the Windows folder without parameters.
''' </summary>
<Interfaces.VistaOnly()> Public Class VistaFavoritesLauncher
    Implements Interfaces.IProgramsLauncher
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 6)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim buf As New System.Text.StringBuilder(260)
        ' The success test is strictly zero, so any positive or negative HRESULT counts as
        ' failure.
        Dim returnValue As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.Windows, IntPtr.Zero, 0UI, buf)
        If returnValue = 0 Then
            Dim info As New ShellExecuteInfo With {
                .WindowHandle = IntPtr.Zero,
                .Verb = Nothing,
                .File = StringTable.GetString("", 5),
                .Parameters = Nothing,
                .Directory = buf.ToString,
                .Show = ShellExecuteInfo.ShowCommand.Show}
            info.Execute()
        End If
    End Sub
End Class
''' <summary>
''' Marked VistaOnly; it runs one file from the Windows folder with no parameters.
''' </summary>
<Interfaces.VistaOnly()> Public Class VistaHistoryLauncher
    Implements Interfaces.IProgramsLauncher
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 0)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Sub Launch() Implements Interfaces.IProgramsLauncher.Launch
        Dim buf As New System.Text.StringBuilder(260)
        ' The result is checked before the buffer is read, so a partly filled buffer from a failed
        ' call never reaches Directory.
        Dim returnValue As Integer = NativeShell.SHGetFolderPath(IntPtr.Zero, Environment.SpecialFolder.Windows, IntPtr.Zero, 0UI, buf)
        If returnValue = 0 Then
            Dim info As New ShellExecuteInfo With {
                .WindowHandle = IntPtr.Zero,
                .Verb = Nothing,
                .File = StringTable.GetString("", 4),
                .Parameters = Nothing,
                .Directory = buf.ToString,
                .Show = ShellExecuteInfo.ShowCommand.Show}
            info.Execute()
        End If
    End Sub
End Class
''' <summary>
''' Presents a registry boolean as an on/off switch. Registry32 pins every read and write to the
''' 32-bit view, so the same keys are reached whether the process runs as 32-bit or 64-bit.
''' </summary>
Public Class RegistryToggleAlpha
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 0)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' The property is named Enabled but implements IBooleanTweaker.Value, so code that works
    ''' through the interface sees it as Value.
    ''' </summary>
    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Each read goes to the registry, so a change made outside the program shows up on the
            ' next get. How a missing key or value is turned into a Boolean is left to
            ' RegistryHelper.GetBoolean.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 8), StringTable.GetString("", 2), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            ' The write goes straight to the registry under HKEY_CURRENT_USER and is not
            ' remembered here, so a later get reports what the registry holds, not the value last
            ' assigned.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 4), StringTable.GetString("", 1), value, RegistryView.Registry32)
        End Set
    End Property
End Class
''' <summary>
''' Registry-backed switch for the current user, built the same way as RegistryToggleAlpha but with
''' its own StringTable entries.
''' </summary>
Public Class RegistryToggleBeta
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 4)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Getter and setter each build their key and value strings with separate StringTable
            ' calls at the moment of access.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 8), StringTable.GetString("", 4), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 3), StringTable.GetString("", 6), value, RegistryView.Registry32)
        End Set
    End Property
End Class
''' <summary>
''' A current-user boolean in the 32-bit view, reached through RegistryHelper.
''' </summary>
Public Class RegistryToggleGamma
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 3)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' No exception handling is done here, so any error RegistryHelper raises while reading
            ' leaves the getter.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 6), StringTable.GetString("", 3), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            ' Likewise, a failure while writing propagates out of the setter, with no partial
            ' state kept in the class.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 8), StringTable.GetString("", 6), value, RegistryView.Registry32)
        End Set
    End Property
End Class
''' <summary>
''' A switch over a current-user registry boolean in the 32-bit view.
''' </summary>
Public Class RegistryToggleDelta
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 4)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' The view argument is fixed at Registry32 for both directions, so switching views
            ' means changing both calls.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 3), StringTable.GetString("", 6), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 4), StringTable.GetString("", 1), value, RegistryView.Registry32)
        End Set
    End Property
End Class
''' <summary>
''' A current-user registry boolean exposed through IBooleanTweaker.
''' </summary>
Public Class RegistryToggleEpsilon
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 1)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 6), StringTable.GetString("", 3), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            ' The value passed to the setter is handed to RegistryHelper.SetBoolean unchanged.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 7), StringTable.GetString("", 8), value, RegistryView.Registry32)
        End Set
    End Property
End Class
''' <summary>
''' A switch over a registry boolean for the current user only; other users' settings are not
''' touched.
''' </summary>
Public Class RegistryToggleZeta
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 2)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Registry.CurrentUser is the hive for the user the process runs as.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 3), StringTable.GetString("", 6), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 6), StringTable.GetString("", 8), value, RegistryView.Registry32)
        End Set
    End Property
End Class
''' <summary>
''' A 32-bit-view registry boolean under the current user.
''' </summary>
Public Class RegistryToggleEta
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 1)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' This getter passes the same StringTable index for both string arguments.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 2), StringTable.GetString("", 2), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 5), StringTable.GetString("", 1), value, RegistryView.Registry32)
        End Set
    End Property
End Class
''' <summary>
''' A current-user registry switch handled through RegistryHelper.
''' </summary>
Public Class RegistryToggleTheta
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 8)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Every get repeats the StringTable lookups and the registry read, with no caching
            ' between calls.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 6), StringTable.GetString("", 0), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 8), StringTable.GetString("", 3), value, RegistryView.Registry32)
        End Set
    End Property
End Class
''' <summary>
''' A boolean in the current user's 32-bit registry view.
''' </summary>
Public Class RegistryToggleIota
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 4)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 5), StringTable.GetString("", 6), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            ' Assigning the same value twice writes it twice, since no check against the current
            ' value is made first.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 4), StringTable.GetString("", 8), value, RegistryView.Registry32)
        End Set
    End Property
End Class
''' <summary>
''' The last registry switch in the file, with the same shape as the others.
''' </summary>
Public Class RegistryToggleKappa
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 7)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Both string arguments come from StringTable, so the key and value names live outside
            ' this class.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 1), StringTable.GetString("", 2), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            ' The setter uses the same value-name index as the getter but a different index for
            ' the first string argument.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 5), StringTable.GetString("", 2), value, RegistryView.Registry32)
        End Set
    End Property
End Class
