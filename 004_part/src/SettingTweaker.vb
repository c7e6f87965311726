Imports Microsoft.Win32
Imports Interfaces

Public Class SettingTweaker
    Implements Interfaces.IBooleanTweaker
    Implements Interfaces.ITweaker

    Public Sub New(ByVal tweakReg As String)
        _tweakReg = tweakReg
    End Sub

    Public Sub New(ByVal tweak As String, ByVal tweakReg As String, ByVal defval As Boolean)
        Me.New(tweakReg, defval)
        _tweak = tweak
    End Sub

    Public Sub New(ByVal tweak As String, ByVal defval As Boolean)
        Me.New(tweak)
        _defval = defval
    End Sub


    Public Sub New(ByVal tweak As String, ByVal tweakReg As String, ByVal resetValue As String, ByVal defval As Boolean)
        Me.New(tweak, tweakReg, defval)
        _resetValue = resetValue
    End Sub

    Public ReadOnly Property Note As String Implements ITweaker.Description
        Get
            Return _resetValue
        End Get
    End Property

    Public ReadOnly Property Title As String Implements ITweaker.Name
        Get
            Return _tweak
        End Get
    End Property

    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return SettingsStore.GetValue(Of Boolean)(_tweakReg, _defval)
        End Get
        Set(value As Boolean)
            SettingsStore.SetValue(Of Boolean)(_tweakReg, value)
        End Set
    End Property

    Public Shared Function ReadBool(ByVal reg As String, ByVal def As Boolean) As Boolean
        Return SettingsStore.GetValue(Of Boolean)(reg, def)
    End Function

    Public Shared Function ReadDefaultBool(ByVal reg As String) As Boolean
        Return ReadBool(reg, True)
    End Function

    Private ReadOnly _tweakReg As String
    Private ReadOnly _resetValue As String
    Private ReadOnly _defval As Boolean = True
    Private ReadOnly _tweak As String

End Class
