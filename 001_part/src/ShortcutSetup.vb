''' <summary>
''' Puts a shortcut to the program into a special folder (a CSIDL, the values of Environment.SpecialFolder),
''' written as an Internet shortcut file (no shell link objects here).
''' </summary>
Public NotInheritable Class ShortcutSetup
    Public Shared Sub CreateShortcuts(ByVal folder As Integer)
        Dim path = IO.Path.Combine(Environment.GetFolderPath(CType(folder, Environment.SpecialFolder)), Application.ProductName & ".url")
        IO.File.WriteAllText(path, "[InternetShortcut]" & vbCrLf & "URL=" & New Uri(Application.ExecutablePath).AbsoluteUri & vbCrLf)
    End Sub
End Class
