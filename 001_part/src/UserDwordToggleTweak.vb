' Toggles the current user's DisableThumbnailOnNetworkFolders DWORD under Explorer\Advanced,
' writing 1 to enable it and 0 to disable it.
Imports Interfaces

Public Class UserDwordToggleTweak
	Implements IBooleanTweaker
	Public ReadOnly Property Name() As String Implements ITweaker.Name
		Get
			Return L.Tweak_DontShowWithoutThumbnails
		End Get
	End Property

	Public ReadOnly Property Description() As String Implements ITweaker.Description
		Get
			Return L.Tweak_DontShowWithoutThumbnails_Description
		End Get
	End Property

	Public Property Enabled() As Boolean Implements IBooleanTweaker.Value
		Get
			' The reported state comes from RegistryHelper2.CheckValue called with 0 and True. It
			' is not a direct comparison with the 1 that the setter writes when enabling, so any
			' change to the read logic must follow that helper's rules.
			Return RegistryHelper2.CheckValue(Microsoft.Win32.Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "DisableThumbnailOnNetworkFolders", 0, True)
		End Get
		Set(value As Boolean)
			If value Then
				RegistryHelper2.SetValue(Microsoft.Win32.Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "DisableThumbnailOnNetworkFolders", 1, Microsoft.Win32.RegistryValueKind.DWord)
			Else
				RegistryHelper2.SetValue(Microsoft.Win32.Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "DisableThumbnailOnNetworkFolders", 0, Microsoft.Win32.RegistryValueKind.DWord)
			End If
		End Set
	End Property
End Class
