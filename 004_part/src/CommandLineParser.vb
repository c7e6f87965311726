' Splits a command line into the executable path, which is returned, and the remaining argument
' text, returned through the out parameter. A leading quote is matched to its closing quote;
' otherwise the split is at the first occurrence of a separator from the string table.
Imports System.Runtime.InteropServices

Public Module CommandLineParser
    Public Function SplitExecutablePath(ByVal commandLine As String, <Out()> ByRef arguments As String) As String
        arguments = Nothing
        Dim splitIndex As Integer
        ' An empty string makes this index throw IndexOutOfRangeException.
        If commandLine(0) = """"c Then
            Dim escaped As Boolean = False
            Dim closingIndex As Integer = -1
            For i As Integer = 1 To commandLine.Length - 1
                If escaped Then
                    escaped = False
                ElseIf commandLine(i) = "\"c Then
                    escaped = True
                ElseIf commandLine(i) = """"c Then
                    ' The split falls just after the closing quote, so for "ab" -v the path is
                    ' "ab" and the arguments are " -v"; a backslash makes the next character skip
                    ' this test.
                    closingIndex = i + 1
                    Exit For
                End If
            Next
            splitIndex = closingIndex
        Else
            splitIndex = commandLine.IndexOf(StringTable.GetString("", 7), StringComparison.Ordinal)
        End If
        ' No split point, including an unclosed quote, leaves arguments as Nothing and treats the
        ' whole line as the path.
        If splitIndex = -1 Then
            Return commandLine.Replace(StringTable.GetString("", 8), "")
        End If
        arguments = commandLine.Substring(splitIndex)
        Return commandLine.Substring(0, splitIndex).Replace(StringTable.GetString("", 3), "")
    End Function
End Module
