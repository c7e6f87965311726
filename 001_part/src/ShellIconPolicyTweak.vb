Imports Microsoft.Win32
Imports Interfaces

Public Class ShellIconPolicyTweak
    Implements ITweaker, IBooleanTweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.a("", 1)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper2.CheckValue(Registry.CurrentUser, StringTable.a("", 8), StringTable.a("", 5), 0, True)
        End Get

        Set(value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.a("", 1), StringTable.a("", 7), 1, RegistryValueKind.DWord)
                RegistryHelper2.DeleteValue(Registry.LocalMachine, StringTable.a("", 1), StringTable.a("", 1))
            Else
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.a("", 4), StringTable.a("", 2), 0, RegistryValueKind.DWord)
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 8), StringTable.a("", 0), StringTable.a("", 8), RegistryValueKind.ExpandString)
            End If
        End Set
    End Property
End Class
