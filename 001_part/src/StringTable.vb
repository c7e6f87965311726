''' <summary>
''' Lookup of the program's hidden strings. The table is not in the tree: every lookup returns its first argument unchanged.
''' </summary>
Public Class StringTable
    Public Shared Function a(ByVal text As String, ByVal index As Integer) As String
        Return text
    End Function

    Public Shared Function GetString(ByVal text As String, ByVal index As Integer) As String
        Return text
    End Function

    Public Shared Function Lookup(ByVal text As String, ByVal index As Integer) As String
        Return text
    End Function
End Class

''' <summary>The same lookup under the name 004 uses.</summary>
Public Class ResourceStrings
    Inherits StringTable
End Class
