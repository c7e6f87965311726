' Presents a single Boolean tweak whose value lives in HKEY_LOCAL_MACHINE. The property holds no
' cached state: each read goes to RegistryHelper.GetBoolean and each write to
' RegistryHelper.SetBoolean, both in the 32-bit registry view, with their strings taken from
' StringTable.
Imports Microsoft.Win32

Public Class RegistryToggleTweak10
    Implements Interfaces.IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 0)
        End Get
    End Property

    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 4), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            ' Writing under HKEY_LOCAL_MACHINE normally requires an elevated process.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 1), value, RegistryView.Registry32)
        End Set
    End Property
End Class
