''' <summary>
''' Lookup of the program's hidden strings. The table is not in the tree: every lookup returns its first argument unchanged.
''' </summary>
Public Class StringTable
    Public Shared Function GetString(ByVal text As String, ByVal index As Integer) As String
        Return text
    End Function
End Class
