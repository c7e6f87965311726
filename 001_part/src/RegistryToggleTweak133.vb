' Exposes one boolean setting under HKEY_LOCAL_MACHINE, in the 32-bit registry view, through
' ITweaker and IBooleanTweaker, with every registry location taken from StringTable by index; its
' setter chooses the registry location by the value being written.
Imports Microsoft.Win32
Public Class RegistryToggleTweak133 : Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

	Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
		Get
			Return StringTable.GetString("", 6)
		End Get
	End Property

	Private _description As String
	Public Property Description As String Implements Interfaces.ITweaker.Description
		Get
			Return _description
		End Get
		Private Set(value As String)
			_description = value
		End Set
	End Property

	''' <summary>
	''' Nothing is cached: every get reads key entry 8 and value entry 3 through RegistryHelper.
	''' </summary>
	Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
		Get
			Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 3), RegistryView.Registry32)
		End Get
		Set(value As Boolean)
			' True writes key entry 7 and value entry 3 and then returns early, while false falls
			' through to key entry 5 and value entry 4.
			If value Then
				RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 3), value, RegistryView.Registry32)
				Return
			End If
			RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 4), value, RegistryView.Registry32)
		End Set
	End Property
End Class
