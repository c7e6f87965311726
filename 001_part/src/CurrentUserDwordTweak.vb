' Exposes a boolean tweak stored as a DWORD under HKEY_CURRENT_USER, read as the number 4 or 0.
' Key paths and value names are StringTable lookups by index, and the getter and the setter each
' use their own entries.
Imports Microsoft.Win32
Imports Interfaces

Public Class CurrentUserDwordTweak
    Implements ITweaker, IBooleanTweaker

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 4)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' 0 is passed as the default, and Convert.ToInt32 turns whatever object comes back
            ' into an Integer.
            Dim current As Integer = Convert.ToInt32(RegistryHelper2.GetValue(Registry.CurrentUser, StringTable.GetString("", 8), StringTable.GetString("", 1), 0))
            ' Only 4 maps to True. 0 and any other number, such as 1 or 5, end up False.
            If current = 4 Then
                Return True
            ElseIf current = 0 Then
                Return False
            End If
            Return False
        End Get

        Set(value As Boolean)
            If value Then
                ' Enabling stores 4 rather than 1, matching the value the getter tests for.
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 2), StringTable.GetString("", 5), 4, RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Registry.CurrentUser, StringTable.GetString("", 7), StringTable.GetString("", 1), 0, RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class
