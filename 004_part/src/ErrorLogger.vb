' Central error handling: Configure stores the application name, log file path, mail recipients
' and report settings in module fields that the other methods read, so it must run before them.
' Exceptions can go to the Windows event log and a text log, or be shown to the user with an offer
' to open an error report form. Every public path swallows its own failures, so logging never
' throws back to the caller.
Imports System.IO
Imports System.Security

Public Module ErrorLogger
    Private s_appName As String
    Private s_logFilePath As String
    Private s_recipientsPrimary As String
    Private s_reportNumber As Integer
    Private s_recipientsSecondary As String
    Private s_reportText As String
    Private s_reportDetail As String

    Public Sub Configure(ByVal appName As String, ByVal logFilePath As String, ByVal recipientsPrimary As String, ByVal reportNumber As Integer, ByVal recipientsSecondary As String, ByVal reportText As String, ByVal reportDetail As String)
        s_appName = appName
        s_recipientsPrimary = recipientsPrimary
        s_reportNumber = reportNumber
        s_recipientsSecondary = recipientsSecondary
        s_reportText = reportText
        s_logFilePath = logFilePath
        s_reportDetail = reportDetail
    End Sub

    Public Sub WriteToEventLog(ByVal ex As Exception)
        Try
            If TypeOf ex Is SecurityException OrElse TypeOf ex Is IOException Then
                Return
            End If
            ' The event source is the configured application name; if writing the entry throws,
            ' the file log is skipped as well.
            EventLog.WriteEntry(s_appName, ex.ToString(), EventLogEntryType.Error)
            LogMessage(ex.ToString())
        Catch
        End Try
    End Sub

    Public Sub LogMessage(ByVal text As String)
        WriteToLogFile(text, True)
    End Sub

    Public Sub WriteToLogFile(ByVal text As String, ByVal append As Boolean)
        ' The shared lock keeps concurrent writers within the process from interleaving lines in
        ' the file.
        SyncLock s_lock
            Try
                Using writer As New StreamWriter(s_logFilePath, True)
                    ' Each call reopens the file and writes the current time, the text and a
                    ' newline through a string-table format.
                    writer.WriteLine(StringTable.GetString("", 7), DateTime.Now, text, Environment.NewLine)
                End Using
            Catch
            End Try
        End SyncLock
    End Sub

    Public Sub ReportException(ByVal ex As Exception)
        ShowErrorReport(Nothing, ex)
    End Sub

    Public Sub ShowErrorReport(ByVal message As String, ByVal ex As Exception)
        Try
            If TypeOf ex Is NullReferenceException AndAlso ex.ToString().Contains(StringTable.GetString("", 0)) Then
                Return
            End If
            If TypeOf ex Is ApplicationException Then
                ' Application exceptions are treated as user-facing messages: only their Message
                ' is shown, and nothing is logged.
                MessageBox.Show(ex.Message, StringTable.GetString("", 1), MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Return
            End If
            ' The form receives delegates for recipients and text so it can fetch them when
            ' needed; it is built before the user answers, even if it is never shown.
            Dim reportForm As New ErrorReportForm(s_appName, ex, message, AddressOf GetConfiguredRecipients, AddressOf MailRecipients.GetRecipients, AddressOf GetEmptyText, s_reportNumber, s_reportText, s_reportDetail, Nothing)
            LogMessage(ex.ToString())
            ' A supplied message takes precedence over the exception's own message in the prompt.
            Dim text As String = String.Format(StringTable.GetString("", 6), If(message, ex.Message), Environment.NewLine)
            If MessageBox.Show(text, s_appName, MessageBoxButtons.YesNo, MessageBoxIcon.Hand) = DialogResult.Yes Then
                reportForm.ShowDialog()
            End If
        Catch
        End Try
    End Sub

    Public Sub IgnoreException(ByVal ex As Exception)
    End Sub

    Public Sub IgnoreExceptionQuietly(ByVal ex As Exception, ByVal quiet As Boolean)
    End Sub

    Public Sub a(ByVal ex As Exception)
        WriteToEventLog(ex)
    End Sub

    Public Sub b(ByVal ex As Exception)
        ReportException(ex)
    End Sub

    Public Sub c(ByVal ex As Exception)
        IgnoreException(ex)
    End Sub

    Private Function GetConfiguredRecipients() As String()
        Return MailRecipients.GetRecipients(s_recipientsPrimary, s_recipientsSecondary)
    End Function

    Private Function GetEmptyText() As String
        Return ""
    End Function

    Private ReadOnly s_lock As New Object()
End Module
