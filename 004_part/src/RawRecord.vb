''' <summary>
''' An uninstall registry key with its DefaultIcon subkey.
''' </summary>
Public Class RawRecord
    Inherits ElementNode

    Public Property DefaultIconKey As ElementNode = New ElementNode()
End Class
