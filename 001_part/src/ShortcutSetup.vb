''' <summary>
''' Puts a shortcut to the program, written as an Internet shortcut file (no shell link objects here), into each of
''' the user's places whose flag is set: 1 desktop, 2 start-menu programs, 4 quick launch, 8 start-up. A place whose
''' folder this machine lacks is left out.
''' </summary>
Public NotInheritable Class ShortcutSetup
    Public Shared Sub CreateShortcuts(ByVal places As Integer)
        Dim folders = {Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), Environment.GetFolderPath(Environment.SpecialFolder.Programs),
            IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Microsoft\Internet Explorer\Quick Launch"), Environment.GetFolderPath(Environment.SpecialFolder.Startup)}
        For i = 0 To folders.Length - 1
            If (places >> i And 1) = 1 AndAlso IO.Directory.Exists(folders(i)) Then
                IO.File.WriteAllText(IO.Path.Combine(folders(i), Application.ProductName & ".url"), "[InternetShortcut]" & vbCrLf & "URL=" & New Uri(Application.ExecutablePath).AbsoluteUri & vbCrLf)
            End If
        Next
    End Sub
End Class
