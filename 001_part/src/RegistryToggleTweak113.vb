' Exposes one boolean setting under HKEY_LOCAL_MACHINE, in the 32-bit registry view, through the
' ITweaker and IBooleanTweaker interfaces; Name and every registry location are StringTable
' lookups by index.
Imports Microsoft.Win32
Public Class RegistryToggleTweak113 : Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

	Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
		Get
			Return StringTable.GetString("", 7)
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
	''' Nothing is cached: get reads key entry 3 and value entry 0, and set writes key entry 3 and
	''' value entry 4, both through RegistryHelper.
	''' </summary>
	Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
		Get
			Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 0), RegistryView.Registry32)
		End Get
		Set(value As Boolean)
			RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 4), value, RegistryView.Registry32)
		End Set
	End Property
End Class
