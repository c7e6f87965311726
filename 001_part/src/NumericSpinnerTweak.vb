''' <summary>
''' Up/down tweak whose selected integer is read from and written to the SystemSettings numeric
''' accessors, with no caching or range check here. It reports a minimum of 0, and its BooleanValue
''' is the constant 0, so the component's boolean part holds no state of its own.
''' </summary>
Public Class NumericSpinnerTweak
    Implements Interfaces.IUpDownBooleanComponent, Interfaces.ITweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property MinimumValue As Integer Implements Interfaces.IUpDownBooleanComponent.MinValue
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property MaxValue As Integer Implements Interfaces.IUpDownBooleanComponent.MaxValue
        Get
            Return 0
        End Get
    End Property

    Public Property Value As Integer Implements Interfaces.IUpDownBooleanComponent.SelectedValue
        Get
            Return SystemSettings.GetNumericValue()
        End Get
        Set(value As Integer)
            ' The value is forwarded unchanged; the reported bounds are not applied to it in this
            ' class.
            SystemSettings.SetNumericValue(value)
        End Set
    End Property

    Public ReadOnly Property BooleanValue As Integer Implements Interfaces.IUpDownBooleanComponent.BooleanValue
        Get
            Return 0
        End Get
    End Property
End Class
