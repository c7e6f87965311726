''' <summary>
''' Defines a registry value of type <see cref="Long"/>.
''' </summary>
<Diagnostics.DebuggerDisplay("{Name} = {Value}")>
Public Class NumericEntry

#Region "Properties"

    Public Property Name As String
    Public Property Value As Long

#End Region

End Class
