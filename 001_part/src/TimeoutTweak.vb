''' <summary>
''' Pairs an on/off switch with a fixed list of timeout choices in milliseconds, both backed by
''' SystemSettings. The constructor builds the list once. Each choice is a private TimeoutOption
''' that compares the stored timeout with its own milliseconds, so the choices act like radio
''' buttons: setting one to true writes its value, and afterwards only the entry with that value
''' reads as current. IsEnabled is stored apart from the chosen timeout.
''' </summary>
Public Class TimeoutTweak
    Implements Interfaces.ISelectBooleanComponent, Interfaces.ITweaker

    ''' <summary>
    ''' Filled in the constructor and returned as the same array on every read, so a caller that
    ''' changes an element changes it for all later callers.
    ''' </summary>
    Private _options As Interfaces.IBooleanTweaker()

    Public Sub New()
        ' In Visual Basic an upper bound of 18 gives 19 slots, indexes 0 through 18, and each is
        ' filled below.
        Dim options(18) As TimeoutOption
        options(0) = New TimeoutOption(0, "", "")
        ' Values rise from 0 and are in milliseconds: 60000 is 1 minute, 3600000 is 1 hour (60 ×
        ' 60000), and the last entry, 432000000, is 5 days (120 × 3600000).
        options(1) = New TimeoutOption(60000, "", "")
        options(2) = New TimeoutOption(300000, "", "")
        options(3) = New TimeoutOption(600000, "", "")
        options(4) = New TimeoutOption(900000, "", "")
        options(5) = New TimeoutOption(1800000, "", "")
        options(6) = New TimeoutOption(3600000, "", "")
        options(7) = New TimeoutOption(7200000, "", "")
        options(8) = New TimeoutOption(10800000, "", "")
        options(9) = New TimeoutOption(21600000, "", "")
        options(10) = New TimeoutOption(28800000, "", "")
        options(11) = New TimeoutOption(43200000, "", "")
        options(12) = New TimeoutOption(57600000, "", "")
        options(13) = New TimeoutOption(64800000, "", "")
        options(14) = New TimeoutOption(86400000, "", "")
        options(15) = New TimeoutOption(172800000, "", "")
        options(16) = New TimeoutOption(259200000, "", "")
        options(17) = New TimeoutOption(345600000, "", "")
        options(18) = New TimeoutOption(432000000, "", "")
        _options = options
    End Sub

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return "Select how long to wait before loading startup applications"
        End Get
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.ISelectBooleanComponent.Value
        Get
            Return SystemSettings.GetTimeoutEnabled()
        End Get
        Set(value As Boolean)
            SystemSettings.SetTimeoutEnabled(value)
        End Set
    End Property

    Public ReadOnly Property TimeoutOptions As Interfaces.IBooleanTweaker() Implements Interfaces.ISelectBooleanComponent.BoolVals
        Get
            Return _options
        End Get
    End Property

    Private Class TimeoutOption
        Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

        ''' <summary>
        ''' Name and description are stored as given and are not read from SystemSettings.
        ''' </summary>
        Private _name As String
        Private _desc As String
        Private _ms As Integer

        Public Sub New(ms As Integer, name As String, desc As String)
            _name = name
            _desc = desc
            _ms = ms
        End Sub

        Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
            Get
                Return _name
            End Get
        End Property

        Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
            Get
                Return _desc
            End Get
        End Property

        Public Property IsCurrent As Boolean Implements Interfaces.IBooleanTweaker.Value
            Get
                ' If the stored timeout matches none of the 19 values, every option reads false.
                Return SystemSettings.GetTimeout() = _ms
            End Get
            Set(value As Boolean)
                ' Setting false writes nothing, so clearing an option leaves the stored timeout as
                ' it was.
                If value Then
                    SystemSettings.SetTimeout(_ms)
                End If
            End Set
        End Property
    End Class
End Class
