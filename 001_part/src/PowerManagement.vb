Imports Microsoft.Win32
Imports Interfaces

Public Class LocalMachineSwitchTweak : Implements IBooleanTweaker

    Private _identifier As String

    Public ReadOnly Property Title As String Implements ITweaker.Name
        Get
            Return StringTable.a("", 1)
        End Get
    End Property

    Public Property Identifier As String Implements ITweaker.Description
        Get
            Return _identifier
        End Get
        Private Set(value As String)
            _identifier = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.a("", 8), StringTable.a("", 7), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.a("", 0), StringTable.a("", 7), value, RegistryView.Registry32)
        End Set
    End Property

End Class

Public Class UnsignedValueTweak : Implements IBooleanTweaker

    Private _identifier As String

    Public ReadOnly Property Title As String Implements ITweaker.Name
        Get
            Return StringTable.a("", 5)
        End Get
    End Property

    Public Property Identifier As String Implements ITweaker.Description
        Get
            Return _identifier
        End Get
        Private Set(value As String)
            _identifier = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return (RegistryHelper.GetValue(Of Integer)(Registry.LocalMachine, StringTable.a("", 8), StringTable.a("", 3), RegistryView.Registry32) And &HFFFFFFFFL) = 4030726516L
        End Get
        Set(value As Boolean)
            If value
                RegistryHelper.SetValue(Of UInteger)(Registry.LocalMachine, StringTable.a("", 3), StringTable.a("", 1), 4030726516UI, RegistryView.Registry32)
            Else
                RegistryHelper.SetValue(Of UInteger)(Registry.LocalMachine, StringTable.a("", 1), StringTable.a("", 3), 4031775092UI, RegistryView.Registry32)
            End If
        End Set
    End Property

End Class

Public Class CompositeFlagTweak : Implements IBooleanTweaker

    Private _identifier As String

    Public ReadOnly Property Title As String Implements ITweaker.Name
        Get
            Return StringTable.a("", 4)
        End Get
    End Property

    Public Property Identifier As String Implements ITweaker.Description
        Get
            Return _identifier
        End Get
        Private Set(value As String)
            _identifier = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements IBooleanTweaker.Value
        Get
            Dim unpark As Boolean = RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.a("", 6), StringTable.a("", 4), RegistryView.Registry32)
            Dim cpmem As Boolean = RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.a("", 2), StringTable.a("", 2), RegistryView.Registry32)
            Dim cp1mem As Boolean = RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.a("", 4), StringTable.a("", 7), RegistryView.Registry32)

            If unpark Then
                If cpmem Then
                    Return cp1mem
                End If
            End If
            Return False
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.a("", 8), StringTable.a("", 7), value, RegistryView.Registry32)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.a("", 2), StringTable.a("", 5), value, RegistryView.Registry32)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.a("", 3), StringTable.a("", 1), value, RegistryView.Registry32)
        End Set
    End Property

End Class

Public Class LocalMachineOptionTweak : Implements IBooleanTweaker

    Private _identifier As String

    Public ReadOnly Property Title As String Implements ITweaker.Name
        Get
            Return StringTable.a("", 2)
        End Get
    End Property

    Public Property Identifier As String Implements ITweaker.Description
        Get
            Return _identifier
        End Get
        Private Set(value As String)
            _identifier = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.a("", 7), StringTable.a("", 6), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.a("", 5), StringTable.a("", 2), value, RegistryView.Registry32)
        End Set
    End Property

End Class
