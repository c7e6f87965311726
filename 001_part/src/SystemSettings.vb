Imports Microsoft.Win32

''' <summary>
''' System settings the tweaks read and set, kept in the registry (HKCU\Software\Tweaks\SystemSettings).
''' </summary>
Public NotInheritable Class SystemSettings
    Private Const KeyPath As String = "Software\Tweaks\SystemSettings"

    Private Shared Function Read(ByVal name As String) As Integer
        Using key = Registry.CurrentUser.OpenSubKey(KeyPath)
            Return If(key Is Nothing, 0, Convert.ToInt32(key.GetValue(name, 0)))
        End Using
    End Function

    Private Shared Sub Write(ByVal name As String, ByVal value As Integer)
        Using key = Registry.CurrentUser.CreateSubKey(KeyPath)
            key.SetValue(name, value)
        End Using
    End Sub

    Public Shared Function GetRangeValue() As Integer
        Return Read("RangeValue")
    End Function

    Public Shared Sub SetRangeValue(ByVal value As Integer)
        Write("RangeValue", value)
    End Sub

    Public Shared Function GetNumericValue() As Integer
        Return Read("NumericValue")
    End Function

    Public Shared Sub SetNumericValue(ByVal value As Integer)
        Write("NumericValue", value)
    End Sub

    Public Shared Function GetInternalFlag() As Boolean
        Return Read("InternalFlag") <> 0
    End Function

    Public Shared Sub SetInternalFlag(ByVal value As Boolean)
        Write("InternalFlag", If(value, 1, 0))
    End Sub

    Public Shared Function GetTimeoutEnabled() As Boolean
        Return Read("TimeoutEnabled") <> 0
    End Function

    Public Shared Sub SetTimeoutEnabled(ByVal value As Boolean)
        Write("TimeoutEnabled", If(value, 1, 0))
    End Sub

    Public Shared Function GetTimeout() As Integer
        Return Read("Timeout")
    End Function

    Public Shared Sub SetTimeout(ByVal value As Integer)
        Write("Timeout", value)
    End Sub

    Public Shared Function GetScaleValue() As Integer
        Return Read("ScaleValue")
    End Function

    Public Shared Sub SetScaleValue(ByVal value As Integer)
        Write("ScaleValue", value)
    End Sub
End Class
