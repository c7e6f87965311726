Imports Microsoft.Win32

''' <summary>
''' Reads and writes registry values in a given view.
''' </summary>
Partial Public NotInheritable Class RegistryHelper
    Private Sub New()
    End Sub

    ''' <summary>The root key named by a registry path ("HKEY_LOCAL_MACHINE\...") and the path under it.</summary>
    Public Shared Function ParsePath(ByVal path As String) As Tuple(Of RegistryKey, String)
        Dim i As Integer = (path & "\").IndexOf("\"c)
        Return Tuple.Create(BaseKey(path.Substring(0, i), RegistryView.Default), path.Substring(Math.Min(i + 1, path.Length)))
    End Function

    Public Shared Function OpenKeyRaw(ByVal parent As RegistryKey, ByVal name As String, ByVal writable As Boolean, ByVal view As RegistryViewKind) As RegistryKey
        Dim p = ParsePath(parent.Name)
        Return BaseKey(p.Item1.Name, CType(view, RegistryView)).OpenSubKey(If(p.Item2 = "", name, p.Item2 & "\" & name), writable)
    End Function

    Private Shared Function BaseKey(ByVal rootName As String, ByVal view As RegistryView) As RegistryKey
        Dim hive = CType([Enum].Parse(GetType(RegistryHive), rootName.Substring(5).Replace("_", ""), True), RegistryHive)
        Return RegistryKey.OpenBaseKey(hive, view)
    End Function

    Private Shared Function Open(ByVal root As RegistryKey, ByVal path As String, ByVal view As RegistryView, Optional ByVal writable As Boolean = False) As RegistryKey
        Dim base = BaseKey(root.Name, view)
        Return If(writable, base.CreateSubKey(path), base.OpenSubKey(path))
    End Function

    Private Shared Function Read(ByVal root As RegistryKey, ByVal path As String, ByVal name As String, ByVal view As RegistryView) As Object
        Using key = Open(root, path, view)
            Return If(key Is Nothing, Nothing, key.GetValue(name))
        End Using
    End Function

    Private Shared Sub Write(ByVal root As RegistryKey, ByVal path As String, ByVal name As String, ByVal value As Object, ByVal view As RegistryView)
        Using key = Open(root, path, view, True)
            key.SetValue(name, value)
        End Using
    End Sub

    ''' <summary>A DWORD flag: True when not 0.</summary>
    Public Shared Function GetBoolean(ByVal root As RegistryKey, ByVal path As String, ByVal name As String, ByVal view As RegistryView) As Boolean
        Return Convert.ToInt32(Read(root, path, name, view)) <> 0
    End Function

    Public Shared Sub SetBoolean(ByVal root As RegistryKey, ByVal path As String, ByVal name As String, ByVal value As Boolean, ByVal view As RegistryView)
        Write(root, path, name, If(value, 1, 0), view)
    End Sub

    ''' <summary>True when the value holds the given data.</summary>
    Public Shared Function GetFlag(ByVal root As RegistryKey, ByVal path As String, ByVal name As String, ByVal data As String, ByVal view As RegistryView) As Boolean
        Return Convert.ToString(Read(root, path, name, view)) = data
    End Function

    ''' <summary>On writes the data, off deletes the value.</summary>
    Public Shared Sub SetFlag(ByVal root As RegistryKey, ByVal path As String, ByVal name As String, ByVal value As Boolean, ByVal data As String, ByVal view As RegistryView)
        If value Then Write(root, path, name, data, view) Else DeleteValue(root, path, name, view)
    End Sub

    Public Shared Sub SetFlag(ByVal root As RegistryKey, ByVal path As String, ByVal name As String, ByVal value As Boolean, ByVal onData As String, ByVal offData As String, ByVal view As RegistryView)
        Write(root, path, name, If(value, onData, offData), view)
    End Sub

    Public Shared Sub SetValue(Of T)(ByVal root As RegistryKey, ByVal path As String, ByVal name As String, ByVal value As T, ByVal view As RegistryView)
        Dim data As Object = value
        If TypeOf data Is UInteger Then data = BitConverter.ToInt32(BitConverter.GetBytes(CUInt(data)), 0)
        Write(root, path, name, data, view)
    End Sub

    ''' <summary>Whether the key exists.</summary>
    Public Shared Function KeyExists(ByVal root As RegistryKey, ByVal path As String, ByVal view As RegistryView) As Boolean
        Using key = Open(root, path, view)
            Return key IsNot Nothing
        End Using
    End Function

    ''' <summary>Whether the value exists.</summary>
    Public Shared Function ValueExists(ByVal root As RegistryKey, ByVal path As String, ByVal name As String, ByVal view As RegistryView) As Boolean
        Return Read(root, path, name, view) IsNot Nothing
    End Function

    Public Shared Function GetValue(Of T)(ByVal root As RegistryKey, ByVal path As String, ByVal name As String, ByVal view As RegistryView) As T
        Dim value = Read(root, path, name, view)
        Return If(value Is Nothing, Nothing, DirectCast(Convert.ChangeType(value, GetType(T)), T))
    End Function

    ''' <summary>Deletes the value.</summary>
    Public Shared Sub DeleteValue(ByVal root As RegistryKey, ByVal path As String, ByVal name As String, ByVal view As RegistryView)
        If Not KeyExists(root, path, view) Then Return
        Using key = Open(root, path, view, True)
            key.DeleteValue(name, False)
        End Using
    End Sub
End Class

''' <summary>The registry view asked for when keys are enumerated (values as RegistryView).</summary>
Public Enum RegistryViewKind
    [Default] = 0
    Registry64 = &H100
    Registry32 = &H200
End Enum
