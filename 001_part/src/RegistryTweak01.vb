' Wraps one Boolean setting under HKEY_LOCAL_MACHINE as a tweak: Enabled, which callers of
' IBooleanTweaker see as Value, passes StringTable strings to RegistryHelper.GetBoolean when read
' and to RegistryHelper.SetBoolean when assigned.
Imports Microsoft.Win32
Imports Interfaces

Public Class RegistryTweak01
    Implements IBooleanTweaker, ITweaker
    Private _description As String
    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            ' Looked up from StringTable on every read; no copy is kept in a field.
            Return StringTable.GetString("", 6)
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
            ' RegistryView.Registry64 asks for the 64-bit view, so a 32-bit process is not
            ' redirected to the Wow6432Node copy.
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 3), RegistryView.Registry64)
        End Get
        Set(ByVal value As Boolean)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 0), value, RegistryView.Registry64)
        End Set
    End Property
End Class
