' Exposes one boolean setting, identified by a SettingsStore key, as a tweak with a name and
' description. The value is read from and written to the store on every access, with no local
' copy, and the configured default is passed to every read.
Imports Microsoft.Win32
Imports Interfaces

Public Class SettingTweaker
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker

    Public Sub New(ByVal settingKey As String)
        _settingKey = settingKey
    End Sub

    ''' <summary>
    ''' Constructors chain down to the key-only one, each adding one field; name and description
    ''' stay Nothing when not given.
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal settingKey As String, ByVal defaultValue As Boolean)
        Me.New(settingKey, defaultValue)
        _name = name
    End Sub

    Public Sub New(ByVal settingKey As String, ByVal defaultValue As Boolean)
        Me.New(settingKey)
        _defaultValue = defaultValue
    End Sub


    Public Sub New(ByVal name As String, ByVal settingKey As String, ByVal description As String, ByVal defaultValue As Boolean)
        Me.New(name, settingKey, defaultValue)
        _description = description
    End Sub

    Public ReadOnly Property Note As String Implements ITweaker.Description
        Get
            Return _description
        End Get
    End Property

    Public ReadOnly Property Title As String Implements ITweaker.Name
        Get
            Return _name
        End Get
    End Property

    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return SettingsStore.GetValue(Of Boolean)(_settingKey, _defaultValue)
        End Get
        Set(value As Boolean)
            SettingsStore.SetValue(Of Boolean)(_settingKey, value)
        End Set
    End Property

    Public Shared Function ReadBool(ByVal key As String, ByVal defaultValue As Boolean) As Boolean
        Return SettingsStore.GetValue(Of Boolean)(key, defaultValue)
    End Function

    ''' <summary>
    ''' Reads with True as the default, the same as the instance default.
    ''' </summary>
    Public Shared Function ReadDefaultBool(ByVal key As String) As Boolean
        Return ReadBool(key, True)
    End Function

    Private ReadOnly _settingKey As String
    Private ReadOnly _description As String
    ''' <summary>
    ''' The initializer runs in the key-only constructor, so True holds unless a default is passed,
    ''' which then overwrites it.
    ''' </summary>
    Private ReadOnly _defaultValue As Boolean = True
    Private ReadOnly _name As String

End Class
