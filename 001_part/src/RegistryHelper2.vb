Imports Microsoft.Win32

''' <summary>
''' Reads and writes registry values in the default view, and runs commands.
''' </summary>
Public NotInheritable Class RegistryHelper2
    Private Sub New()
    End Sub

    ''' <summary>The value, or defaultValue when the key or value is missing.</summary>
    Public Shared Function GetValue(ByVal root As RegistryKey, ByVal path As String, ByVal name As String, ByVal defaultValue As Object) As Object
        Using key = root.OpenSubKey(path)
            Return If(key Is Nothing, defaultValue, key.GetValue(name, defaultValue))
        End Using
    End Function

    ''' <summary>Whether the DWORD (0 when missing) equals data, negated when notEqual is set.</summary>
    Public Shared Function CheckValue(ByVal root As RegistryKey, ByVal path As String, ByVal name As String, ByVal data As Integer, ByVal notEqual As Boolean) As Boolean
        Return (Convert.ToInt32(GetValue(root, path, name, Nothing)) = data) <> notEqual
    End Function

    Public Shared Sub SetValue(ByVal root As RegistryKey, ByVal path As String, ByVal name As String, ByVal value As Object, ByVal kind As RegistryValueKind)
        Using key = root.CreateSubKey(path)
            ' String kinds take the text of any value, as on Windows (Mono's SetValue refuses a number there).
            key.SetValue(name, If(kind = RegistryValueKind.String OrElse kind = RegistryValueKind.ExpandString, Convert.ToString(value), value), kind)
        End Using
    End Sub

    ''' <summary>Runs a command line through the command interpreter.</summary>
    Public Shared Sub RunCommand(ByVal command As String)
        Process.Start(New ProcessStartInfo("cmd.exe", "/c " & command) With {.UseShellExecute = False, .CreateNoWindow = True})
    End Sub

    ''' <summary>Deletes the value.</summary>
    Public Shared Sub DeleteValue(ByVal root As RegistryKey, ByVal path As String, ByVal name As String)
        Using key = root.OpenSubKey(path, True)
            If key IsNot Nothing Then key.DeleteValue(name, False)
        End Using
    End Sub

    Public Shared Sub DeleteKey(ByVal root As RegistryKey, ByVal path As String)
        root.DeleteSubKeyTree(path, False)
    End Sub
End Class
