' Opens a manifest resource stream and wraps any thrown exception with the resource name; a
' missing resource yields Nothing, not an exception.
Imports System.IO
Imports System.Reflection

Public Class ResourceStreamReader
    Public Shared Function OpenResourceStream(ByVal asm As Assembly, ByVal resourceName As String) As Stream
        Try
            Return asm.GetManifestResourceStream(resourceName)
        Catch ex As Exception
            Throw New Exception(String.Format(StringTable.GetString("", 2), resourceName), ex)
        End Try
    End Function
End Class
