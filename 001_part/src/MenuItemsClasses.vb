' Exposes a set of settings objects: each class gives a display name and description, looked up by
' index through StringTable.GetString, and also implements one of IBooleanTweaker (an on/off
' Value), IIntervalSelecter (an Interval with Minimum, Maximum and Increment) or IProgramsLauncher
' (a Launch action). The on/off and interval settings read and write Windows registry values under
' HKEY_LOCAL_MACHINE or HKEY_CURRENT_USER through RegistryHelper2. One toggle runs commands
' through RegistryHelper2.RunCommand instead, and the launcher starts a process. No class holds
' fields, so every get goes back to the registry, and no call order is required between reading
' and writing.
Imports Interfaces
Imports Microsoft.Win32

''' <summary>
''' On/off setting stored under HKEY_LOCAL_MACHINE. Writing there normally needs administrator
''' rights, so what a refused write looks like depends on how RegistryHelper2.SetValue reports it.
''' </summary>
Public Class MachineFlagTweak2
    Implements IBooleanTweaker, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 0)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.GetString("", 4)
        End Get
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' Passes the hive, two looked-up strings, 0 and True to RegistryHelper2.CheckValue and
            ' returns its Boolean result unchanged, so this class itself does no mapping of the
            ' stored number.
            Return RegistryHelper2.CheckValue(Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 2), 0, True)
        End Get
        Set(value As Boolean)
            ' True stores the DWord 1 and False stores the DWord 0.
            If value Then
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 3), 1, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 7), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class
''' <summary>
''' Per-user interval setting under HKEY_CURRENT_USER. The slider range below is 0 to 1000 in steps
''' of 100, which gives 11 positions.
''' </summary>
Public Class UserIntervalTweak
    Implements IIntervalSelecter, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 3)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            ' This is the one Description in the file that returns Nothing rather than a looked-up
            ' string, so callers that show descriptions must accept a null here.
            Return Nothing
        End Get
    End Property
    Public Property Interval As Integer Implements IIntervalSelecter.Interval
        Get
            ' Convert.ToInt32 turns whatever comes back, either a stored text or the numeric
            ' default 400, into an Integer. A stored text that is not a whole number would make it
            ' throw FormatException.
            Return Convert.ToInt32(RegistryHelper2.GetValue(Registry.CurrentUser, StringTable.GetString("", 1), StringTable.GetString("", 3), 400))
        End Get
        Set(value As Integer)
            ' The value is written with RegistryValueKind.String, not DWord, so it is kept as
            ' text. The getter's Convert.ToInt32 is what turns it back into a number.
            RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 5), StringTable.GetString("", 2), value, RegistryValueKind.String)
        End Set
    End Property
    ''' <summary>
    ''' Bounds and step are fixed numbers, not read from the registry, so nothing here stops a value
    ''' outside 0–1000 that is already stored from being returned by Interval.
    ''' </summary>
    Public ReadOnly Property Maximum As Integer Implements IIntervalSelecter.Maximum
        Get
            Return 1000
        End Get
    End Property
    Public ReadOnly Property Minimum As Integer Implements IIntervalSelecter.Minimum
        Get
            Return 0
        End Get
    End Property
    Public ReadOnly Property Increment As Integer Implements IIntervalSelecter.Increment
        Get
            Return 100
        End Get
    End Property

End Class
''' <summary>
''' Per-user timeout under HKEY_CURRENT_USER, offered from 2000 to 20000 in steps of 2000: ten
''' positions (2000, 4000 … 20000).
''' </summary>
Public Class UserTimeoutTweak
    Implements IIntervalSelecter, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 7)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.GetString("", 4)
        End Get
    End Property
    ''' <summary>
    ''' Named Timeout here, but it implements IIntervalSelecter.Interval, so code that uses the
    ''' interface sees it as Interval.
    ''' </summary>
    Public Property Timeout As Integer Implements IIntervalSelecter.Interval
        Get
            ' When nothing is stored, the default 5000 is returned. It lies between the 4000 and
            ' 6000 steps, so a stepping control may not land on it exactly.
            Return Convert.ToInt32(RegistryHelper2.GetValue(Registry.CurrentUser, StringTable.GetString("", 8), StringTable.GetString("", 2), 5000))
        End Get
        Set(value As Integer)
            ' Stored as RegistryValueKind.String, like the other interval setters, and parsed back
            ' by Convert.ToInt32 on read.
            RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 7), StringTable.GetString("", 7), value, RegistryValueKind.String)
        End Set
    End Property
    Public ReadOnly Property Maximum As Integer Implements IIntervalSelecter.Maximum
        Get
            Return 20000
        End Get
    End Property
    Public ReadOnly Property Minimum As Integer Implements IIntervalSelecter.Minimum
        Get
            Return 2000
        End Get
    End Property
    Public ReadOnly Property Increment As Integer Implements IIntervalSelecter.Increment
        Get
            Return 2000
        End Get
    End Property

End Class
''' <summary>
''' Toggle that acts by running a command rather than by writing a registry value, so it has no
''' stored state to read back.
''' </summary>
Public Class ServiceToggleTweak
    Implements IBooleanTweaker, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 3)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.GetString("", 6)
        End Get
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' Reading always gives False, whatever the last set did. A control bound to it will
            ' therefore show off after each refresh.
            Return False
        End Get
        Set(value As Boolean)
            ' True and False each pass a different looked-up string to RegistryHelper2.RunCommand.
            ' Any result or failure of the command stays inside that helper.
            If value Then
                RegistryHelper2.RunCommand(StringTable.GetString("", 3))
            Else
                RegistryHelper2.RunCommand(StringTable.GetString("", 2))
            End If
        End Set
    End Property

End Class
''' <summary>
''' On/off setting kept as a DWord under HKEY_LOCAL_MACHINE, where 4 means on and 2 means off.
''' </summary>
Public Class MachineModeTweak
    Implements IBooleanTweaker, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 2)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.GetString("", 7)
        End Get
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Dim data = Convert.ToInt32(RegistryHelper2.GetValue(Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 3), 0))
            ' Only 4 and 2 are matched. Any other number, including the default 0 when nothing is
            ' stored, reaches End Get and yields False, the Boolean default, so "unset" and "off"
            ' look the same.
            If data = 4 Then
                Return True
            ElseIf data = 2 Then
                Return False
            End If
        End Get
        Set(value As Boolean)
            If value Then
                ' Writes 4 for on and 2 for off, the two numbers the getter recognises.
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 5), 4, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 0), 2, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class
''' <summary>
''' Carries the VistaOnly attribute. Nothing in the class itself checks the Windows version, so any
''' such check is left to whatever reads the attribute.
''' </summary>
<VistaOnly>
Public Class VistaModeTweak
    Implements IBooleanTweaker, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 4)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.GetString("", 6)
        End Get
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Dim data = Convert.ToInt32(RegistryHelper2.GetValue(Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 4), 0))
            ' As in MachineModeTweak, 4 reads as on, while 2, 0 or any other number reads as off.
            If data = 4 Then
                Return True
            ElseIf data = 2 Then
                Return False
            End If
        End Get
        Set(value As Boolean)
            ' The setter writes the same 4/2 pair, as a DWord under HKEY_LOCAL_MACHINE.
            If value Then
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 6), 4, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 1), 2, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class
''' <summary>
''' On/off setting under HKEY_LOCAL_MACHINE that uses the same CheckValue-and-DWord 1/0 pattern as
''' MachineFlagTweak2, with different looked-up indexes.
''' </summary>
Public Class MachineSwitchTweak
    Implements IBooleanTweaker, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 3)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.GetString("", 4)
        End Get
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper2.CheckValue(Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 5), 0, True)
        End Get
        Set(value As Boolean)
            ' Writes DWord 1 for on and 0 for off.
            If value Then
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 7), 1, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 0), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class
''' <summary>
''' Machine-wide interval under HKEY_LOCAL_MACHINE with the same 2000–20000 range and 2000 step as
''' UserTimeoutTweak.
''' </summary>
Public Class MachineIntervalTweak
    Implements IIntervalSelecter, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 8)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.GetString("", 2)
        End Get
    End Property
    Public Property Interval As Integer Implements IIntervalSelecter.Interval
        Get
            ' The default 20000 equals Maximum, so when nothing is stored the control starts at
            ' its top position. As elsewhere, a non-numeric stored text makes Convert.ToInt32
            ' throw.
            Return Convert.ToInt32(RegistryHelper2.GetValue(Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 4), 20000))
        End Get
        Set(value As Integer)
            ' Written as RegistryValueKind.String under HKEY_LOCAL_MACHINE, so the write needs the
            ' same rights as the other machine-wide setters.
            RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 8), value, RegistryValueKind.String)
        End Set
    End Property
    Public ReadOnly Property Maximum As Integer Implements IIntervalSelecter.Maximum
        Get
            Return 20000
        End Get
    End Property
    Public ReadOnly Property Minimum As Integer Implements IIntervalSelecter.Minimum
        Get
            Return 2000
        End Get
    End Property
    Public ReadOnly Property Increment As Integer Implements IIntervalSelecter.Increment
        Get
            Return 2000
        End Get
    End Property

End Class
''' <summary>
''' Another VistaOnly on/off setting using the 4-on/2-off DWord convention under HKEY_LOCAL_MACHINE.
''' </summary>
<VistaOnly>
Public Class VistaLevelTweak
    Implements IBooleanTweaker, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 0)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.GetString("", 0)
        End Get
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Dim data = Convert.ToInt32(RegistryHelper2.GetValue(Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 2), 0))

            ' A stored 4 gives True. 2, a missing value (default 0) or any other number falls
            ' through to False.
            If data = 4 Then
                Return True
            ElseIf data = 2 Then
                Return False
            End If

        End Get
        Set(value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 3), 4, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 8), 2, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class
''' <summary>
''' Action item rather than a setting: it has no value to read or write, only Launch.
''' </summary>
Public Class ProgramLaunchTweak
    Implements IProgramsLauncher, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 8)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.GetString("", 1)
        End Get
    End Property
    Public Sub Launch() Implements IProgramsLauncher.Launch
        ' Starts whatever the looked-up string names through Process.Start. If that name cannot be
        ' started, Process.Start throws, and this method does not catch it.
        Process.Start(StringTable.GetString("", 2))
    End Sub

End Class
''' <summary>
''' On/off setting under HKEY_LOCAL_MACHINE using the 4-on/2-off DWord convention, with Name looked
''' up at index 1.
''' </summary>
Public Class LevelTweak
    Implements IBooleanTweaker, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 1)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.GetString("", 7)
        End Get
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Dim data = Convert.ToInt32(RegistryHelper2.GetValue(Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 7), 0))
            ' Values other than 4 and 2 leave the getter without a Return and so give False.
            If data = 4 Then
                Return True
            ElseIf data = 2 Then
                Return False
            End If
        End Get
        Set(value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 4), 4, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 6), 2, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class
''' <summary>
''' Same 4-on/2-off pattern as LevelTweak, with its own set of looked-up indexes for the name,
''' description, keys and value names.
''' </summary>
Public Class LevelTweakB
    Implements IBooleanTweaker, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 5)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.GetString("", 4)
        End Get
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Dim data = Convert.ToInt32(RegistryHelper2.GetValue(Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 7), 0))
            ' Unmatched numbers, including the default 0, come back as False.
            If data = 4 Then
                Return True
            ElseIf data = 2 Then
                Return False
            End If
        End Get
        Set(value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 5), 4, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 6), 2, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class
''' <summary>
''' Last of the 4-on/2-off settings. It shares its Name index, 1, with LevelTweak, so both show the
''' same display name.
''' </summary>
Public Class LevelTweakC
    Implements IBooleanTweaker, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 1)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.GetString("", 3)
        End Get
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Dim data = Convert.ToInt32(RegistryHelper2.GetValue(Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 2), 0))
            ' Only an exact 4 reads as on. Every other number, including the default 0, falls
            ' through to the Boolean default False.
            If data = 4 Then
                Return True
            ElseIf data = 2 Then
                Return False
            End If
        End Get
        Set(value As Boolean)
            ' Writes 4 or 2 as a DWord, matching the two numbers the getter checks.
            If value Then
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 7), 4, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 6), 2, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class
