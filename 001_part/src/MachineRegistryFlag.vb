' Boolean tweak backed by a DWORD under HKEY_LOCAL_MACHINE. Reading asks
' RegistryHelper2.CheckValue about the stored value. Writing stores 1 for enabled and 0 for
' disabled, so the value is overwritten, never removed.
Imports Microsoft.Win32

Public Class MachineRegistryFlag
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper2.CheckValue(Registry.LocalMachine, "", "", 0, True)
        End Get
        Set(value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.LocalMachine, "", "", 1, RegistryValueKind.DWord)
            Else
                ' Disabling writes an explicit 0 instead of deleting, so the value exists after
                ' either kind of write.
                RegistryHelper2.SetValue(Registry.LocalMachine, "", "", 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
