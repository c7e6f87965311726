Imports System.ComponentModel

''' <summary>
''' The program's settings, kept as strings under HKCU\Software\Tweaks, so that they survive a restart.
''' </summary>
Public NotInheritable Class SettingsStore
    Private Const StoreKey As String = "Software\Tweaks"

    Public Shared Event Changed As EventHandler(Of CatalogChangedArgs)

    Public Shared Function GetValue(Of T)(ByVal key As String, ByVal defaultValue As T) As T
        Using store As RegistryKey = Registry.CurrentUser.CreateSubKey(StoreKey)
            Dim text As String = TryCast(store.GetValue(key), String)
            If text Is Nothing Then Return defaultValue
            Try
                Return DirectCast(TypeDescriptor.GetConverter(GetType(T)).ConvertFromInvariantString(text), T)
            Catch ex As Exception
                ' Hidden keys are empty at run time, so one value may be read as another type: that reads as the default.
                Return defaultValue
            End Try
        End Using
    End Function

    Public Shared Sub SetValue(Of T)(ByVal key As String, ByVal value As T)
        Dim text As String = TypeDescriptor.GetConverter(GetType(T)).ConvertToInvariantString(value)
        Using store As RegistryKey = Registry.CurrentUser.CreateSubKey(StoreKey)
            If String.Equals(text, TryCast(store.GetValue(key), String)) Then Return
            store.SetValue(key, text, RegistryValueKind.String)
        End Using
        RaiseEvent Changed(Nothing, New CatalogChangedArgs(key))
    End Sub

    ''' <summary>Writes the stored settings to disk now.</summary>
    Public Shared Sub a()
        Using store As RegistryKey = Registry.CurrentUser.CreateSubKey(StoreKey)
            store.Flush()
        End Using
    End Sub

    Public Shared Sub AddChangedHandler(ByVal handler As EventHandler(Of CatalogChangedArgs))
        AddHandler Changed, handler
    End Sub

    Public Shared Function a(Of T)(ByVal key As String, ByVal defaultValue As T) As T
        Return GetValue(key, defaultValue)
    End Function

    Public Shared Function d(Of T)(ByVal key As String, ByVal defaultValue As T) As T
        Return GetValue(key, defaultValue)
    End Function

    Public Shared Sub b(Of T)(ByVal key As String, ByVal value As T)
        SetValue(key, value)
    End Sub

    Public Shared Sub c(Of T)(ByVal key As String, ByVal value As T)
        SetValue(key, value)
    End Sub
End Class

''' <summary>
''' Names the setting that changed in <see cref="SettingsStore"/>.
''' </summary>
Public Class CatalogChangedArgs
    Inherits EventArgs

    Public Sub New(ByVal key As String)
        _key = key
    End Sub

    Public Function GetKey() As String
        Return _key
    End Function

    Private ReadOnly _key As String
End Class
