Imports Microsoft.Win32
Imports Interfaces

Public Class RegistryTweak05
    Implements IBooleanTweaker, ITweaker
    Private _summary As String
    Public ReadOnly Property Title As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 5)
        End Get
    End Property

    Public Property Summary As String Implements ITweaker.Description
        Get
            Return _summary
        End Get
        Private Set(ByVal value As String)
            _summary = value
        End Set
    End Property

    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetFlag(Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 3), StringTable.GetString("", 0), RegistryView.Registry64)
        End Get
        Set(ByVal value As Boolean)
            RegistryHelper.SetFlag(Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 8), value, StringTable.GetString("", 4), RegistryView.Registry64)
        End Set
    End Property
End Class
