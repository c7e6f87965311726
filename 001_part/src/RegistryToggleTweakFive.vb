' Represents one Boolean registry tweak under HKEY_LOCAL_MACHINE: StringTable supplies the name
' and the strings passed to RegistryHelper, which performs the read and write in the 32-bit
' registry view.
Imports Microsoft.Win32

Public Class RegistryToggleTweakFive
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            ' Not cached; each read goes back to StringTable.
            Return StringTable.GetString("", 8)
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

    ''' <summary>
    ''' Implements IBooleanTweaker.Value under the name Enabled, so interface callers see it as
    ''' Value.
    ''' </summary>
    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 2), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 3), value, RegistryView.Registry32)
        End Set
    End Property
End Class
