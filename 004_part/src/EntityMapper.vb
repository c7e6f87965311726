' Turns raw records into InstalledProgram objects: ToRecords runs ToRecord over each input and
' drops the ones that come back as Nothing. ToRecord copies a record's string and numeric entries
' into name-keyed dictionaries, rejects the record if it matches any of a chain of exclusion
' tests, and then fills the program from dictionary lookups. Three private helpers build the
' fields that need more than one lookup: the icon source path, the install date and the comments
' text. Every entry name and marker comes from a StringTable index, so all matching depends on
' that table.
Imports System.Runtime.CompilerServices

Public Module EntityMapper

#Region "Extension Methods"

    ''' <summary>
    ''' Returns Nothing when the record is filtered out, so callers must check for it; ToRecords
    ''' does.
    ''' </summary>
    <Extension()>
    Public Function ToRecord(key As RawRecord) As InstalledProgram
        With key
            ' ToDictionary throws ArgumentException if two entries share a name, here or for the
            ' numeric entries below, so such a record fails instead of keeping one value.
            Dim StringValues = .Entries.ToDictionary(Function(value) value.Key, Function(value) value.Value)
            Dim NumericValues = .NumericEntries.ToDictionary(Function(value) value.Name, Function(value) value.Value)
            ' Missing entries fall back to an empty string or 0, so none of the lookups below
            ' throws KeyNotFoundException.
            Dim DisplayName As String = DictionaryExtensions.GetValueOrDefault(StringValues, StringTable.GetString("", 6), "")

            ' The tests run left to right and OrElse stops at the first hit. A numeric flag equal
            ' to 1, a blank or a present entry, an entry equal to a marker, or a blank display
            ' name each rejects the record.
            If DictionaryExtensions.GetValueOrDefault(NumericValues, StringTable.GetString("", 3), 0L) = 1L OrElse
                String.IsNullOrWhiteSpace(DictionaryExtensions.GetValueOrDefault(StringValues, StringTable.GetString("", 5), "")) OrElse
                DictionaryExtensions.GetValueOrDefault(StringValues, StringTable.GetString("", 4), "") = StringTable.GetString("", 3) OrElse
                DictionaryExtensions.GetValueOrDefault(StringValues, StringTable.GetString("", 7), "") = StringTable.GetString("", 3) OrElse
                DictionaryExtensions.GetValueOrDefault(StringValues, StringTable.GetString("", 4), "") = StringTable.GetString("", 4) OrElse
                DictionaryExtensions.GetValueOrDefault(StringValues, StringTable.GetString("", 1), "") = StringTable.GetString("", 2) OrElse
                DictionaryExtensions.GetValueOrDefault(StringValues, StringTable.GetString("", 0), "") = StringTable.GetString("", 3) OrElse
                Not String.IsNullOrWhiteSpace(DictionaryExtensions.GetValueOrDefault(StringValues, StringTable.GetString("", 1), "")) OrElse
                String.IsNullOrWhiteSpace(DisplayName) Then Return Nothing

            ' Resolved from the raw record instead of the dictionaries because it also reads the
            ' record's DefaultIconKey entries.
            Dim InstallLocation As String = RetrieveInstallLocation(key)

            Dim Program As New InstalledProgram
            With Program
                ' Icon extraction is skipped for a blank location, which leaves Icon as Nothing.
                .Icon = If(Not String.IsNullOrWhiteSpace(InstallLocation), IconCache.GetIconBitmap(InstallLocation, IconSize.Large), Nothing)
                .DisplayName = DisplayName
                .Publisher = DictionaryExtensions.GetValueOrDefault(StringValues, StringTable.GetString("", 4), "")
                .SizeBytes = DictionaryExtensions.GetValueOrDefault(NumericValues, StringTable.GetString("", 7), 0L)
                .InstallLocation = DictionaryExtensions.GetValueOrDefault(StringValues, StringTable.GetString("", 5), "")
                .InstallDate = RetrieveInstallDate(StringValues)
                .Version = DictionaryExtensions.GetValueOrDefault(StringValues, StringTable.GetString("", 6), "")
                .UninstallString = DictionaryExtensions.GetValueOrDefault(StringValues, StringTable.GetString("", 4), "")
                ' Comments holds text derived from several entries; see RetrieveDisplayVersion for
                ' the cases.
                .Comments = RetrieveDisplayVersion(StringValues)
                .HelpLink = DictionaryExtensions.GetValueOrDefault(StringValues, StringTable.GetString("", 2), "")
                .IconPath = DictionaryExtensions.GetValueOrDefault(StringValues, StringTable.GetString("", 0), "")
            End With

            Return Program
        End With
    End Function

    <Extension()>
    Public Function ToRecords(keys As IEnumerable(Of RawRecord)) As IEnumerable(Of InstalledProgram)
        ' The query is deferred, so records are converted only when the result is enumerated, and
        ' ToRecord runs again on every new enumeration.
        Return From k In keys Select program = k.ToRecord Where program IsNot Nothing
    End Function

#End Region

    ''' <summary>
    ''' Returns the default DateTime (MinValue) when the entry is absent or can't be read. A value
    ''' that DateTime.TryParse rejects is read as digits 0-3 for the year, 4-5 for the month and 6-7
    ''' for the day.
    ''' </summary>
    Private Function RetrieveInstallDate(values As IDictionary(Of String, String)) As DateTime
        Dim installDateRegistryValue As String = Nothing
        Dim installDate As New DateTime

        If values.TryGetValue(StringTable.GetString("", 7), installDateRegistryValue) AndAlso
            Not DateTime.TryParse(installDateRegistryValue, installDate) Then
            Try
                Dim year, month, day As Integer

                If Integer.TryParse(installDateRegistryValue.Substring(0, 4), year) AndAlso
                    Integer.TryParse(installDateRegistryValue.Substring(4, 2), month) AndAlso
                    Integer.TryParse(installDateRegistryValue.Substring(6, 2), day) Then
                    installDate = New DateTime(year, month, day)
                End If
            Catch ex As ArgumentOutOfRangeException
                installDate = DateTime.MinValue
            End Try
        End If
        Return installDate
    End Function

    ''' <summary>
    ''' Takes the first case that matches. The version entry is cleaned by a case-insensitive regex
    ''' replace when another entry's lowercased text contains a marker. Otherwise the version entry
    ''' is returned as it is. With no version, one of two other entries gets a suffix appended,
    ''' chosen by further markers in that same lowercased text. Otherwise the result is an empty
    ''' string.
    ''' </summary>
    Private Function RetrieveDisplayVersion(values As IDictionary(Of String, String)) As String
        Dim HasVersion As Boolean = Not String.IsNullOrWhiteSpace(DictionaryExtensions.GetValueOrDefault(values, StringTable.GetString("", 8), ""))

        Return If(HasVersion AndAlso DictionaryExtensions.GetValueOrDefault(values, StringTable.GetString("", 0), "").ToLower.Contains(StringTable.GetString("", 6)),
            Text.RegularExpressions.Regex.Replace(DictionaryExtensions.GetValueOrDefault(values, StringTable.GetString("", 8), ""), StringTable.GetString("", 7), StringTable.GetString("", 1), Text.RegularExpressions.RegexOptions.IgnoreCase),
           If(HasVersion,
            DictionaryExtensions.GetValueOrDefault(values, StringTable.GetString("", 8), ""),
           If(DictionaryExtensions.GetValueOrDefault(values, StringTable.GetString("", 0), "").ToLower.Contains(StringTable.GetString("", 1)),
               DictionaryExtensions.GetValueOrDefault(values, StringTable.GetString("", 3), "") & StringTable.GetString("", 5),
           If(DictionaryExtensions.GetValueOrDefault(values, StringTable.GetString("", 0), "").ToLower.Contains(StringTable.GetString("", 7)),
             DictionaryExtensions.GetValueOrDefault(values, StringTable.GetString("", 7), "") & StringTable.GetString("", 3), ""))))
    End Function

    ''' <summary>
    ''' Returns the first entry's value unchanged when it names an existing file or contains a
    ''' marker. Otherwise an icon path from DefaultIconKey wins, and failing that the value is cut
    ''' after a marker. Returns an empty string when no entry matches.
    ''' </summary>
    Private Function RetrieveInstallLocation(key As RawRecord) As String
        Dim FoundValue As StringEntry = key.Entries.FirstOrDefault(Function(entry) entry.Key = StringTable.GetString("", 4))
        Dim InstallLocation As String = ""

        If FoundValue IsNot Nothing Then
            If System.IO.File.Exists(FoundValue.Value) OrElse FoundValue.Value.ToLower.Contains(StringTable.GetString("", 5)) Then
                Return FoundValue.Value
            End If
        End If

        FoundValue = key.Entries.FirstOrDefault(Function(entry) entry.Key = StringTable.GetString("", 4))

        If FoundValue IsNot Nothing Then

            InstallLocation = FoundValue.Value
            ' This search is ordinal and case-sensitive, unlike the lowercased check above.
            Dim IndexOfExe As Integer = InstallLocation.IndexOf(StringTable.GetString("", 5), StringComparison.Ordinal)

            If IndexOfExe < 0 Then IndexOfExe = InstallLocation.IndexOf(StringTable.GetString("", 8), StringComparison.Ordinal)

            Dim FoundStringEntry As StringEntry = key.DefaultIconKey.Entries.FirstOrDefault(Function(entry) entry.Key = StringTable.GetString("", 2))

            If FoundStringEntry IsNot Nothing Then
                InstallLocation = FoundStringEntry.Value
            ElseIf IndexOfExe >= 0 Then
                ' Keeps everything up to four characters past the start of the match. For example,
                ' a match at index 9 keeps the first 13 characters. Replace then removes every
                ' occurrence of another marker.
                InstallLocation = InstallLocation.Substring(0, IndexOfExe + 4).Replace(StringTable.GetString("", 3), "")
            End If
        End If

        Return InstallLocation
    End Function

End Module
