Imports Interfaces
Imports Microsoft.Win32

Public Class MachineFlagTweak2
    Implements IBooleanTweaker, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.a("", 0)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.a("", 4)
        End Get
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper2.CheckValue(Registry.LocalMachine, StringTable.a("", 7), StringTable.a("", 2), 0, True)
        End Get
        Set(value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 3), StringTable.a("", 3), 1, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 5), StringTable.a("", 7), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class
Public Class UserIntervalTweak
    Implements IIntervalSelecter, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.a("", 3)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property
    Public Property Interval As Integer Implements IIntervalSelecter.Interval
        Get
            Return Convert.ToInt32(RegistryHelper2.GetValue(Registry.CurrentUser, StringTable.a("", 1), StringTable.a("", 3), 400))
        End Get
        Set(value As Integer)
            RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.a("", 5), StringTable.a("", 2), value, RegistryValueKind.String)
        End Set
    End Property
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
    Public ReadOnly Property DefaultValue As Integer Implements IIntervalSelecter.Increment
        Get
            Return 100
        End Get
    End Property

End Class
Public Class UserTimeoutTweak
    Implements IIntervalSelecter, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.a("", 7)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.a("", 4)
        End Get
    End Property
    Public Property Timeout As Integer Implements IIntervalSelecter.Interval
        Get
            Return Convert.ToInt32(RegistryHelper2.GetValue(Registry.CurrentUser, StringTable.a("", 8), StringTable.a("", 2), 5000))
        End Get
        Set(value As Integer)
            RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.a("", 7), StringTable.a("", 7), value, RegistryValueKind.String)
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
    Public ReadOnly Property DefaultValue As Integer Implements IIntervalSelecter.Increment
        Get
            Return 2000
        End Get
    End Property

End Class
Public Class ServiceToggleTweak
    Implements IBooleanTweaker, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.a("", 3)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.a("", 6)
        End Get
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return False
        End Get
        Set(value As Boolean)
            If value Then
                RegistryHelper2.RunCommand(StringTable.a("", 3))
            Else
                RegistryHelper2.RunCommand(StringTable.a("", 2))
            End If
        End Set
    End Property

End Class
Public Class MachineModeTweak
    Implements IBooleanTweaker, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.a("", 2)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.a("", 7)
        End Get
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Dim X = Convert.ToInt32(RegistryHelper2.GetValue(Registry.LocalMachine, StringTable.a("", 2), StringTable.a("", 3), 0))
            If X = 4 Then
                Return True
            ElseIf X = 2 Then
                Return False
            End If
        End Get
        Set(value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 5), StringTable.a("", 5), 4, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 1), StringTable.a("", 0), 2, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class
<VistaOnly>
Public Class VistaModeTweak
    Implements IBooleanTweaker, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.a("", 4)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.a("", 6)
        End Get
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Dim X = Convert.ToInt32(RegistryHelper2.GetValue(Registry.LocalMachine, StringTable.a("", 4), StringTable.a("", 4), 0))
            If X = 4 Then
                Return True
            ElseIf X = 2 Then
                Return False
            End If
        End Get
        Set(value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 0), StringTable.a("", 6), 4, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 4), StringTable.a("", 1), 2, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class
Public Class MachineSwitchTweak
    Implements IBooleanTweaker, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.a("", 3)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.a("", 4)
        End Get
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper2.CheckValue(Registry.LocalMachine, StringTable.a("", 8), StringTable.a("", 5), 0, True)
        End Get
        Set(value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 5), StringTable.a("", 7), 1, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 0), StringTable.a("", 0), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class
Public Class MachineIntervalTweak
    Implements IIntervalSelecter, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.a("", 8)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.a("", 2)
        End Get
    End Property
    Public Property Interval As Integer Implements IIntervalSelecter.Interval
        Get
            Return Convert.ToInt32(RegistryHelper2.GetValue(Registry.LocalMachine, StringTable.a("", 3), StringTable.a("", 4), 20000))
        End Get
        Set(value As Integer)
            RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 2), StringTable.a("", 8), value, RegistryValueKind.String)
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
    Public ReadOnly Property DefaultValue As Integer Implements IIntervalSelecter.Increment
        Get
            Return 2000
        End Get
    End Property

End Class
<VistaOnly>
Public Class VistaLevelTweak
    Implements IBooleanTweaker, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.a("", 0)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.a("", 0)
        End Get
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Dim X = Convert.ToInt32(RegistryHelper2.GetValue(Registry.LocalMachine, StringTable.a("", 6), StringTable.a("", 2), 0))

            If X = 4 Then
                Return True
            ElseIf X = 2 Then
                Return False
            End If

        End Get
        Set(value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 4), StringTable.a("", 3), 4, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 0), StringTable.a("", 8), 2, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class
Public Class ProgramLaunchTweak
    Implements IProgramsLauncher, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.a("", 8)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.a("", 1)
        End Get
    End Property
    Public Sub Launch() Implements IProgramsLauncher.Launch
        Process.Start(StringTable.a("", 2))
    End Sub

End Class
Public Class LevelTweak
    Implements IBooleanTweaker, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.a("", 1)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.a("", 7)
        End Get
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Dim X = Convert.ToInt32(RegistryHelper2.GetValue(Registry.LocalMachine, StringTable.a("", 8), StringTable.a("", 7), 0))
            If X = 4 Then
                Return True
            ElseIf X = 2 Then
                Return False
            End If
        End Get
        Set(value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 3), StringTable.a("", 4), 4, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 2), StringTable.a("", 6), 2, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class
Public Class LevelTweakB
    Implements IBooleanTweaker, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.a("", 5)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.a("", 4)
        End Get
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Dim i = Convert.ToInt32(RegistryHelper2.GetValue(Registry.LocalMachine, StringTable.a("", 7), StringTable.a("", 7), 0))
            If i = 4 Then
                Return True
            ElseIf i = 2 Then
                Return False
            End If
        End Get
        Set(value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 6), StringTable.a("", 5), 4, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 4), StringTable.a("", 6), 2, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class
Public Class LevelTweakC
    Implements IBooleanTweaker, ITweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.a("", 1)
        End Get
    End Property
    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.a("", 3)
        End Get
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Dim X = Convert.ToInt32(RegistryHelper2.GetValue(Registry.LocalMachine, StringTable.a("", 3), StringTable.a("", 2), 0))
            If X = 4 Then
                Return True
            ElseIf X = 2 Then
                Return False
            End If
        End Get
        Set(value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 5), StringTable.a("", 7), 4, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.LocalMachine, StringTable.a("", 4), StringTable.a("", 6), 2, RegistryValueKind.DWord)
            End If
        End Set
    End Property

End Class
