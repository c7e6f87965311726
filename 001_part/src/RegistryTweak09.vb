' Wraps one Boolean setting under HKEY_LOCAL_MACHINE as a tweak: Enabled, seen as Value through
' IBooleanTweaker, is read with RegistryHelper.GetFlag and written with RegistryHelper.SetFlag,
' each given three StringTable strings.
Imports Microsoft.Win32
Imports Interfaces

Public Class RegistryTweak09
    Implements IBooleanTweaker, ITweaker
    Private _description As String
    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            ' Looked up from StringTable every time Name is read.
            Return StringTable.GetString("", 2)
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
            ' GetFlag's Boolean is returned unchanged; Registry64 keeps a 32-bit process off the
            ' Wow6432Node copy.
            Return RegistryHelper.GetFlag(Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 1), StringTable.GetString("", 1), RegistryView.Registry64)
        End Get
        Set(ByVal value As Boolean)
            RegistryHelper.SetFlag(Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 4), value, StringTable.GetString("", 1), RegistryView.Registry64)
        End Set
    End Property
End Class
