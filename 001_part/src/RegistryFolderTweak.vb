' Exposes one string setting under HKEY_LOCAL_MACHINE as a folder tweak, with its display name and
' registry strings taken from StringTable and all access going through RegistryHelper.
Imports Microsoft.Win32

Public Class RegistryFolderTweak
    Implements Interfaces.IFolderTweaker, Interfaces.ITweaker

    Private _description As String

    ''' <summary>
    ''' Looked up in StringTable each time it is read; nothing is cached.
    ''' </summary>
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 0)
        End Get
    End Property

    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            ' Only the private setter writes _description, so outside code can read Description
            ' but not assign it.
            Return _description
        End Get
        Private Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property FolderPath As String Implements Interfaces.IFolderTweaker.FolderPath
        Get
            ' Registry32 makes the read use the 32-bit registry view even when the process runs as
            ' 64-bit.
            Return RegistryHelper.GetValue(Of String)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 7), RegistryView.Registry32)
        End Get
        Set(ByVal value As String)
            RegistryHelper.SetValue(Of String)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 5), value, RegistryView.Registry32)
        End Set
    End Property
End Class
