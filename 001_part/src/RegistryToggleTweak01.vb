Imports Microsoft.Win32

Public Class RegistryToggleTweak01
    Implements Interfaces.IBooleanTweaker

    Private _status As String

    Public ReadOnly Property Title As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 6)
        End Get
    End Property

    Public Property Status As String Implements Interfaces.ITweaker.Description
        Get
            Return _status
        End Get
        Private Set(ByVal value As String)
            _status = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetFlag(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 8), StringTable.GetString("", 1), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            RegistryHelper.SetFlag(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 0), value, StringTable.GetString("", 2), RegistryView.Registry32)
        End Set
    End Property
End Class
