Public Module DictionaryExtensions
    <System.Runtime.CompilerServices.Extension> _
    Public Function GetValueOrDefault(Of TKey, TValue)(ByVal dic As IDictionary(Of TKey, TValue), ByVal key As TKey, Optional ByVal lookfor As TValue = Nothing) As TValue
        Dim value As TValue
        If Not dic.TryGetValue(key, value) Then
            Return lookfor
        End If
        Return value
    End Function

    <System.Runtime.CompilerServices.Extension> _
    Public Function GetValueOrDefault(Of TKey)(ByVal dic As IDictionary(Of TKey, String), ByVal key As TKey, Optional ByVal lookfor As String = "") As String
        Dim value As String
        If Not dic.TryGetValue(key, value) Then
            Return lookfor
        End If

        Return value
    End Function
End Module
