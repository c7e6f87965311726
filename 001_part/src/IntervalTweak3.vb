''' <summary>
''' Reads and writes a millisecond interval kept as decimal text in the current-user hive, and
''' reports a fixed 2000 to 20000 range stepped by 2000 for a value picker. An absent or empty value
''' reads as 20000, the top of the range.
''' </summary>
Public Class IntervalTweak3
    Inherits RegistryTweakBase
    Implements Interfaces.IIntervalSelecter, Interfaces.ITweaker

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 4)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property
    Public Property IntervalMilliseconds() As Integer Implements Interfaces.IIntervalSelecter.Interval
        Get
            ' The hive is shared state, so it is reselected right before each helper call.
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser
            Dim Setting As String = RegistryStringHelper.Text(StringTable.GetString("", 8), StringTable.GetString("", 5))
            If Setting = "" Then
                Return 20000
            End If
            ' Text that is not an integer makes Convert.ToInt32 throw.
            Return Convert.ToInt32(Setting)
        End Get
        Set(ByVal Value As Integer)
            CurrentRegKey = Microsoft.Win32.Registry.CurrentUser
            RegistryStringHelper.Text(StringTable.GetString("", 8), StringTable.GetString("", 5), Value.ToString())
        End Set
    End Property
    Public ReadOnly Property MaximumInterval() As Integer Implements Interfaces.IIntervalSelecter.Maximum
        Get
            Return 20000
        End Get
    End Property
    Public ReadOnly Property MinimumInterval() As Integer Implements Interfaces.IIntervalSelecter.Minimum
        Get
            Return 2000
        End Get
    End Property
    ''' <summary>
    ''' The grid is 2000, 4000, …, 20000, ten values; the setter stores whatever it gets without
    ''' clamping.
    ''' </summary>
    Public ReadOnly Property StepInterval() As Integer Implements Interfaces.IIntervalSelecter.Increment
        Get
            Return 2000
        End Get
    End Property
End Class
