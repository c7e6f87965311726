' Runs one of two StringTable commands through RegistryHelper2.RunCommand, depending on whether
' the tweak is switched on or off. The getter always returns False, so the tweak never shows as
' applied, and switching it on again runs the command again.
Imports Interfaces

Public Class CommandTweak
	Implements IBooleanTweaker
	Public ReadOnly Property Name() As String Implements ITweaker.Name
		Get
			Return StringTable.GetString("", 7)
		End Get
	End Property

	Public ReadOnly Property Description() As String Implements ITweaker.Description
		Get
			Return StringTable.GetString("", 2)
		End Get
	End Property

	Public Property Enabled() As Boolean Implements IBooleanTweaker.Value
		Get
			Return False
		End Get
		Set(value As Boolean)
			If value Then
				RegistryHelper2.RunCommand(StringTable.GetString("", 6))
			Else
				RegistryHelper2.RunCommand(StringTable.GetString("", 3))
			End If
		End Set
	End Property
End Class
