' Boolean tweak kept as a DWORD under HKEY_CURRENT_USER. The state is read through
' RegistryHelper2.CheckValue. Enabling writes 1 and disabling writes 0, so the value is never
' removed and each user account holds its own setting.
Imports Microsoft.Win32

Public Class UserRegistryFlag
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper2.CheckValue(Registry.CurrentUser, "", "", 0, True)
        End Get
        Set(value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.CurrentUser, "", "", 1, RegistryValueKind.DWord)
            Else
                ' The disabled state is an explicit 0 of kind DWord, written the same way as the
                ' enabled 1.
                RegistryHelper2.SetValue(Registry.CurrentUser, "", "", 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
