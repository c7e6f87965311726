' Caches file icons in three module-wide immutable dictionaries: PNG bytes keyed by path, bitmaps
' keyed by path plus size, and Base64 MD5 hashes keyed by path. Each lookup checks its own
' dictionary first, and on a miss asks IconProvider.GetFileIcon, converts the icon, and swaps in a
' new dictionary holding the entry. GetIconHash builds on GetIconBytes, so hashing a path also
' fills the byte cache. Nothing in this module removes entries.
Imports System.Collections.Immutable
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Security.Cryptography

Public Module IconCache

    Private cache As ImmutableDictionary(Of String, Byte()) = ImmutableDictionary(Of String, Byte()).Empty
    Private hashCache As ImmutableDictionary(Of String, String) = ImmutableDictionary(Of String, String).Empty
    Private iconCacheBitmap As ImmutableDictionary(Of String, Bitmap) = ImmutableDictionary(Of String, Bitmap).Empty
    ''' <summary>
    ''' One shared hasher, used only by GetIconHash.
    ''' </summary>
    Private ReadOnly md5Hasher As MD5 = MD5.Create()

    ''' <devdoc>
    '''     Returns the icon of a file as PNG bytes.
    ''' </devdoc>
    Public Function GetIconBytes(path As String) As Byte()

        Try

            Dim bytes As Byte()

            If cache.TryGetValue(path, bytes) Then
                Return bytes
            End If

            Dim icon As Icon = IconProvider.GetFileIcon(path, IconSize.Small)
            bytes = ToPngBytes(icon)
            ' SetItem returns a new dictionary and the field is reassigned, so two calls for the
            ' same uncached path can both compute, and the later assignment wins.
            cache = cache.SetItem(path, bytes)

            Return bytes

        Catch
            ' A failure returns an empty array that is not cached, so the next call tries again.
            Return {}
        End Try
    End Function

#Region "getIcon"

    Public Function GetIconBitmap(filePath As String, Optional size As IconSize = IconSize.Small) As Bitmap

        Try

            Dim bmp As Bitmap

            ' The key joins the path with the enum's name, so "a.txt" with Small becomes
            ' "a.txtSmall".
            If iconCacheBitmap.TryGetValue(String.Concat(filePath, size), bmp) Then Return bmp

            Dim icon As Icon = IconProvider.GetFileIcon(filePath, size)

            bmp = icon.ToBitmap()
            iconCacheBitmap = iconCacheBitmap.SetItem(String.Concat(filePath, size), bmp)
            Return bmp

        Catch
            ' This blank fallback is not cached.
            Return New Bitmap(16, 16)
        End Try
    End Function

    Public Function GetIconHash(filePath As String) As String

        Dim hash As String

        If hashCache.TryGetValue(filePath, hash) Then Return hash

        Dim buffer As Byte() = GetIconBytes(filePath)
        ' An empty array from a failed GetIconBytes is still hashed, and that hash is cached.
        hash = Convert.ToBase64String(md5Hasher.ComputeHash(buffer))

        hashCache = hashCache.SetItem(filePath, hash)

        Return hash

    End Function

#End Region

    Private Function ToPngBytes(icon As Icon) As Byte()

        ' Both the temporary bitmap and the stream are disposed once the bytes are copied out.
        Using bmp = icon.ToBitmap()

            Using ms = New MemoryStream()

                bmp.Save(ms, ImageFormat.Png)
                Return ms.ToArray()

            End Using
        End Using
    End Function

End Module
