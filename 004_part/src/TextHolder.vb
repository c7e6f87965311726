''' <summary>
''' Value type holding one Text string; each copy changes independently.
''' </summary>
Friend Structure TextHolder
    Public Property Text As String
End Structure
