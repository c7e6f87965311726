' Defines a set of on/off settings, each a class with a display name, a description that is always
' Nothing, and a Boolean backed by registry DWORD values. Reading IsEnabled asks
' RegistryHelper2.CheckValue about Registry.CurrentUser or Registry.LocalMachine, and assigning it
' calls RegistryHelper2.SetValue with a fixed 1 or 0 stored as RegistryValueKind.DWord. Every
' string, names included, comes from StringTable.GetString with an empty first argument and an
' index from 0 to 8, so no readable text lives in this file. No class keeps fields, so each get or
' set goes straight to the registry and no call order is required.
Imports Microsoft.Win32

''' <summary>
''' Per-user setting. Both the getter and the setter go to Registry.CurrentUser, so its state is
''' kept separately for each Windows account.
''' </summary>
Public Class UserTweakOne
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    ''' <summary>
    ''' Looked up on every read; nothing is cached in the class, so the result is whatever
    ''' StringTable returns for index 6 at that moment.
    ''' </summary>
    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 6)
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing, so any caller that displays or measures Description must handle a null
    ''' string.
    ''' </summary>
    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Implements IBooleanTweaker.Value under the local name IsEnabled, so code that holds the
    ''' object through the interface reaches this property as Value.
    ''' </summary>
    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Passes the integer 0 and the flag True along with two table strings; how these
            ' become the returned Boolean is decided entirely inside RegistryHelper2.CheckValue.
            Return RegistryHelper2.CheckValue(Registry.CurrentUser, StringTable.GetString("", 0), StringTable.GetString("", 3), 0, True)
        End Get
        Set(ByVal value As Boolean)
            ' True writes the DWORD 1 and False writes the DWORD 0. RegistryValueKind.DWord makes
            ' the stored value a 32-bit integer, not a string.
            If value Then
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 5), StringTable.GetString("", 1), 1, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 7), StringTable.GetString("", 4), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class

''' <summary>
''' Same shape as UserTweakOne and also per-user, but its name comes from table index 7.
''' </summary>
Public Class UserTweakTwo
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 7)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Reads with string indices 0 and 2, together with the same 0 and True arguments that
            ' the other per-user getters pass.
            Return RegistryHelper2.CheckValue(Registry.CurrentUser, StringTable.GetString("", 0), StringTable.GetString("", 2), 0, True)
        End Get
        Set(ByVal value As Boolean)
            ' Enabling passes index 0 as the first string and disabling passes index 1; the
            ' numbers written are again 1 for True and 0 for False.
            If value Then
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 0), StringTable.GetString("", 1), 1, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 1), StringTable.GetString("", 6), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class

''' <summary>
''' Machine-wide setting. It works on Registry.LocalMachine, so a change affects every account on
''' the computer, and writing there normally requires administrator rights.
''' </summary>
Public Class MachineTweakOne
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 8)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Unlike the per-user getters, this call passes the integer 1 and the flag False to
            ' CheckValue.
            Return RegistryHelper2.CheckValue(Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 4), 1, False)
        End Get
        Set(ByVal value As Boolean)
            ' The numbers run the other way from the per-user classes: enabling writes the DWORD 0
            ' and disabling writes the DWORD 1.
            If value Then
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 7), 0, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 0), 1, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class

''' <summary>
''' Its Name and its getter use the same StringTable indices and CheckValue arguments as
''' UserTweakOne; only the indices in the setter differ.
''' </summary>
Public Class UserTweakThree
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 6)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper2.CheckValue(Registry.CurrentUser, StringTable.GetString("", 0), StringTable.GetString("", 3), 0, True)
        End Get
        Set(ByVal value As Boolean)
            ' Enabling writes 1 using indices 5 and 8; disabling writes 0 using indices 1 and 6.
            If value Then
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 5), StringTable.GetString("", 8), 1, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 1), StringTable.GetString("", 6), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class

''' <summary>
''' Per-user setting that shares name index 6 with UserTweakOne and UserTweakThree.
''' </summary>
Public Class UserTweakFour
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 6)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Passes table index 3 for both string arguments.
            Return RegistryHelper2.CheckValue(Registry.CurrentUser, StringTable.GetString("", 3), StringTable.GetString("", 3), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 2), StringTable.GetString("", 0), 1, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 1), StringTable.GetString("", 8), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class

''' <summary>
''' Per-user setting whose name comes from table index 1.
''' </summary>
Public Class UserTweakFive
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 1)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper2.CheckValue(Registry.CurrentUser, StringTable.GetString("", 1), StringTable.GetString("", 4), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ' Both branches pass index 5 as the first string. They differ only in the second
                ' string (1 or 2) and in writing 1 instead of 0.
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 5), StringTable.GetString("", 1), 1, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 5), StringTable.GetString("", 2), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class

''' <summary>
''' Per-user setting that also takes its name from table index 1, the same index UserTweakFive uses.
''' </summary>
Public Class UserTweakSix
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 1)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Index 7 is the first string here and in both setter branches; only the second string
            ' changes between the read and the two writes.
            Return RegistryHelper2.CheckValue(Registry.CurrentUser, StringTable.GetString("", 7), StringTable.GetString("", 3), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 7), StringTable.GetString("", 0), 1, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 7), StringTable.GetString("", 4), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class

''' <summary>
''' Second machine-wide setting, working on Registry.LocalMachine like MachineTweakOne.
''' </summary>
Public Class MachineTweakTwo
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 4)
        End Get
    End Property

    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Passes 0 and False to CheckValue, where MachineTweakOne passes 1 and False.
            Return RegistryHelper2.CheckValue(Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 7), 0, False)
        End Get
        Set(ByVal value As Boolean)
            ' As in MachineTweakOne, True stores the DWORD 0 and False stores the DWORD 1.
            If value Then
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 4), 0, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 0), 1, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
