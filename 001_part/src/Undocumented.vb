' Five Boolean tweaks, each reading and writing one value under HKEY_LOCAL_MACHINE through
' RegistryHelper.GetBoolean and SetBoolean. The hive and RegistryView.Registry32 are passed
' explicitly on every call instead of being set on a shared key as the current-user tweaks do.
' Each class pairs a fixed Name with a Description backed by a private field that only the class
' itself can assign.
Imports Interfaces

''' <summary>
''' Restrict showing last user's login
''' </summary>
Public Class LocalMachineRegistryToggle : Implements IBooleanTweaker
	''' <summary>
	''' Backs Description; only the private setter assigns it, so outside code can read but not
	''' change it.
	''' </summary>
	Private mDescription As String
	Public ReadOnly Property Name As String Implements ITweaker.Name
		Get
			Return "Don't Show Last User's Login"
		End Get
	End Property

	Public Property Description As String Implements ITweaker.Description
		Get
			Return mDescription
		End Get
		Private Set(value As String)
			mDescription = value
		End Set
	End Property

	Public Property Enabled As Boolean Implements IBooleanTweaker.Value
		Get
			' Registry32 selects the 32-bit view; on 64-bit Windows, HKLM\Software in that view is
			' the WOW6432Node copy, not the native key. Writing anything under HKLM requires
			' administrative rights.
			Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, "Software\Microsoft\Windows\CurrentVersion\Policies\System", "DontDisplayLastUsername", RegistryView.Registry32)
		End Get
		Set(value As Boolean)
			' SetBoolean takes the hive, key path, value name, new state and view in that order;
			' the getter passes the same arguments without the state.
			RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, "Software\Microsoft\Windows\CurrentVersion\Policies\System", "DontDisplayLastUsername", value, RegistryView.Registry32)
		End Set
	End Property
End Class

''' <summary>
''' Disable showing thumbnails
''' </summary>
Public Class LocalMachineRegistryValueToggle : Implements IBooleanTweaker
	Private mDescription As String
	Public ReadOnly Property Name As String Implements ITweaker.Name
		Get
			Return "Disable Thumbnails"
		End Get
	End Property

	Public Property Description As String Implements ITweaker.Description
		Get
			Return mDescription
		End Get
		Private Set(value As String)
			mDescription = value
		End Set
	End Property

	Public Property Enabled As Boolean Implements IBooleanTweaker.Value
		Get
			' The key is written "SOFTWARE" here and "Software" elsewhere; registry key names are
			' case-insensitive, so both refer to the same key.
			Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, "SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer", "DisableThumbnails", RegistryView.Registry32)
		End Get
		Set(value As Boolean)
			RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, "SOFTWARE\Microsoft\Windows\CurrentVersion\Explorer", "DisableThumbnails", value, RegistryView.Registry32)
		End Set
	End Property
End Class

''' <summary>
''' Show Safe Mode in startup menu
''' </summary>
Public Class LocalMachineRegistryFlagToggle : Implements IBooleanTweaker
	Private mDescription As String
	Public ReadOnly Property Name As String Implements ITweaker.Name
		Get
			Return "System Rescue Buttons"
		End Get
	End Property

	Public Property Description As String Implements ITweaker.Description
		Get
			Return mDescription
		End Get
		Private Set(value As String)
			mDescription = value
		End Set
	End Property

	Public Property Enabled As Boolean Implements IBooleanTweaker.Value
		Get
			' ShowSafeMode under the Winlogon key, read and written through the same 32-bit view
			' as the other tweaks.
			Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, "Software\Microsoft\Windows\CurrentVersion\Winlogon", "ShowSafeMode", RegistryView.Registry32)
		End Get
		Set(value As Boolean)
			RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, "Software\Microsoft\Windows\CurrentVersion\Winlogon", "ShowSafeMode", value, RegistryView.Registry32)
		End Set
	End Property
End Class

Public Class LocalMachineRegistryOptionToggle : Implements IBooleanTweaker
	Private mDescription As String
	Public ReadOnly Property Name As String Implements ITweaker.Name
		Get
			Return "Screen Locker"
		End Get
	End Property

	Public Property Description As String Implements ITweaker.Description
		Get
			Return mDescription
		End Get
		Private Set(value As String)
			mDescription = value
		End Set
	End Property

	Public Property Enabled As Boolean Implements IBooleanTweaker.Value
		Get
			' The Boolean maps to EnableLUA under Policies\System, the same key where
			' LocalMachineRegistryToggle stores DontDisplayLastUsername.
			Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, "Software\Microsoft\Windows\CurrentVersion\Policies\System", "EnableLUA", RegistryView.Registry32)
		End Get
		Set(value As Boolean)
			RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, "Software\Microsoft\Windows\CurrentVersion\Policies\System", "EnableLUA", value, RegistryView.Registry32)
		End Set
	End Property
End Class

''' <summary>
''' Disable creating Thumbs.db
''' </summary>
Public Class LocalMachineRegistryStateToggle : Implements IBooleanTweaker
	Private mDescription As String
	Public ReadOnly Property Name As String Implements ITweaker.Name
		Get
			Return "Disable Thumbs.db"
		End Get
	End Property

	Public Property Description As String Implements ITweaker.Description
		Get
			Return mDescription
		End Get
		Private Set(value As String)
			mDescription = value
		End Set
	End Property

	Public Property Enabled As Boolean Implements IBooleanTweaker.Value
		Get
			' DisableThumbnailsDB sits beside DisableThumbnails under the same Explorer key, so
			' this class and LocalMachineRegistryValueToggle change neighbouring values of one
			' key.
			Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, "Software\Microsoft\Windows\CurrentVersion\Explorer", "DisableThumbnailsDB", RegistryView.Registry32)
		End Get
		Set(value As Boolean)
			RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, "Software\Microsoft\Windows\CurrentVersion\Explorer", "DisableThumbnailsDB", value, RegistryView.Registry32)
		End Set
	End Property
End Class
