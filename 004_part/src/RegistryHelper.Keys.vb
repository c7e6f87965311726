Imports Microsoft.Win32

Partial Public NotInheritable Class RegistryHelper
    ''' <summary>Deletes each key with its subkeys; True when all are gone.</summary>
    Public Shared Function DeleteKeyTrees(ByVal keys As List(Of RegistryKey)) As Boolean
        Dim allDeleted As Boolean = True
        For Each key As RegistryKey In keys
            Try
                Dim path = ParsePath(key.Name)
                path.Item1.DeleteSubKeyTree(path.Item2)
            Catch ex As Exception
                allDeleted = False
            End Try
        Next
        Return allDeleted
    End Function

    ''' <summary>The key of a full name ("HKEY_CURRENT_USER\..."), or Nothing.</summary>
    Public Shared Function OpenKeyByName(ByVal name As String) As RegistryKey
        Dim path = ParsePath(name)
        Return path.Item1.OpenSubKey(path.Item2)
    End Function
End Class
