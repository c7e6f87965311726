''' <summary>
''' Exposes an integer setting as an up/down selector that reports bounds of 0 to 256. Reads and
''' writes of the selected value go straight to the SystemSettings range accessors, so nothing is
''' cached here.
''' </summary>
Public Class ByteRangeSelector
    Implements Interfaces.IUpDownSelector

    Public ReadOnly Property Name As String Implements Interfaces.IUpDownSelector.Name
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IUpDownSelector.Description
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' These bounds are only reported. The setter below passes any integer to SystemSettings and
    ''' does not clamp it in this class.
    ''' </summary>
    Public ReadOnly Property MaximumValue As Integer Implements Interfaces.IUpDownSelector.MaxValue
        Get
            Return 256
        End Get
    End Property

    Public ReadOnly Property MinimumValue As Integer Implements Interfaces.IUpDownSelector.MinValue
        Get
            Return 0
        End Get
    End Property

    Public Property Value As Integer Implements Interfaces.IUpDownSelector.SelectedValue
        Get
            Return SystemSettings.GetRangeValue()
        End Get
        Set(value As Integer)
            SystemSettings.SetRangeValue(value)
        End Set
    End Property
End Class
