Imports Microsoft.Win32
Imports Interfaces

Public Class ClassesRootTweak
    Implements ITweaker, IBooleanTweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.a("", 3)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.a("", 6)
        End Get
    End Property

    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return False
        End Get

        Set(value As Boolean)
            If value Then
                RegistryHelper2.DeleteValue(Registry.ClassesRoot, StringTable.a("", 7), StringTable.a("", 1))
                RegistryHelper2.DeleteValue(Registry.ClassesRoot, StringTable.a("", 1), StringTable.a("", 0))
            Else
                RegistryHelper2.DeleteValue(Registry.ClassesRoot, StringTable.a("", 3), StringTable.a("", 5))
                RegistryHelper2.DeleteValue(Registry.ClassesRoot, StringTable.a("", 6), StringTable.a("", 3))
            End If
        End Set
    End Property
End Class
