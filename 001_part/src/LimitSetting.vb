''' <summary>
''' Reads and writes a millisecond limit kept as decimal text in the local-machine hive, and reports
''' a fixed 2000 to 20000 range stepped by 2000 for a value picker.
''' </summary>
Public Class LimitSetting
    Inherits RegistryTweakBase
    Implements Interfaces.IIntervalSelecter, Interfaces.ITweaker

    Public ReadOnly Property Name() As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 8)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property
    Public Property LimitMilliseconds() As Integer Implements Interfaces.IIntervalSelecter.Interval
        Get
            ' The hive is shared state, so it is reselected right before each helper call.
            CurrentRegKey = Microsoft.Win32.Registry.LocalMachine
            ' Unlike the other interval settings there is no default here: the stored text must
            ' parse as an integer, or Convert.ToInt32 throws.
            Return Convert.ToInt32(RegistryStringHelper.Text(StringTable.GetString("", 7), StringTable.GetString("", 5)))
        End Get
        Set(ByVal Value As Integer)
            CurrentRegKey = Microsoft.Win32.Registry.LocalMachine
            RegistryStringHelper.Text(StringTable.GetString("", 1), StringTable.GetString("", 7), Value.ToString())
        End Set
    End Property
    Public ReadOnly Property MaximumLimit() As Integer Implements Interfaces.IIntervalSelecter.Maximum
        Get
            Return 20000
        End Get
    End Property
    Public ReadOnly Property MinimumLimit() As Integer Implements Interfaces.IIntervalSelecter.Minimum
        Get
            Return 2000
        End Get
    End Property
    Public ReadOnly Property StepLimit() As Integer Implements Interfaces.IIntervalSelecter.Increment
        Get
            ' Ten selectable values, 2000 through 20000; the setter does not clamp to them.
            Return 2000
        End Get
    End Property
End Class
