''' <summary>
''' Holds one release's descriptive fields as plain settable properties; only ReleaseDate is a
''' DateTime, while size, year and the rest are stored as strings.
''' </summary>
Public Class ReleaseRecord

#Region "Properties"

    Public Property Title As String
    Public Property Id As String
    Public Property Genre As String
    Public Property Size As String
    Public Property Author As String
    Public Property ReleaseDate As DateTime
    Public Property Language As String
    Public Property Quality As String
    Public Property Year As String
    Public Property Path As String
    Public Property Format As String

#End Region

End Class
