' Four Boolean tweaks, each bound to one value in the current user's registry hive through
' RegistryBoolHelper.Flag, with a fixed Name and a Description of Nothing. Every getter and setter
' assigns CurrentRegKey, inherited from RegistryTweakBase, to Registry.CurrentUser immediately
' before calling Flag. That way the hive is set on each access instead of depending on an earlier
' assignment by another tweak.
Imports Interfaces
Imports Microsoft.Win32

Public Class CurrentUserRegistryToggle : Inherits RegistryTweakBase : Implements IBooleanTweaker
	Public ReadOnly Property Name As String Implements ITweaker.Name
		Get
			Return "Save Path"
		End Get
	End Property

	Public ReadOnly Property Description As String Implements ITweaker.Description
		Get
			Return Nothing
		End Get
	End Property

	Public Property Enabled As Boolean Implements IBooleanTweaker.Value
		Get
			CurrentRegKey = Registry.CurrentUser
			' The two-argument Flag call reads the value; the setter uses the three-argument
			' overload with the same key and value name to write it.
			Return RegistryBoolHelper.Flag("Software\Classes\Local Settings\Software\Microsoft\Windows\Shell\Bags\AllFolders\Shell", "FolderType")
		End Get
		Set(value As Boolean)
			CurrentRegKey = Registry.CurrentUser
			RegistryBoolHelper.Flag("Software\Classes\Local Settings\Software\Microsoft\Windows\Shell\Bags\AllFolders\Shell", "FolderType", value)
		End Set
	End Property
End Class


Public Class CurrentUserRegistryValueToggle : Inherits RegistryTweakBase : Implements IBooleanTweaker
	Public ReadOnly Property Name As String Implements ITweaker.Name
		Get
			Return "Save Files' State"
		End Get
	End Property

	Public ReadOnly Property Description As String Implements ITweaker.Description
		Get
			Return Nothing
		End Get
	End Property

	Public Property Enabled As Boolean Implements IBooleanTweaker.Value
		Get
			CurrentRegKey = Registry.CurrentUser
			' Same pattern as the class above, but bound to the PersistBrowsers value under the
			' Sizer key.
			Return RegistryBoolHelper.Flag("Software\Classes\Local Settings\Software\Microsoft\Windows\CurrentVersion\Explorer\Modules\GlobalSettings\Sizer", "PersistBrowsers")
		End Get
		Set(value As Boolean)
			CurrentRegKey = Registry.CurrentUser
			RegistryBoolHelper.Flag("Software\Classes\Local Settings\Software\Microsoft\Windows\CurrentVersion\Explorer\Modules\GlobalSettings\Sizer", "PersistBrowsers", value)
		End Set
	End Property
End Class

Public Class CurrentUserRegistryFlagToggle : Inherits RegistryTweakBase : Implements IBooleanTweaker
	Public ReadOnly Property Name As String Implements ITweaker.Name
		Get
			Return "Aero Peek"
		End Get
	End Property

	Public ReadOnly Property Description As String Implements ITweaker.Description
		Get
			Return Nothing
		End Get
	End Property

	Public Property Enabled As Boolean Implements IBooleanTweaker.Value
		Get
			CurrentRegKey = Registry.CurrentUser
			' DisallowShaking under Explorer\Advanced is the value behind the "Aero Peek" label;
			' how true and false map onto the stored data is decided by Flag, not by this class.
			Return RegistryBoolHelper.Flag("Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "DisallowShaking")
		End Get
		Set(value As Boolean)
			CurrentRegKey = Registry.CurrentUser
			RegistryBoolHelper.Flag("Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "DisallowShaking", value)
		End Set
	End Property
End Class

Public Class CurrentUserRegistryOptionToggle : Inherits RegistryTweakBase : Implements IBooleanTweaker
	Public ReadOnly Property Name As String Implements ITweaker.Name
		Get
			Return "Aero Fade"
		End Get
	End Property

	Public ReadOnly Property Description As String Implements ITweaker.Description
		Get
			Return Nothing
		End Get
	End Property

	Public Property Enabled As Boolean Implements IBooleanTweaker.Value
		Get
			CurrentRegKey = Registry.CurrentUser
			' Uses the same key and value name, DisallowShaking, as CurrentUserRegistryFlagToggle,
			' so the "Aero Fade" and "Aero Peek" tweaks both act on one registry setting.
			Return RegistryBoolHelper.Flag("Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "DisallowShaking")
		End Get
		Set(value As Boolean)
			CurrentRegKey = Registry.CurrentUser
			RegistryBoolHelper.Flag("Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "DisallowShaking", value)
		End Set
	End Property
End Class
