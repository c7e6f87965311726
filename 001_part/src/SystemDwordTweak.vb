' Reads and sets the machine-wide EnableLUA policy value, which controls User Account Control, and
' is marked with VistaOnlyAttribute. The getter treats only a DWORD of 1 as on, so a missing value
' (defaulted to 0) or any other number reports off. The setter writes 1 or 0 under
' HKEY_LOCAL_MACHINE, which normally requires administrator rights.
Imports Interfaces

<VistaOnlyAttribute> _
Public Class SystemDwordTweak
	Implements IBooleanTweaker
	Public ReadOnly Property Name() As String Implements ITweaker.Name
		Get
			Return L.Tweak_UserAccessControl
		End Get
	End Property

	Public ReadOnly Property Description() As String Implements ITweaker.Description
		Get
			Return L.Tweak_UserAccessControl_Description
		End Get
	End Property

	Public Property Enabled() As Boolean Implements IBooleanTweaker.Value
		Get
			Dim enableLua = Convert.ToInt32(RegistryHelper2.GetValue(Microsoft.Win32.Registry.LocalMachine, "Software\Microsoft\Windows\CurrentVersion\Policies\System", "EnableLUA", 0))
			Return enableLua = 1
		End Get
		Set(value As Boolean)
			If value Then
				RegistryHelper2.SetValue(Microsoft.Win32.Registry.LocalMachine, "Software\Microsoft\Windows\CurrentVersion\Policies\System", "EnableLUA", 1, Microsoft.Win32.RegistryValueKind.DWord)
			Else
				RegistryHelper2.SetValue(Microsoft.Win32.Registry.LocalMachine, "Software\Microsoft\Windows\CurrentVersion\Policies\System", "EnableLUA", 0, Microsoft.Win32.RegistryValueKind.DWord)
			End If
		End Set
	End Property
End Class
