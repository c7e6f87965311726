Imports System.Text

''' <summary>
''' The shell calls the launchers make, done with managed calls (no shell32 here).
''' </summary>
Public NotInheritable Class NativeShell
    Private Sub New()
    End Sub

    ''' <summary>Appends the folder of the CSIDL (the values of Environment.SpecialFolder) to path; 0 on success.</summary>
    Public Shared Function SHGetFolderPath(ByVal hwndOwner As IntPtr, ByVal nFolder As Integer, ByVal hToken As IntPtr, ByVal dwFlags As UInteger, ByVal pszPath As StringBuilder) As Integer
        pszPath.Append(Environment.GetFolderPath(CType(nFolder, Environment.SpecialFolder)))
        Return 0
    End Function
End Class

''' <summary>
''' A shell execute request: opens File with Parameters in Directory through Process.Start.
''' </summary>
Public Class ShellExecuteInfo
    Public Enum ShowCommand
        Show = 5
    End Enum

    Public Property WindowHandle As IntPtr
    Public Property Verb As String
    Public Property File As String
    Public Property Parameters As String
    Public Property Directory As String
    Public Property Show As ShowCommand

    Public Sub Execute()
        Process.Start(New ProcessStartInfo(File, Parameters) With {.Verb = Verb, .WorkingDirectory = Directory, .UseShellExecute = True})
    End Sub
End Class
