' Extension methods that walk, navigate and delete registry keys, resolving a key's hive and
' relative path from its full name through RegistryHelper.ParsePath.
Imports Microsoft.Win32

Public Module RegistryKeyExtensions
    <System.Runtime.CompilerServices.Extension> _
    Public Iterator Function EnumerateSubKeys(ByVal key As RegistryKey, Optional ByVal view As RegistryViewKind = RegistryViewKind.Default, Optional ByVal depth As Integer = 1, Optional ByVal filter As Func(Of String, Boolean) = Nothing) As IEnumerable(Of RegistryKey)
        If key Is Nothing Then
            Return
        End If

        For Each subKeyName In key.GetSubKeyNames()
            ' Each yielded child belongs to the caller, who must dispose it; it may be Nothing,
            ' and the recursive call then yields nothing.
            Dim child = RegistryHelper.OpenKeyRaw(key, subKeyName, False, view)

            ' Descendants are yielded before their parent, so depth 2 over a key whose child A
            ' holds A1 gives A1 then A; the filter tests each level's names but does not stop
            ' recursion into rejected children.
            If depth > 1 Then
                For Each nested In EnumerateSubKeys(child, view, depth - 1, filter)
                    Yield nested
                Next
            End If

            If filter IsNot Nothing AndAlso filter(subKeyName) Then
                Yield child
            ElseIf filter Is Nothing Then
                Yield child
            Else
                child?.Dispose()
            End If
        Next
    End Function

    <System.Runtime.CompilerServices.Extension> _
    Public Function GetParentKey(ByVal key As RegistryKey) As RegistryKey
        Dim i = key.Name.IndexOf("\")
        Dim j = key.Name.LastIndexOf("\")
        ' For HKEY_CURRENT_USER\Software\Foo this takes "Software\", the text after the first
        ' backslash up to and including the last one.
        Dim s = key.Name.Substring(i + 1, j - i)
        Dim result = RegistryHelper.ParsePath(key.Name).Item1.OpenSubKey(s)
        If result IsNot Nothing Then
            Return result
        End If
        Return Nothing
    End Function

    <System.Runtime.CompilerServices.Extension> _
    Public Sub DeleteKey(ByVal key As RegistryKey)
        Dim tuple = RegistryHelper.ParsePath(key.Name)
        ' DeleteSubKey throws on a key that still has subkeys, so those need DeleteSubKeyTree.
        If key.GetSubKeyNames().Any() Then
            tuple.Item1.DeleteSubKeyTree(tuple.Item2)
        Else
            tuple.Item1.DeleteSubKey(tuple.Item2)
        End If
    End Sub

    <System.Runtime.CompilerServices.Extension> _
    Public Function HasValueNamed(ByVal key As RegistryKey, ByVal value As String) As Boolean
        ' Matching is ordinal and case-sensitive.
        Return key.GetValueNames().Any(Function(name) String.Equals(name, value))
    End Function
End Module
