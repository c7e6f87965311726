' Six boolean tweaks, each exposing one on/off setting stored under HKEY_LOCAL_MACHINE through the
' IBooleanTweaker Value property. Reading the property asks RegistryHelper for the current state,
' and writing it asks RegistryHelper to store the new one. The classes keep no state of their own
' apart from a description string. Every key path, value name and display name is fetched from
' StringTable by index on each access, and nothing is cached here. Five classes store a plain
' boolean, while ByteFlagTweak stores a four-byte binary value instead.
Imports Microsoft.Win32
Imports Interfaces

Public Class LocalMachineFlagTweak : Implements IBooleanTweaker

    ''' <summary>
    ''' Backing field for Description, which only the class's own private setter can change; it
    ''' holds Nothing until assigned.
    ''' </summary>
    Private _description As String

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 1)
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

    ''' <summary>
    ''' Value maps straight onto a registry boolean: the getter returns RegistryHelper.GetBoolean
    ''' and the setter hands the same Boolean to SetBoolean, with no conversion in this class.
    ''' </summary>
    Public Property IsEnabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' Registry32 sends the read to the 32-bit registry view, so on 64-bit Windows any key
            ' subject to WOW64 redirection resolves to its 32-bit location whatever the process
            ' bitness; every call in these classes passes the same view.
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 4), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 6), value, RegistryView.Registry32)
        End Set
    End Property

End Class

Public Class LocalMachineValueTweak : Implements IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 2)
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
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 3), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 7), value, RegistryView.Registry32)
        End Set
    End Property

End Class

Public Class LocalMachineStateTweak : Implements IBooleanTweaker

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
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 6), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 7), value, RegistryView.Registry32)
        End Set
    End Property

End Class

Public Class LocalMachineToggleTweak : Implements IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 0)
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
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 7), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 4), value, RegistryView.Registry32)
        End Set
    End Property

End Class

Public Class ValueCheckTweak : Implements IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 8)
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
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 6), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 7), value, RegistryView.Registry32)
        End Set
    End Property

End Class

Public Class ByteFlagTweak : Implements IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 0)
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
            ' The value is read as a raw byte array and only its first byte decides the state. If
            ' the read yields Nothing or an empty array, indexing element 0 throws instead of
            ' returning False.
            Dim data() As Byte = RegistryHelper.GetValue(Of Byte())(Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 4), RegistryView.Registry32)
            ' Only 23 in the first byte means enabled. For example, {23,0,0,0} gives True, while
            ' {0,0,0,0} or {1,0,0,0} gives False.
            Return data(0) = 23
        End Get
        Set(value As Boolean)
            ' True is encoded as {23,0,0,0} and False as {0,0,0,0}, so the first byte carries the
            ' state the getter tests. The If yields an Integer, which is why CType to Byte is
            ' needed inside the array literal.
            Dim bytes() As Byte = {CType(If(value, 23, 0), Byte), 0, 0, 0}
            RegistryHelper.SetValue(Of Byte())(Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 8), bytes, RegistryView.Registry32)
        End Set
    End Property

End Class
