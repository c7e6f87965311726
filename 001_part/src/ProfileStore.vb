' Keeps six string settings under HKEY_LOCAL_MACHINE as one profile. One of them is a path to an
' image, which LoadProfile also loads. SaveProfile writes all six as String values and then
' notifies the shell that associations changed. ClearProfile hands a command to
' RegistryHelper2.RunCommand and touches none of the six values itself.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Public Class ProfileStore

    Public Sub LoadProfile(<Out()> ByRef value1 As String, <Out()> ByRef value2 As String, <Out()> ByRef imagePath As String, <Out()> ByRef value4 As String, <Out()> ByRef value5 As String, <Out()> ByRef value6 As String, <Out()> ByRef picture As Image)
        ' DirectCast needs each stored value to be a string or absent. An absent value returns the
        ' default Nothing, which casts without error.
        value1 = DirectCast(RegistryHelper2.GetValue(Registry.LocalMachine, "", "", Nothing), String)
        value2 = DirectCast(RegistryHelper2.GetValue(Registry.LocalMachine, "", "", Nothing), String)
        imagePath = DirectCast(RegistryHelper2.GetValue(Registry.LocalMachine, "", "", Nothing), String)
        value4 = DirectCast(RegistryHelper2.GetValue(Registry.LocalMachine, "", "", Nothing), String)
        value5 = DirectCast(RegistryHelper2.GetValue(Registry.LocalMachine, "", "", Nothing), String)
        value6 = DirectCast(RegistryHelper2.GetValue(Registry.LocalMachine, "", "", Nothing), String)
        ' Reset before the image step so picture is Nothing whenever the path is empty or loading
        ' fails. All six strings are already assigned by this point.
        picture = Nothing
        Try
            ' A Nothing or empty path skips loading altogether.
            If Not String.IsNullOrEmpty(imagePath) Then
                picture = Image.FromFile(imagePath)
            End If
        Catch ex As ArgumentException
        Catch ex As Exception
            ' An ArgumentException from loading is swallowed above. Any other exception is logged
            ' to the event log and rethrown, leaving picture as Nothing.
            ErrorLogger.WriteToEventLog(ex)
            Throw
        End Try
    End Sub

    Public Sub SaveProfile(value1 As String, value2 As String, imagePath As String, value4 As String, value5 As String, value6 As String)
        RegistryHelper2.SetValue(Registry.LocalMachine, "", "", value1, RegistryValueKind.String)
        RegistryHelper2.SetValue(Registry.LocalMachine, "", "", value2, RegistryValueKind.String)
        RegistryHelper2.SetValue(Registry.LocalMachine, "", "", imagePath, RegistryValueKind.String)
        RegistryHelper2.SetValue(Registry.LocalMachine, "", "", value4, RegistryValueKind.String)
        RegistryHelper2.SetValue(Registry.LocalMachine, "", "", value5, RegistryValueKind.String)
        RegistryHelper2.SetValue(Registry.LocalMachine, "", "", value6, RegistryValueKind.String)
        ' The shell is notified only after all six writes. A write that throws skips the
        ' notification.
        ShellNotifier.NotifyAssociationChanged()
    End Sub

    Public Sub ClearProfile()
        RegistryHelper2.RunCommand("")
    End Sub
End Class
