' Exposes a boolean tweak that only ever deletes registry values under HKEY_CLASSES_ROOT and never
' writes any. The display name, the description and every key path and value name come from
' StringTable by index. Setting True removes one pair of values and setting False removes another.
Imports Microsoft.Win32
Imports Interfaces

Public Class ClassesRootTweak
    Implements ITweaker, IBooleanTweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 3)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return StringTable.GetString("", 6)
        End Get
    End Property

    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' The getter reads no registry state, so it reports False whatever has been deleted.
            Return False
        End Get

        Set(value As Boolean)
            If value Then
                RegistryHelper2.DeleteValue(Registry.ClassesRoot, StringTable.GetString("", 7), StringTable.GetString("", 1))
                RegistryHelper2.DeleteValue(Registry.ClassesRoot, StringTable.GetString("", 1), StringTable.GetString("", 0))
            Else
                RegistryHelper2.DeleteValue(Registry.ClassesRoot, StringTable.GetString("", 3), StringTable.GetString("", 5))
                RegistryHelper2.DeleteValue(Registry.ClassesRoot, StringTable.GetString("", 6), StringTable.GetString("", 3))
            End If
        End Set
    End Property
End Class
