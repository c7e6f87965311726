''' <summary>
''' Reads and writes a millisecond delay kept as decimal text in the current-user hive, and reports
''' a fixed 1000 to 21000 range with a 2000 step for a value picker. A missing or empty value reads
''' as 5000.
''' </summary>
Public Class DelaySetting
    Inherits RegistryTweakBase
    Implements Interfaces.IIntervalSelecter, Interfaces.ITweaker

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 3)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property
    Public Property DelayMilliseconds() As Integer Implements Interfaces.IIntervalSelecter.Interval
        Get
            ' The hive is shared state (the Shared properties of WindowsTweaks assign it too), so
            ' it is reselected right before each helper call.
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser
            Dim Setting As String = RegistryStringHelper.Text(StringTable.GetString("", 8), StringTable.GetString("", 4))
            ' Nothing also equals "" in VB, so an absent value falls back to this default too.
            If Setting = "" Then
                Return 5000
            End If
            Return Convert.ToInt32(Setting)
        End Get
        Set(ByVal Value As Integer)
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser
            RegistryStringHelper.Text(StringTable.GetString("", 4), StringTable.GetString("", 4), Value.ToString())
        End Set
    End Property
    Public ReadOnly Property MaximumDelay() As Integer Implements Interfaces.IIntervalSelecter.Maximum
        Get
            Return 21000
        End Get
    End Property
    Public ReadOnly Property MinimumDelay() As Integer Implements Interfaces.IIntervalSelecter.Minimum
        Get
            Return 1000
        End Get
    End Property
    ''' <summary>
    ''' The grid is 1000, 3000, …, 21000, eleven values; the setter does not clamp to it.
    ''' </summary>
    Public ReadOnly Property StepDelay() As Integer Implements Interfaces.IIntervalSelecter.Increment
        Get
            Return 2000
        End Get
    End Property
End Class
