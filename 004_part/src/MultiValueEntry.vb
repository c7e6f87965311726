''' <summary>
''' Defines a registry value consisting of an array.
''' </summary>
<Diagnostics.DebuggerDisplay("{Name} = {Value}")>
Public Class MultiValueEntry

#Region "Properties"

    Public Property Name As String
    Public Property Values As String()

#End Region

End Class
