' A boolean tweak whose state is read with a single RegistryHelper.GetFlag call and written as two
' string values for each state, all in the 32-bit view of HKEY_LOCAL_MACHINE.
Imports Microsoft.Win32
Imports Interfaces

Public Class MultiStringValueTweak : Implements IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 0)
        End Get
    End Property

    Public Property Description As String Implements ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' The read passes a third StringTable entry to GetFlag, unlike the two-name writes,
            ' and returns its Boolean result unchanged.
            Return RegistryHelper.GetFlag(Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 6), StringTable.GetString("", 4), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            If value
                ' Each branch makes two separate writes in sequence. If the first write throws,
                ' the second never runs, and nothing undoes the first write when the second one
                ' fails.
                RegistryHelper.SetValue(Of String)(Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 6), StringTable.GetString("", 2), RegistryView.Registry32)
                RegistryHelper.SetValue(Of String)(Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 3), StringTable.GetString("", 4), RegistryView.Registry32)
            Else
                RegistryHelper.SetValue(Of String)(Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 6), StringTable.GetString("", 4), RegistryView.Registry32)
                RegistryHelper.SetValue(Of String)(Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 5), StringTable.GetString("", 7), RegistryView.Registry32)
            End If
        End Set
    End Property

End Class
