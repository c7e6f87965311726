''' <summary>
''' Event data carrying one value of any type, set at construction and read-only afterwards.
''' </summary>
Public Class ValueEventArgs(Of T)
    Inherits EventArgs
    Public Sub New(ByVal value As T)
        MyBase.New()
        Me.m_value = value
    End Sub

    Public ReadOnly Property Value As T
        Get
            Return m_value
        End Get
    End Property

    Private ReadOnly m_value As T
End Class
