' Wraps one Boolean setting under HKEY_LOCAL_MACHINE as a tweak: Enabled, which IBooleanTweaker
' callers see as Value, goes to RegistryHelper.GetFlag when read and RegistryHelper.SetFlag when
' assigned, each with three StringTable strings.
Imports Microsoft.Win32
Imports Interfaces

Public Class RegistryTweak15
    Implements IBooleanTweaker, ITweaker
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
        Private Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' The Boolean from GetFlag is returned as is; Registry64 keeps a 32-bit process off
            ' Wow6432Node.
            Return RegistryHelper.GetFlag(Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 6), StringTable.GetString("", 6), RegistryView.Registry64)
        End Get
        Set(ByVal value As Boolean)
            ' Windows normally lets only administrators change keys under this hive.
            RegistryHelper.SetFlag(Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 7), value, StringTable.GetString("", 3), RegistryView.Registry64)
        End Set
    End Property
End Class
