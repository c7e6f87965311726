' Toggles the current user's DesktopProcess policy DWORD under Policies\Explorer, writing 1 to
' enable it and 0 to disable it.
Imports Interfaces

Public Class UserFlagTweak2
	Implements IBooleanTweaker
	Public ReadOnly Property Name() As String Implements ITweaker.Name
		Get
			Return L.Tweak_SeperateProc
		End Get
	End Property

	Public ReadOnly Property Description() As String Implements ITweaker.Description
		Get
			Return L.Tweak_SeperateProc_Description
		End Get
	End Property

	Public Property Enabled() As Boolean Implements IBooleanTweaker.Value
		Get
			' State is read through RegistryHelper2.CheckValue with 0 and True, the same call
			' pattern as the thumbnail tweak. It is not a comparison against the value the setter
			' writes.
			Return RegistryHelper2.CheckValue(Microsoft.Win32.Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "DesktopProcess", 0, True)
		End Get
		Set(value As Boolean)
			If value Then
				RegistryHelper2.SetValue(Microsoft.Win32.Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "DesktopProcess", &H1, Microsoft.Win32.RegistryValueKind.DWord)
			Else
				RegistryHelper2.SetValue(Microsoft.Win32.Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Policies\Explorer", "DesktopProcess", &H0, Microsoft.Win32.RegistryValueKind.DWord)
			End If
		End Set
	End Property
End Class
