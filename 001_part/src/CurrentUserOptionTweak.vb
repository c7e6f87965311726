' Exposes a boolean tweak that reads its state through RegistryHelper2.CheckValue and writes a
' DWORD of 1 or 0 under HKEY_CURRENT_USER. Every key path and value name is a StringTable lookup
' by index.
Imports Microsoft.Win32
Imports Interfaces

Public Class CurrentUserOptionTweak
    Implements ITweaker, IBooleanTweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 5)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' The result comes straight from CheckValue, called with entries 4 and 0, the number 0
            ' and True.
            Return RegistryHelper2.CheckValue(Registry.CurrentUser, StringTable.GetString("", 4), StringTable.GetString("", 0), 0, True)
        End Get

        Set(value As Boolean)
            ' Enabling writes DWORD 1 at entries 2/0, and disabling writes DWORD 0 at entries 3/1.
            If value Then
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 2), StringTable.GetString("", 0), 1, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 3), StringTable.GetString("", 1), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
