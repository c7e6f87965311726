' Controls taskbar button grouping for the current user through the GroupBy string value under
' Explorer\Taskband.
Imports Interfaces

Public Class UserStringTweak
	Implements IBooleanTweaker
	Public ReadOnly Property Name() As String Implements ITweaker.Name
		Get
			Return L.Misc_DontGroupTaskbar
		End Get
	End Property

	Public ReadOnly Property Description() As String Implements ITweaker.Description
		Get
			Return L.Misc_DontGroupTaskbar
		End Get
	End Property

	Public Property Enabled() As Boolean Implements IBooleanTweaker.Value
		Get
			' TryCast returns Nothing when the value is missing or is not a string. Nothing never
			' equals "2", so both cases report off.
			Dim groupBy As String = TryCast(RegistryHelper2.GetValue(Microsoft.Win32.Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\Taskband", "GroupBy", Nothing), String)
			Return groupBy = "2"
		End Get
		Set(value As Boolean)
			If value Then
				RegistryHelper2.SetValue(Microsoft.Win32.Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\Taskband", "GroupBy", "2", Microsoft.Win32.RegistryValueKind.String)
			Else
				' Disabling deletes GroupBy instead of writing a different value, so the setting
				' falls back to whatever applies when the value is absent.
				RegistryHelper2.DeleteValue(Microsoft.Win32.Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\Taskband", "GroupBy")
			End If
		End Set
	End Property
End Class
