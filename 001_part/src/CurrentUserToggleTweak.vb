' Exposes a boolean tweak under HKEY_CURRENT_USER. Its state is read with CheckValue, and it is
' set by writing a DWORD 1 or 0, with each location named by StringTable index.
Imports Microsoft.Win32
Imports Interfaces

Public Class CurrentUserToggleTweak
    Implements ITweaker, IBooleanTweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 6)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' Returns CheckValue's result for entries 5 and 4, called with 0 and True.
            Return RegistryHelper2.CheckValue(Registry.CurrentUser, StringTable.GetString("", 5), StringTable.GetString("", 4), 0, True)
        End Get

        Set(value As Boolean)
            ' Enabling writes 1 under entries 1/2, and disabling writes 0 under entries 8/5, both
            ' typed as DWORD.
            If value Then
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 1), StringTable.GetString("", 2), 1, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 8), StringTable.GetString("", 5), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
