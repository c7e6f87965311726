' Toggles an entry under HKEY_CLASSES_ROOT as a boolean tweak. Reading compares the stored value,
' as text, with a fixed string. Writing true stores that string, and writing false deletes the key
' rather than clearing the value.
Imports Microsoft.Win32

Public Class ClassesRootAssociation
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

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' A missing value yields the default 0, which is converted to text before the
            ' comparison, so the getter never compares against a null.
            Return "" = Convert.ToString(RegistryHelper2.GetValue(Registry.ClassesRoot, "", "", 0))
        End Get
        Set(value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Registry.ClassesRoot, "", "", "", RegistryValueKind.String)
            Else
                ' Deleting the key means a later read finds no value and falls back to the
                ' default.
                RegistryHelper2.DeleteKey(Registry.ClassesRoot, "")
            End If
        End Set
    End Property
End Class
