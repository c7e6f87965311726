' Exposes a boolean tweak under HKEY_CURRENT_USER. CheckValue on one StringTable-named value
' supplies the state, and the setter writes DWORD 1 or 0 at other indexed key paths that share
' value name entry 6.
Imports Microsoft.Win32
Imports Interfaces

Public Class CurrentUserStartupTweak
    Implements ITweaker, IBooleanTweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 3)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' Entries 4 and 0, the number 0 and True go to CheckValue, whose result is returned.
            Return RegistryHelper2.CheckValue(Registry.CurrentUser, StringTable.GetString("", 4), StringTable.GetString("", 0), 0, True)
        End Get

        Set(value As Boolean)
            ' Both branches use value name entry 6, writing 1 under key entry 7 or 0 under key
            ' entry 8.
            If value Then
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 7), StringTable.GetString("", 6), 1, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 8), StringTable.GetString("", 6), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
