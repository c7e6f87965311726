Imports Microsoft.Win32

''' <summary>
''' Base of the tweaks that set the registry root they work on (CurrentRegKey)
''' and read or write values under it through the nested helpers.
''' </summary>
Public MustInherit Class RegistryTweakBase
    Protected Shared CurrentRegKey As RegistryKey = Registry.CurrentUser
    Protected SubKey As RegistryKey
    Protected _32Bit As RegistryKey

    Private Shared Function Read(ByVal path As String, ByVal name As String) As Object
        Using key = CurrentRegKey.OpenSubKey(path)
            Return If(key Is Nothing, Nothing, key.GetValue(name))
        End Using
    End Function

    Private Shared Sub Write(ByVal path As String, ByVal name As String, ByVal value As Object)
        Using key = CurrentRegKey.CreateSubKey(path)
            key.SetValue(name, value)
        End Using
    End Sub

    ''' <summary>Boolean settings kept as DWORD 1/0.</summary>
    Protected Class RegistryBoolHelper
        ''' <summary>True when the DWORD is 0 (the setting names the opposite).</summary>
        Public Shared Function InvertedFlag(ByVal path As String, ByVal name As String) As Boolean
            Return Flag(False, path, name)
        End Function

        ''' <summary>With direct set, True when the DWORD is not 0; else True when it is 0.</summary>
        Public Shared Function Flag(ByVal direct As Boolean, ByVal path As String, ByVal name As String) As Boolean
            Return (RegistryDwordHelper.DwordValue(path, name) <> 0) = direct
        End Function

        Public Shared Sub InvertedFlag(ByVal path As String, ByVal name As String, ByVal value As Boolean)
            Flag(False, path, name, value)
        End Sub

        Public Shared Sub Flag(ByVal direct As Boolean, ByVal path As String, ByVal name As String, ByVal value As Boolean)
            RegistryDwordHelper.DwordValue(path, name, If(value = direct, 1, 0))
        End Sub

        Public Shared Function Flag(ByVal path As String, ByVal name As String) As Boolean
            Return Flag(True, path, name)
        End Function

        Public Shared Sub Flag(ByVal path As String, ByVal name As String, ByVal value As Boolean)
            Flag(True, path, name, value)
        End Sub
    End Class

    Protected Class RegistryDwordHelper
        Public Shared Function DwordValue(ByVal path As String, ByVal name As String) As Integer
            Return Convert.ToInt32(Read(path, name))
        End Function

        Public Shared Sub DwordValue(ByVal path As String, ByVal name As String, ByVal value As Integer)
            Write(path, name, value)
        End Sub
    End Class

    ''' <summary>A setting that is on while the value holds the given data.</summary>
    Protected Class RegistryKeyValueHelper
        Public Shared Function KeyValue(ByVal path As String, ByVal name As String, ByVal data As String) As Boolean
            Dim value As Object = Read(path, name)
            Return value IsNot Nothing AndAlso value.ToString() = data
        End Function

        ''' <summary>On writes the data, off deletes the value.</summary>
        Public Shared Sub KeyValue(ByVal path As String, ByVal name As String, ByVal data As String, ByVal value As Boolean)
            If value Then
                Write(path, name, data)
            Else
                Using key = CurrentRegKey.OpenSubKey(path, True)
                    If key IsNot Nothing Then key.DeleteValue(name, False)
                End Using
            End If
        End Sub
    End Class

    Protected Class RegistryStringHelper
        Public Shared Function Text(ByVal path As String, ByVal name As String) As String
            Dim value As Object = Read(path, name)
            Return If(value Is Nothing, Nothing, value.ToString())
        End Function

        Public Shared Sub Text(ByVal path As String, ByVal name As String, ByVal value As String)
            Write(path, name, value)
        End Sub
    End Class

    ''' <summary>A string value under the current root, named by "key path\value name".</summary>
    Protected Class RegistryValueBox
        Private ReadOnly _path As String
        Private ReadOnly _name As String

        Public Sub New(ByVal valuePath As String)
            Dim i As Integer = valuePath.LastIndexOf("\"c)
            _path = If(i < 0, "", valuePath.Substring(0, i))
            _name = valuePath.Substring(i + 1)
        End Sub

        Public Property Value As String
            Get
                Return RegistryStringHelper.Text(_path, _name)
            End Get
            Set(value As String)
                RegistryStringHelper.Text(_path, _name, value)
            End Set
        End Property
    End Class
End Class
