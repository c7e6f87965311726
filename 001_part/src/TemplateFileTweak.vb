' Boolean tweak whose state is whether a file exists. The getter expands environment variables in
' a base path, appends a fixed suffix, and reports true when no file is there. Writing runs one of
' two commands and does not recheck the file.
Imports System.IO

Public Class TemplateFileTweak
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

    Public Property IsFileMissing As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return Not File.Exists(Environment.ExpandEnvironmentVariables("") & "")
        End Get
        Set(value As Boolean)
            If value Then
                ' The command's effect on the file decides what the getter reads next; the setter
                ' itself keeps no state.
                RegistryHelper2.RunCommand("")
            Else
                RegistryHelper2.RunCommand("")
            End If
        End Set
    End Property
End Class
