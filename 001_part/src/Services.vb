Imports Microsoft.Win32

Public Class UserTweakOne
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Public ReadOnly Property Title() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.a("", 6)
        End Get
    End Property

    Public ReadOnly Property Notes() As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper2.CheckValue(Registry.CurrentUser, StringTable.a("", 0), StringTable.a("", 3), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.a("", 5), StringTable.a("", 1), 1, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.a("", 7), StringTable.a("", 4), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class

Public Class UserTweakTwo
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Public ReadOnly Property Title() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.a("", 7)
        End Get
    End Property

    Public ReadOnly Property Notes() As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper2.CheckValue(Registry.CurrentUser, StringTable.a("", 0), StringTable.a("", 2), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.a("", 0), StringTable.a("", 1), 1, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.a("", 1), StringTable.a("", 6), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class

Public Class MachineTweakOne
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Public ReadOnly Property Title() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.a("", 8)
        End Get
    End Property

    Public ReadOnly Property Notes() As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper2.CheckValue(Registry.LocalMachine, StringTable.a("", 8), StringTable.a("", 4), 1, False)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 0), StringTable.a("", 7), 0, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 3), StringTable.a("", 0), 1, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class

Public Class UserTweakThree
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Public ReadOnly Property Title() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.a("", 6)
        End Get
    End Property

    Public ReadOnly Property Notes() As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper2.CheckValue(Registry.CurrentUser, StringTable.a("", 0), StringTable.a("", 3), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.a("", 5), StringTable.a("", 8), 1, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.a("", 1), StringTable.a("", 6), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class

Public Class UserTweakFour
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Public ReadOnly Property Title() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.a("", 6)
        End Get
    End Property

    Public ReadOnly Property Notes() As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper2.CheckValue(Registry.CurrentUser, StringTable.a("", 3), StringTable.a("", 3), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.a("", 2), StringTable.a("", 0), 1, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.a("", 1), StringTable.a("", 8), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class

Public Class UserTweakFive
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Public ReadOnly Property Title() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.a("", 1)
        End Get
    End Property

    Public ReadOnly Property Notes() As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper2.CheckValue(Registry.CurrentUser, StringTable.a("", 1), StringTable.a("", 4), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.a("", 5), StringTable.a("", 1), 1, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.a("", 5), StringTable.a("", 2), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class

Public Class UserTweakSix
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Public ReadOnly Property Title() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.a("", 1)
        End Get
    End Property

    Public ReadOnly Property Notes() As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper2.CheckValue(Registry.CurrentUser, StringTable.a("", 7), StringTable.a("", 3), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.a("", 7), StringTable.a("", 0), 1, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.a("", 7), StringTable.a("", 4), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class

Public Class MachineTweakTwo
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Public ReadOnly Property Title() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.a("", 4)
        End Get
    End Property

    Public ReadOnly Property Notes() As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper2.CheckValue(Registry.LocalMachine, StringTable.a("", 5), StringTable.a("", 7), 0, False)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 7), StringTable.a("", 4), 0, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 6), StringTable.a("", 0), 1, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
