''' <summary>
''' The program's message boxes.
''' </summary>
Public Class MessageBoxes
    Public Shared Function ShowQuestion(ByVal text As String, ByVal buttons As MessageBoxButtons) As DialogResult
        Return MessageBox.Show(text, Application.ProductName, buttons, MessageBoxIcon.Question)
    End Function

    Public Shared Function QuestionYesNo(ByVal text As String) As DialogResult
        Return ShowQuestion(text, MessageBoxButtons.YesNo)
    End Function

    Public Shared Function b(ByVal text As String) As DialogResult
        Return QuestionYesNo(text)
    End Function

    Public Shared Sub c(ByVal text As String)
        MessageBox.Show(text, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Public Shared Sub d(ByVal text As String)
        MessageBox.Show(text, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
End Class

''' <summary>
''' The name 007 calls <see cref="MessageBoxes"/> by.
''' </summary>
Public Class MessageService
    Inherits MessageBoxes
End Class
