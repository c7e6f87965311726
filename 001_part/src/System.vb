''' <summary>
''' Each class exposes one on/off Windows setting as a Boolean IsEnabled property that reads and
''' writes registry values under LocalMachine or CurrentUser, along with a fixed Name and
''' Description for display. In most classes the getter and setter first assign the inherited
''' CurrentRegKey root and then pass the same key path and value name to a shared helper
''' (RegistryDwordHelper, RegistryBoolHelper or RegistryKeyValueHelper), so reads and writes address
''' the same location. CombinedStateTweak instead opens keys itself through the inherited SubKey
''' field. Its getter combines two check functions that also update two cached flags, so the order
''' of those calls affects the result.
''' </summary>
Public Class InvertedDwordTweak
    Inherits RegistryTweakBase
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "ITweak Members"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return "Disable Windows Error Reporting"
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property
#End Region

#Region "IBooleanTweak Members"

    ''' <summary>
    ''' The DWORD is read and converted with Convert.ToBoolean, so any nonzero value reports True
    ''' and only 0 reports False.
    ''' </summary>
    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            CurrentRegKey = Microsoft.Win32.Registry.LocalMachine

            Dim value As Integer = RegistryDwordHelper.DwordValue("SOFTWARE\Microsoft\Windows\Windows Error Reporting", "Disabled")

            Return Convert.ToBoolean(value)
        End Get
        Set(ByVal value As Boolean)
            ' Convert.ToInt32 maps True to 1 and False to 0, so setting True writes 1, and the
            ' getter reads that 1 back as True.
            Dim enValue As Integer = Convert.ToInt32(value)

            CurrentRegKey = Microsoft.Win32.Registry.LocalMachine

            RegistryDwordHelper.DwordValue("SOFTWARE\Microsoft\Windows\Windows Error Reporting", "Disabled", enValue)
        End Set
    End Property

#End Region
End Class

''' <summary>
''' The setter writes the same Boolean to two value names under one key, but the getter reads back
''' only one of them.
''' </summary>
Public Class PairedBoolTweak
    Inherits RegistryTweakBase
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "ITweak Members"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return "Disable Action Center"
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return "Disables the Windows 7 Action Center."
        End Get
    End Property
#End Region

#Region "IBooleanTweak Members"

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            CurrentRegKey = Microsoft.Win32.Registry.LocalMachine

            ' Only HideSCAHealth decides the reported state. A DisableNotificationCenter value
            ' that differs from it is not seen here.
            Return RegistryBoolHelper.Flag(True, "SOFTWARE\Policies\Microsoft\Windows\Explorer", "HideSCAHealth")
        End Get
        Set(ByVal value As Boolean)
            CurrentRegKey = Microsoft.Win32.Registry.LocalMachine

            RegistryBoolHelper.Flag(True, "SOFTWARE\Policies\Microsoft\Windows\Explorer", "HideSCAHealth", value)
            ' This second write follows the first with the same argument, so after a set both
            ' names hold the same Boolean.
            RegistryBoolHelper.Flag(True, "SOFTWARE\Policies\Microsoft\Windows\Explorer", "DisableNotificationCenter", value)
        End Set
    End Property

#End Region
End Class

''' <summary>
''' The state is derived from two keys opened directly through SubKey. Two cached flags record when
''' a key's primary test passed, and the getter reads those flags together with fresh check results.
''' </summary>
Public Class CombinedStateTweak
    Inherits RegistryTweakBase
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    ''' <summary>
    ''' These flags are assigned only inside CheckFirstKey and CheckSecondKey, and only to True. No
    ''' code in this class clears them, so once set they stay True for the life of the instance.
    ''' </summary>
    Private firstKeyActive As Boolean
    Private secondKeyActive As Boolean

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "ITweak Members"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return "Disable GameExplorer"
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return "Disables GameExplorer from the Start Menu."
        End Get
    End Property
#End Region

#Region "IBooleanTweak Members"

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' These calls run only to refresh the cached flags; their return values are discarded
            ' here.
            CheckFirstKey()
            CheckSecondKey()
            ' When both keys have passed their primary test, the setting reports False before any
            ' other test runs.
            If firstKeyActive AndAlso secondKeyActive Then
                Return False
            End If
            ' AndAlso binds tighter than OrElse, so this reads (firstKeyActive AndAlso
            ' CheckSecondKey()) OrElse (CheckFirstKey() AndAlso secondKeyActive). Short-circuiting
            ' means a check runs only when its paired flag is True. For example, with
            ' firstKeyActive True and secondKeyActive False, only CheckSecondKey is called on the
            ' left, and if it returns False the right side's CheckFirstKey also runs.
            If firstKeyActive AndAlso CheckSecondKey() OrElse CheckFirstKey() AndAlso secondKeyActive Then
                Return True
            End If
            ' The getter reaches this line only when neither mixed case above matched. Both checks
            ' run again, and the result is True only if each returns True from its fallback test.
            Return CheckFirstKey() AndAlso CheckSecondKey()
        End Get
        Set(ByVal value As Boolean)
            ' Any exception, such as a key that cannot be opened for writing, is caught and
            ' ignored, so a failed set leaves no error for the caller.
            Try
                If value Then
                    SubKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("", True)
                    ' GetValue returns Object, so this comparison with 0 is done late-bound. A
                    ' value is set to 3 only when it currently reads as 0; other values are left
                    ' untouched.
                    If SubKey.GetValue("") = 0 Then
                        SubKey.SetValue("", 3)
                    ElseIf SubKey.GetValue("") = 0 Then
                        SubKey.SetValue("", 3)
                    End If
                    SubKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("", True)
                    If SubKey.GetValue("") = 0 Then
                        SubKey.SetValue("", 3)
                    ElseIf SubKey.GetValue("") = 0 Then
                        SubKey.SetValue("", 3)
                    End If
                Else
                    ' DeleteValue with throwOnMissingValue False does nothing when the value is
                    ' absent, so clearing an already-clear setting does not throw.
                    SubKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("", True)
                    SubKey.DeleteValue("", False)
                    SubKey.DeleteValue("", False)
                    SubKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("", True)
                    SubKey.DeleteValue("", False)
                    SubKey.DeleteValue("", False)
                End If
            Catch ex As Exception
            End Try
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The function returns False whenever the primary test passes, and in that case only sets
    ''' firstKeyActive. It returns True only when the primary test fails and one of the two fallback
    ''' conditions holds. Any exception leaves the result False.
    ''' </summary>
    Private Function CheckFirstKey() As Boolean
        Dim result As Boolean = False
        Try
            ' OpenSubKey with one argument opens read-only and returns Nothing for a missing key.
            ' The following GetValue then throws, and the Catch turns that into False.
            SubKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("")
            If SubKey.GetValue("") <> 0 And SubKey.GetValue("") <> 0 Then
                firstKeyActive = True
            Else
                ' GetValue with a default of 0 returns 0 instead of Nothing when the value is
                ' absent, so a missing value fails the "= 3" test rather than throwing.
                If (SubKey.GetValue("") = 0 And SubKey.GetValue("", 0) = 3) Or (SubKey.GetValue("") = 0 And SubKey.GetValue("", 0) = 3) Then
                    Return True
                End If
                Return False
            End If
        Catch ex As Exception
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Same structure as CheckFirstKey, but a passing primary test sets secondKeyActive.
    ''' </summary>
    Private Function CheckSecondKey() As Boolean
        Dim result As Boolean = False
        Try
            SubKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("")
            If SubKey.GetValue("") <> 0 And SubKey.GetValue("") <> 0 Then
                secondKeyActive = True
            Else
                If (SubKey.GetValue("") = 0 And SubKey.GetValue("", 0) = 3) Or (SubKey.GetValue("") = 0 And SubKey.GetValue("", 0) = 3) Then
                    Return True
                End If
                Return False
            End If
        Catch ex As Exception
        End Try
        Return result
    End Function
End Class

Public Class LocalMachineValueTweak2
    Inherits RegistryTweakBase
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "ITweak Members"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return "DisableWERPolicy"
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return "Disables WER Policy.ExperimentalContent: Known Bugs are too many."
        End Get
    End Property
#End Region

#Region "IBooleanTweak Members"
    ''' <summary>
    ''' The getter and setter pass identical path, name and third arguments to KeyValue under
    ''' LocalMachine, so a set is read back from the same place.
    ''' </summary>
    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            CurrentRegKey = Microsoft.Win32.Registry.LocalMachine

            Return RegistryKeyValueHelper.KeyValue("SOFTWARE\Microsoft\Windows\Windows Error Reporting", "LoggingDisabled", "")
        End Get
        Set(ByVal value As Boolean)
            CurrentRegKey = Microsoft.Win32.Registry.LocalMachine

            RegistryKeyValueHelper.KeyValue("SOFTWARE\Microsoft\Windows\Windows Error Reporting", "LoggingDisabled", "", value)
        End Set
    End Property

#End Region
End Class

Public Class LocalMachineFlagTweak3
    Inherits RegistryTweakBase
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "ITweak Members"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return "Show Hidden Files"
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return "This removes the default setting of hiding system files."
        End Get
    End Property
#End Region

#Region "IBooleanTweak Members"

    ''' <summary>
    ''' Read and write both go through RegistryBoolHelper.Flag with True as the first argument and
    ''' the same LocalMachine path and name.
    ''' </summary>
    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            CurrentRegKey = Microsoft.Win32.Registry.LocalMachine

            Return RegistryBoolHelper.Flag(True, "SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "ShowSuperHidden")
        End Get
        Set(ByVal value As Boolean)
            CurrentRegKey = Microsoft.Win32.Registry.LocalMachine

            RegistryBoolHelper.Flag(True, "SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "ShowSuperHidden", value)
        End Set
    End Property

#End Region
End Class

Public Class DwordToggleTweak
    Inherits RegistryTweakBase
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "ITweak Members"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return "Show full path"
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return "This shows the full path in the title of the Windows Explorer Window."
        End Get
    End Property
#End Region

#Region "IBooleanTweak Members"

    ''' <summary>
    ''' The getter converts with Convert.ToBoolean, so the 3 written for True reads back as True and
    ''' 0 reads as False.
    ''' </summary>
    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            CurrentRegKey = Microsoft.Win32.Registry.LocalMachine

            Dim value As Integer = RegistryDwordHelper.DwordValue("Software\Microsoft\Windows\CurrentVersion\Explorer", "FullPath")

            Return Convert.ToBoolean(value)
        End Get
        Set(ByVal value As Boolean)
            ' True is stored as 3, not 1. Any nonzero value already present is still reported as
            ' enabled by the getter.
            Dim enValue As Integer = If(value, 3, 0)

            CurrentRegKey = Microsoft.Win32.Registry.LocalMachine

            RegistryDwordHelper.DwordValue("Software\Microsoft\Windows\CurrentVersion\Explorer", "FullPath", enValue)
        End Set
    End Property

#End Region
End Class

Public Class CurrentUserValueTweak
    Inherits RegistryTweakBase
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "ITweak Members"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property
#End Region

#Region "IBooleanTweak Members"

    ''' <summary>
    ''' Both accessors select CurrentUser and pass the same three arguments to KeyValue, so get and
    ''' set address one location.
    ''' </summary>
    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser

            Return RegistryKeyValueHelper.KeyValue("", "", "")
        End Get
        Set(ByVal value As Boolean)
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser

            RegistryKeyValueHelper.KeyValue("", "", "", value)
        End Set
    End Property

#End Region
End Class

Public Class LocalMachineBoolTweak
    Inherits RegistryTweakBase
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "ITweak Members"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return "Display Windows Signature"
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return "Displays the Windows Signatures for the OS, Build Date, etc.ExperimentalContent: Known Bugs are too many."
        End Get
    End Property
#End Region

#Region "IBooleanTweak Members"
    ''' <summary>
    ''' Despite the class name, both accessors assign CurrentUser as the root before calling the
    ''' helper.
    ''' </summary>
    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser

            Return RegistryBoolHelper.Flag(True, "Control Panel\Desktop", "PaintDesktopVersion")
        End Get
        Set(ByVal value As Boolean)
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser

            RegistryBoolHelper.Flag(True, "Control Panel\Desktop", "PaintDesktopVersion", value)
        End Set
    End Property

#End Region
End Class

Public Class CurrentUserBoolTweak
    Inherits RegistryTweakBase
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "ITweak Members"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return "Show file extension"
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return "This removes the default setting of hiding the file extension in the Windows Explorer."
        End Get
    End Property
#End Region

#Region "IBooleanTweak Members"

    ''' <summary>
    ''' InvertedFlag is used for both the read and the write, with the same CurrentUser path and
    ''' value name, so a set value reads back consistently.
    ''' </summary>
    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser

            Return RegistryBoolHelper.InvertedFlag("Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "HideFileExt")
        End Get
        Set(ByVal value As Boolean)
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser

            RegistryBoolHelper.InvertedFlag("Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "HideFileExt", value)
        End Set
    End Property

#End Region
End Class

Public Class CurrentUserFlagTweak2
    Inherits RegistryTweakBase
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

#Region "Constructor"

    Public Sub New()
        MyBase.New()
    End Sub
#End Region

#Region "ITweak Members"

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return "Disable Aero Flip 3D"
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return "Disable Flip3D."
        End Get
    End Property
#End Region

#Region "IBooleanTweak Members"

    ''' <summary>
    ''' Both accessors use CurrentUser and Flag with True as the first argument on the same policy
    ''' path and name.
    ''' </summary>
    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser

            Return RegistryBoolHelper.Flag(True, "Software\Policies\Microsoft\Windows\DWM", "DisallowFlip3d")
        End Get
        Set(ByVal value As Boolean)
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser

            RegistryBoolHelper.Flag(True, "Software\Policies\Microsoft\Windows\DWM", "DisallowFlip3d", value)
        End Set
    End Property

#End Region
End Class
