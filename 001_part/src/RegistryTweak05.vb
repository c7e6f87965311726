' Exposes one HKEY_LOCAL_MACHINE setting as an on/off tweak: reading Enabled (Value to
' IBooleanTweaker callers) calls RegistryHelper.GetFlag, and assigning it calls
' RegistryHelper.SetFlag, both with three strings from StringTable.
Imports Microsoft.Win32
Imports Interfaces

Public Class RegistryTweak05
    Implements IBooleanTweaker, ITweaker
    ''' <summary>
    ''' Backs Description; only this class can assign it because the setter is Private.
    ''' </summary>
    Private _description As String
    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 5)
        End Get
    End Property

    Public Property Description As String Implements ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetFlag(Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 3), StringTable.GetString("", 0), RegistryView.Registry64)
        End Get
        Set(ByVal value As Boolean)
            ' SetFlag runs on every assignment with no read beforehand, so setting the current
            ' value still calls it.
            RegistryHelper.SetFlag(Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 8), value, StringTable.GetString("", 4), RegistryView.Registry64)
        End Set
    End Property
End Class
