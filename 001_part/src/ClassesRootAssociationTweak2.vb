' Toggles a group of HKEY_CLASSES_ROOT registry entries whose key paths, value names and data all
' come from StringTable indexes, and presents them as one on/off tweak. The getter reports on only
' when two keys' values match two other table entries. The setter writes eight string values to
' enable the tweak and deletes two keys to disable it.
Imports Interfaces
Imports Microsoft.Win32

Public Class ClassesRootAssociationTweak2
	Implements IBooleanTweaker
	Public ReadOnly Property Name() As String Implements ITweaker.Name
		Get
			Return StringTable.GetString("", 0)
		End Get
	End Property

	Public ReadOnly Property Description() As String Implements ITweaker.Description
		Get
			Return StringTable.GetString("", 5)
		End Get
	End Property

	Public Property Enabled() As Boolean Implements IBooleanTweaker.Value
		Get
			Dim firstValue As String = Convert.ToString(RegistryHelper2.GetValue(Registry.ClassesRoot, StringTable.GetString("", 3), "", Nothing))
			Dim secondValue As String = Convert.ToString(RegistryHelper2.GetValue(Registry.ClassesRoot, StringTable.GetString("", 1), "", Nothing))
			' Both comparisons must match. A missing value comes back as Nothing, and
			' Convert.ToString turns that into an empty string before it is compared.
			Return firstValue = StringTable.GetString("", 8) AndAlso secondValue = StringTable.GetString("", 4)
		End Get
		Set(value As Boolean)
			If value Then
				RegistryHelper2.SetValue(Registry.ClassesRoot, StringTable.GetString("", 0), "", StringTable.GetString("", 1), RegistryValueKind.String)
				RegistryHelper2.SetValue(Registry.ClassesRoot, StringTable.GetString("", 7), StringTable.GetString("", 7), "", RegistryValueKind.String)
				RegistryHelper2.SetValue(Registry.ClassesRoot, StringTable.GetString("", 6), "", StringTable.GetString("", 3), RegistryValueKind.String)
				RegistryHelper2.SetValue(Registry.ClassesRoot, StringTable.GetString("", 3), StringTable.GetString("", 7), StringTable.GetString("", 2), RegistryValueKind.String)
				RegistryHelper2.SetValue(Registry.ClassesRoot, StringTable.GetString("", 4), "", StringTable.GetString("", 4), RegistryValueKind.String)
				RegistryHelper2.SetValue(Registry.ClassesRoot, StringTable.GetString("", 3), StringTable.GetString("", 7), "", RegistryValueKind.String)
				RegistryHelper2.SetValue(Registry.ClassesRoot, StringTable.GetString("", 8), "", StringTable.GetString("", 5), RegistryValueKind.String)
				RegistryHelper2.SetValue(Registry.ClassesRoot, StringTable.GetString("", 8), StringTable.GetString("", 7), StringTable.GetString("", 2), RegistryValueKind.String)
			Else
				' Disabling removes only the keys at indexes 3 and 6. The other keys written by
				' the enable branch stay in place, and enabling again rewrites them.
				RegistryHelper2.DeleteKey(Registry.ClassesRoot, StringTable.GetString("", 3))
				RegistryHelper2.DeleteKey(Registry.ClassesRoot, StringTable.GetString("", 6))
			End If
		End Set
	End Property
End Class
