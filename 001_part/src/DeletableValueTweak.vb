' A boolean tweak whose enabled state is the absence of a registry value under HKEY_LOCAL_MACHINE:
' enabling deletes a value, and disabling writes a string value back.
Imports Microsoft.Win32
Imports Interfaces

Public Class DeletableValueTweak : Implements IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 7)
        End Get
    End Property

    Public Property Description As String Implements ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' Not inverts the existence check, so a missing value reads as True and a present one
            ' reads as False whatever its contents.
            Return Not RegistryHelper.ValueExists(Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 0), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            If value
                RegistryHelper.DeleteValue(Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 7), RegistryView.Registry32)
            Else
                RegistryHelper.SetValue(Of String)(Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 2), StringTable.GetString("", 8), RegistryView.Registry32)
            End If
        End Set
    End Property

End Class
