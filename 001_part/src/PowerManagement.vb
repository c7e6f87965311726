' Four boolean tweaks over HKEY_LOCAL_MACHINE in the 32-bit registry view, each read and written
' through RegistryHelper with names taken from StringTable. Two of them store a plain boolean.
' UnsignedValueTweak stores one of two DWORD constants. CompositeFlagTweak spreads a single on/off
' state across three boolean values, which must all be True for it to read as enabled.
Imports Microsoft.Win32
Imports Interfaces

Public Class LocalMachineSwitchTweak : Implements IBooleanTweaker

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

    Public Property IsEnabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 7), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 7), value, RegistryView.Registry32)
        End Set
    End Property

End Class

Public Class UnsignedValueTweak : Implements IBooleanTweaker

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
        Private Set(value As String)
            _description = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' GetValue(Of Integer) returns the DWORD as a signed number, so values above
            ' 2147483647 come back negative. The And with a Long mask widens the Integer to Long
            ' and keeps only the low 32 bits, which restores the unsigned value. For example,
            ' 4030726516 is read as -264240780, and masking turns it back into 4030726516, which
            ' matches. Any other value, including the disable constant, gives False.
            Return (RegistryHelper.GetValue(Of Integer)(Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 3), RegistryView.Registry32) And &HFFFFFFFFL) = 4030726516L
        End Get
        Set(value As Boolean)
            If value
                ' The value is written as UInteger because 4030726516 does not fit in a signed
                ' Integer.
                RegistryHelper.SetValue(Of UInteger)(Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 1), 4030726516UI, RegistryView.Registry32)
            Else
                ' Disabling stores 4031775092, which differs from the enabled constant by 1048576,
                ' a single bit. Because the getter tests for exact equality, this value reads as
                ' False.
                RegistryHelper.SetValue(Of UInteger)(Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 3), 4031775092UI, RegistryView.Registry32)
            End If
        End Set
    End Property

End Class

Public Class CompositeFlagTweak : Implements IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 4)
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
            ' All three values are read up front, so every get performs all three reads even when
            ' an earlier one is already False.
            Dim unpark As Boolean = RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 4), RegistryView.Registry32)
            Dim cpmem As Boolean = RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 2), RegistryView.Registry32)
            Dim cp1mem As Boolean = RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 7), RegistryView.Registry32)

            ' The nested checks amount to unpark AndAlso cpmem AndAlso cp1mem, so any False among
            ' them gives False. For example, True, True, False returns False.
            If unpark Then
                If cpmem Then
                    Return cp1mem
                End If
            End If
            Return False
        End Get
        Set(value As Boolean)
            ' The same Boolean goes to three separate writes in this order. If one write throws,
            ' the later ones are skipped and the earlier ones stay written, so the three values
            ' can end up out of step.
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 7), value, RegistryView.Registry32)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 5), value, RegistryView.Registry32)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 1), value, RegistryView.Registry32)
        End Set
    End Property

End Class

Public Class LocalMachineOptionTweak : Implements IBooleanTweaker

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
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 6), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 2), value, RegistryView.Registry32)
        End Set
    End Property

End Class
