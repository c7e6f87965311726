' Loads icons and bitmaps from assembly manifest resources and caches each in a module dictionary
' keyed by resource name; it also converts HSV values to colors. Initialize must run first to set
' the main assembly, the name used to build icon resource names and the prefix for image resource
' names. Every loader wraps any failure, including a missing resource, in a new Exception whose
' inner exception is the cause. Cached objects are shared by all callers and are never removed.
Imports System.IO
Imports System.Reflection

Public Module ResourceImages
    Public Function GetIcon(ByVal resourceName As String) As Icon
        Try
            ' The full resource name doubles as the cache key, so a cache hit skips the assembly
            ' lookup.
            Dim icoRes As String = String.Format(My.Resources.ImagesDllReadIconRes, _mainAsmName, resourceName)
            Dim result As Icon = Nothing
            If s_iconstorage.TryGetValue(icoRes, result) Then
                Return result
            End If
            Dim iconStream As Stream = _mainAsm.GetManifestResourceStream(icoRes)
            If iconStream IsNot Nothing Then
                result = New Icon(iconStream)
                iconStream.Close()
                s_iconstorage(icoRes) = result

                Return result
            End If
            ' This not-found exception is caught just below and wrapped again.
            Throw New Exception(My.Resources.ImagesDllFindIconResource & resourceName & " )")
        Catch ex As Exception
            Throw New Exception(My.Resources.ImagesDllGetIconResError & resourceName & ")", ex)
        End Try
    End Function

    Public Function GetBitmap(ByVal resourceName As String) As Bitmap
        Try
            ' Without an image prefix, including before Initialize, bitmaps are not looked up at
            ' all.
            If _strImagesDllImagesRes Is Nothing Then
                Return Nothing
            End If
            Dim imgRes As String = String.Format(My.Resources.ImagesDllReadImageRes, _strImagesDllImagesRes, resourceName)
            Dim image As Bitmap = Nothing
            If s_imagestorage.TryGetValue(imgRes, image) Then
                Return image
            End If
            Dim imgStream As Stream = _mainAsm.GetManifestResourceStream(imgRes)
            If imgStream IsNot Nothing Then
                Using loaded As New Bitmap(imgStream)
                    ' A Bitmap built from a stream needs that stream for its whole lifetime;
                    ' copying it into a new Bitmap lets the stream be closed and the temporary
                    ' bitmap be disposed.
                    image = New Bitmap(loaded)
                End Using
                imgStream.Close()
                s_imagestorage(imgRes) = image

                Return image
            End If
            Throw New Exception(String.Format(My.Resources.ImagesDllFindImageResource, My.Resources.ImagesDllImageResFileName, resourceName, My.Resources.ImagesDllReadImageRes))

        Catch ex As Exception
            Throw New Exception(My.Resources.ImagesDllReadImageRes & resourceName & My.Resources.ImagesDllReadImagesError, ex)
        End Try
    End Function


    Public Function GetBitmapFromAssembly(ByVal asm As Assembly, ByVal resourceName As String) As Bitmap
        Dim image As Bitmap = Nothing
        Try
            ' The cache key here is the bare resource name, shared with GetBitmap's keys and
            ' ignoring the assembly, so a name already loaded from one assembly is returned for
            ' any other.
            If s_imagestorage.TryGetValue(resourceName, image) Then
                Return image
            End If
            Dim imgStream As Stream = asm.GetManifestResourceStream(resourceName)
            If imgStream IsNot Nothing Then
                Using loaded As New Bitmap(imgStream)
                    image = New Bitmap(loaded)
                End Using
                imgStream.Close()
                s_imagestorage(resourceName) = image

                Return image
            End If
            Throw New Exception(String.Format(My.Resources.ResourceNotFound, resourceName, _mainAsm))
        Catch ex As Exception
            Throw New Exception(String.Format(My.Resources.CantReadAvailableImageFile, resourceName, _mainAsm), ex)
        End Try
    End Function


    ''' <summary>
    ''' Returned images are these cached instances, so disposing one breaks later calls for the same
    ''' name.
    ''' </summary>
    Private ReadOnly s_imagestorage As Dictionary(Of String, Bitmap) = New Dictionary(Of String, Bitmap)()
    Private ReadOnly s_iconstorage As Dictionary(Of String, Icon) = New Dictionary(Of String, Icon)()

    Public Sub Initialize(ByVal mainAsm As Assembly, ByVal mainAsmName As String, ByVal imagesDllImagesRes As String)
        _mainAsm = mainAsm
        _mainAsmName = mainAsmName
        _strImagesDllImagesRes = imagesDllImagesRes
    End Sub

    Private _mainAsm As Assembly
    Private _mainAsmName As String
    Private _strImagesDllImagesRes As String

    ''' <summary>
    ''' Hue is in degrees from 0 to 360 and saturation from 0 to 1. Brightness is on the 0 to 255
    ''' channel scale, because Color.FromArgb rejects channels outside that range.
    ''' </summary>
    Public Function ColorFromHsv(ByVal hue As Double, ByVal saturation As Double, ByVal brightness As Double) As Color
        Const tollerance As Double = 0

        Dim red As Double = tollerance
        Dim green As Double = tollerance
        Dim blue As Double = tollerance

        If saturation = tollerance Then
            ' If saturation is tollerance, then all colors are the same.
            ' (This is some flavor of gray.)
            red = brightness
            green = brightness
            blue = brightness
        Else
            ' The color wheel consists of 6 sectors.
            ' Figure out which sector you're in.
            If hue = 360 Then
                hue = tollerance
            End If

            hue /= 60

            ' The integer part picks one of six 60-degree sectors and the fraction is the position
            ' inside it; a hue above 360 gives sector 6 or more, matches no Case and stays black.
            Dim sector As Integer = CInt(Fix(hue))
            Dim sectorPos As Double = hue - sector

            ' calculate some values we ll need
            Dim p As Double = brightness * (1.0 - saturation)
            Dim q As Double = brightness * (1.0 - (saturation * sectorPos))
            Dim t As Double = brightness * (1.0 - (saturation * (1 - sectorPos)))

            ' For hue 90, saturation 1 and brightness 255: sector 1, position 0.5, p is 0, q and t
            ' are 127.5, giving red 127.5, green 255 and blue 0.
            Select Case sector
                Case 0
                    red = brightness
                    green = t
                    blue = p
                Case 1
                    red = q
                    green = brightness
                    blue = p
                Case 2
                    red = p
                    green = brightness
                    blue = t
                Case 3
                    red = p
                    green = q
                    blue = brightness
                Case 4
                    red = t
                    green = p
                    blue = brightness
                Case 5
                    red = brightness
                    green = p
                    blue = q
            End Select

        End If

        ' Fix truncates, so the example above becomes (127, 255, 0).
        Return Color.FromArgb(CInt(Fix(red)), CInt(Fix(green)), CInt(Fix(blue)))
    End Function

End Module
