''' <summary>
''' Shows an error report. No mail is sent from here.
''' </summary>
Public Class ErrorReportForm
    Inherits Form

    Public Sub New(ByVal appName As String, ByVal ex As Exception, ByVal message As String, ByVal recipients As Func(Of String()), ByVal getRecipients As Func(Of String, String, String()), ByVal extraText As Func(Of String), ByVal reportNumber As Integer, ByVal reportText As String, ByVal reportDetail As String, ByVal tag As Object)
        Dim report As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill}
        Dim closeButton As New Button With {.Text = "OK", .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
        report.Text = String.Join(Environment.NewLine, message, reportText, ex.ToString(), reportDetail, extraText())
        Text = appName
        Size = New Size(600, 400)
        Controls.Add(report)
        Controls.Add(closeButton)
        AcceptButton = closeButton
    End Sub
End Class

Public Module MailRecipients
    Public Function GetRecipients(ByVal primary As String, ByVal secondary As String) As String()
        Return {primary, secondary}.Where(Function(address) Not String.IsNullOrEmpty(address)).ToArray()
    End Function
End Module
