''' <summary>
''' Boolean tweak whose state lives entirely in SystemSettings. The getter and setter forward to its
''' internal flag accessors, so every instance reports the same value and none is held here.
''' </summary>
Public Class InternalFlagTweak
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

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

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return SystemSettings.GetInternalFlag()
        End Get
        Set(value As Boolean)
            SystemSettings.SetInternalFlag(value)
        End Set
    End Property
End Class
