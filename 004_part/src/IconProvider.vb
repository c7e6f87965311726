' Resolves an Icon for a file path or an icon-location string and caches it by path plus size.
' GetFileIcon tries several sources in turn: a location with a numeric index through
' ExtractIconEx, a location without an index through the shell, an existing .ico redrawn at 16x16,
' the file itself loaded as an icon, and finally the shell icon for the path. Any exception gives
' one shared blank icon. Every result, including that fallback, is stored, so each path and size
' pair is resolved at most once. DeletePath and DeletePaths remove files or folders and report
' whether every deletion succeeded.
Imports System.Collections.Immutable
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions

Public Module IconProvider

    ''' <summary>
    ''' Keyed by the path joined with the size name, for example "a.exeSmall", and replaced rather
    ''' than mutated.
    ''' </summary>
    Private fileIcons As ImmutableDictionary(Of String, Icon) = ImmutableDictionary(Of String, Icon).Empty

    ''' <devnote>
    ''' Group 1 holds the file, group 2 holds the icon index.
    ''' </devnote>
    Private ReadOnly patIconLocation As New Regex(StringTable.GetString("", 3), RegexOptions.IgnoreCase)

    ''' <summary>
    ''' A single blank 16x16 icon shared by every lookup that throws.
    ''' </summary>
    Private ReadOnly defaultIcon As Icon = Icon.FromHandle(New Bitmap(16, 16).GetHicon())

    ''' <summary>
    ''' Returns the icon for a file or an icon location, and caches it.
    ''' </summary>
    Public Function GetFileIcon(filePath As String, Optional size As IconSize = IconSize.Small) As Icon

        Dim result As Icon
        Dim found As Boolean
        ' The key is built from the path as passed in, before it is rewritten below, so later
        ' lookups of the same input hit the cache.
        Dim key As String = String.Concat(filePath, size)
        found = fileIcons.TryGetValue(key, result)

        If Not found Then

            Try

#Region "Args"

                ' This rewrite happens before matching, so the location pattern sees the rewritten
                ' path.
                filePath = filePath.Replace(StringTable.GetString("", 6), StringTable.GetString("", 4)).Replace(StringTable.GetString("", 6), StringTable.GetString("", 4))

#End Region

#Region "Comma"

                Dim iconIndex As Integer
                Dim locationMatch As Match = patIconLocation.Match(filePath)

                ' This branch runs only when both groups are non-empty and the index parses as an
                ' integer.
                If locationMatch.Success AndAlso
                    Not String.IsNullOrEmpty(locationMatch.Groups(1).Value) AndAlso
                    Not String.IsNullOrEmpty(locationMatch.Groups(2).Value) AndAlso
                    Integer.TryParse(locationMatch.Groups(2).Value, iconIndex) Then

                    filePath = locationMatch.Groups(1).Value

                    Dim hLargeIcon = New IntPtr() {IntPtr.Zero}
                    Dim hSmallIcon = New IntPtr() {IntPtr.Zero}
                    ' Requests one icon at the given index, filling one large and one small
                    ' handle.
                    NativeMethods.ExtractIconEx(filePath, iconIndex, hLargeIcon, hSmallIcon, 1UI)

                    ' A nonzero large handle counts as success; Small picks the small handle, and
                    ' any other size picks the large one.
                    If hLargeIcon(0).ToInt32() <> 0 Then
                        result = Icon.FromHandle(If(size <> IconSize.Small, hLargeIcon(0), hSmallIcon(0)))
                    End If

                End If

#End Region

                ' A location that names a file but has no index falls through to the shell lookup.
                If result Is Nothing AndAlso locationMatch.Success AndAlso
                    Not String.IsNullOrEmpty(locationMatch.Groups(1).Value) AndAlso
                    String.IsNullOrEmpty(locationMatch.Groups(2).Value) Then

                    filePath = locationMatch.Groups(1).Value
                    result = GetShellIcon(filePath, size)
                End If

#Region "extension"

                If result Is Nothing AndAlso
                    filePath.ToLowerInvariant().EndsWith(".ico") AndAlso
                    File.Exists(filePath) Then

                    Dim icoSmall = New Bitmap(filePath)
                    Dim ico16 = New Bitmap(16, 16)

                    Using g = Graphics.FromImage(ico16)

                        ' The image is drawn 16 wide and 11 tall starting at y=3, so rows 0 to 2
                        ' and 14 to 15 stay blank.
                        g.DrawImage(icoSmall, New Rectangle(0, 3, 16, 11))

                    End Using

                    result = Icon.FromHandle(ico16.GetHicon())

                End If

#End Region

                ' Any existing file not yet resolved is loaded as an icon file, and content that
                ' is not an icon throws into the fallback.
                If result Is Nothing AndAlso File.Exists(filePath) Then
                    result = New Icon(filePath)
                End If

                If result Is Nothing Then
                    ' This is the last resort, and it is also reached for paths that do not exist.
                    result = GetShellIcon(filePath, size)
                End If

            Catch
                ' Any exception in the steps above ends here, and the default is cached like a
                ' real result.
                result = defaultIcon
            End Try

            ' A failed lookup therefore keeps returning the default for this key while the
            ' module's state lives.
            fileIcons = fileIcons.SetItem(key, result)

        End If

        Return result

    End Function

    Private Function GetShellIcon(filePath As String, size As IconSize) As Icon

        Dim result As Icon

        Dim shellInfo = New ShellFileInfo(True)
        Dim cbFileInfo As Integer = Marshal.SizeOf(shellInfo)
        Dim uFlags = ShellIconFlags.Icon Or ShellIconFlags.UseFileAttributes
        ' The size's numeric value is added into the flag bits, so IconSize values act as shell
        ' size flags.
        uFlags += size

        NativeMethods.SHGetFileInfo(filePath, 256, shellInfo, cbFileInfo, uFlags)

        If shellInfo.HIcon.ToInt32() <> 0 Then
            result = Icon.FromHandle(shellInfo.HIcon)
        Else
            ' The blank fallback is 16 pixels for Small and 32 for any other size.
            Dim sz = If(size = IconSize.Small, 16, 32)
            result = Icon.FromHandle(New Bitmap(sz, sz).GetHicon())
        End If

        Return result

    End Function

    ''' <devdoc>
    '''     Deletes a file, or a folder with its contents.
    ''' </devdoc>
    Public Sub DeletePath(filePath As String)

        ' GetAttributes throws for a missing path; DeletePaths catches this.
        Dim isDirectory As Boolean = ((File.GetAttributes(filePath) And FileAttributes.Directory) = FileAttributes.Directory)

        If isDirectory Then
            ' The True argument deletes the folder's contents recursively.
            Directory.Delete(filePath, True)
            Return
        End If

        File.Delete(filePath)

    End Sub

    Public Function DeletePaths(paths As IEnumerable(Of String)) As Boolean

        Dim allDeleted As Boolean = True

        For Each path As String In paths

            Try
                IconProvider.DeletePath(path)

            Catch ex As Exception

                ' A failure does not stop the loop, so the remaining paths are still attempted.
                allDeleted = False

            End Try
        Next

        ' Returns True only if no path threw, which includes an empty sequence.
        Return allDeleted
    End Function

End Module
