''' <summary>
''' Extension lookups that return a fallback instead of throwing when a key is absent, found through
''' TryGetValue.
''' </summary>
Public Module DictionaryExtensions
    <System.Runtime.CompilerServices.Extension> _
    Public Function GetValueOrDefault(Of TKey, TValue)(ByVal dictionary As IDictionary(Of TKey, TValue), ByVal key As TKey, Optional ByVal defaultValue As TValue = Nothing) As TValue
        Dim value As TValue
        If Not dictionary.TryGetValue(key, value) Then
            Return defaultValue
        End If
        Return value
    End Function

    ''' <summary>
    ''' For string values the fallback defaults to an empty string, where the generic version gives
    ''' Nothing.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension> _
    Public Function GetValueOrDefault(Of TKey)(ByVal dictionary As IDictionary(Of TKey, String), ByVal key As TKey, Optional ByVal defaultValue As String = "") As String
        Dim value As String
        If Not dictionary.TryGetValue(key, value) Then
            Return defaultValue
        End If

        Return value
    End Function
End Module
