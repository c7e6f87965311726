''' <summary>
''' An installed program, as the uninstall key of the registry describes it.
''' </summary>
Public Class InstalledProgram
    Public Property Icon As Bitmap
    Public Property DisplayName As String
    Public Property Publisher As String
    Public Property InstallLocation As String
    Public Property Version As String
    Public Property UninstallString As String
    Public Property Comments As String
    Public Property HelpLink As String
    Public Property IconPath As String
    Public Property SizeBytes As Long
    Public Property InstallDate As DateTime
End Class
