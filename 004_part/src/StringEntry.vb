''' <summary>
''' Defines a registry value.
''' </summary>
<Diagnostics.DebuggerDisplay("{Name} = {Value}")>
Public Class StringEntry

#Region "Properties"

    Public Property Key As String

    Public Property Value As String

#End Region

End Class
