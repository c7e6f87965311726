''' <summary>
''' The name 001 calls <see cref="ErrorLogger"/> by.
''' </summary>
Public Module ExceptionLogger
    Public Sub Log(ByVal ex As Exception)
        ErrorLogger.WriteToEventLog(ex)
    End Sub
End Module
