''' <summary>
''' Event data carrying one integer index that handlers may also change.
''' </summary>
Public Class IndexEventArgs
    Inherits EventArgs
    Public Sub New(ByVal indexValue As Integer)
        Me.Index = indexValue
    End Sub

    Public Property Index As Integer
End Class
