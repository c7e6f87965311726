Public Class ValueEventArgs(Of T0)
    Inherits EventArgs
    Public Sub New(ByVal value As T0)
        MyBase.New()
        Me.m_t0 = value
    End Sub

    Public ReadOnly Property Value As T0
        Get
            Return m_t0
        End Get
    End Property

    Private ReadOnly m_t0 As T0
End Class
