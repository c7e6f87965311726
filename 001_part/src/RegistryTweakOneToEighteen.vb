' Defines eighteen on/off tweaks, each a class implementing IBooleanTweaker that ties one boolean
' setting to RegistryHelper calls against HKEY_LOCAL_MACHINE in the 32-bit registry view. A caller
' reads a tweak through the interface's Value member, which each class exposes as Enabled. The
' getter asks RegistryHelper.GetBoolean for the current state, and the setter hands the new state
' to RegistryHelper.SetBoolean. Display names and every registry argument are fetched from
' StringTable by index on each access. No class holds fields, so nothing is cached between calls,
' and the registry is the only state the classes share.
Imports Interfaces

''' <summary>
''' All eighteen classes in this file have this same shape and differ only in the StringTable
''' indices they pass. Every index used lies between 0 and 8, and every call passes the same first
''' argument. Editing one StringTable entry therefore changes the Names or registry arguments of
''' several classes at once.
''' </summary>
Public Class RegistryTweakOne
    Implements IBooleanTweaker
    Public ReadOnly Property Name() As String Implements ITweaker.Name
        Get
            ' Index 7 is also the Name index of RegistryTweakSeventeen.
            Return StringTable.GetString("", 7)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements ITweaker.Description
        Get
            ' Description returns a fixed literal rather than a StringTable lookup, and every
            ' class below does the same.
            Return ""
        End Get
    End Property
    ''' <summary>
    ''' The Implements clause binds this property to IBooleanTweaker.Value, so code holding the
    ''' interface calls it Value while code holding the class calls it Enabled. The class-side name
    ''' can change freely, but the clause must follow any rename of the interface member.
    ''' </summary>
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            ' Each Get goes to RegistryHelper again, since nothing here keeps the last result.
            ' RegistryView.Registry32 selects the 32-bit view, so on 64-bit Windows any key the
            ' system redirects resolves to its WOW6432Node location whatever the bitness of this
            ' process.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 5), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            ' Entry 8 is read only by setters in this file: here and in RegistryTweakThirteen,
            ' RegistryTweakFourteen and RegistryTweakEighteen, always as the first lookup
            ' argument. Writes under HKEY_LOCAL_MACHINE normally need elevated rights, and how a
            ' refused write surfaces is up to RegistryHelper.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 6), value, RegistryView.Registry32)
        End Set
    End Property
End Class
Public Class RegistryTweakTwo
    Implements IBooleanTweaker
    Public ReadOnly Property Name() As String Implements ITweaker.Name
        Get
            ' Index 6 is also the Name index of RegistryTweakEleven.
            Return StringTable.GetString("", 6)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 3), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 7), value, RegistryView.Registry32)
        End Set
    End Property
End Class
Public Class RegistryTweakThree
    Implements IBooleanTweaker
    Public ReadOnly Property Name() As String Implements ITweaker.Name
        Get
            ' No other class in this file reads index 5 for its Name.
            Return StringTable.GetString("", 5)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            ' The first lookup index here, 5, is the same entry the Name getter above returns.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 3), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 7), value, RegistryView.Registry32)
        End Set
    End Property
End Class
Public Class RegistryTweakFour
    Implements IBooleanTweaker
    Public ReadOnly Property Name() As String Implements ITweaker.Name
        Get
            ' Index 0 is also the Name index of RegistryTweakEighteen.
            Return StringTable.GetString("", 0)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 1), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 7), value, RegistryView.Registry32)
        End Set
    End Property
End Class
Public Class RegistryTweakFive
    Implements IBooleanTweaker
    Public ReadOnly Property Name() As String Implements ITweaker.Name
        Get
            ' Index 3 is also the Name index of RegistryTweakSeven and RegistryTweakNine.
            Return StringTable.GetString("", 3)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            ' The first lookup index, 3, matches the Name index of this class.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 0), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 0), value, RegistryView.Registry32)
        End Set
    End Property
End Class
Public Class RegistryTweakSix
    Implements IBooleanTweaker
    Public ReadOnly Property Name() As String Implements ITweaker.Name
        Get
            ' Index 1 is also the Name index of RegistryTweakFifteen and RegistryTweakSixteen.
            Return StringTable.GetString("", 1)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 0), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            ' The second lookup index, 1, matches the Name index of this class.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 1), value, RegistryView.Registry32)
        End Set
    End Property
End Class
Public Class RegistryTweakSeven
    Implements IBooleanTweaker
    Public ReadOnly Property Name() As String Implements ITweaker.Name
        Get
            ' Shares Name index 3 with RegistryTweakFive and RegistryTweakNine.
            Return StringTable.GetString("", 3)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 6), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            ' Passes the same two entries, 3 and 6, as the getter above, so a write here and the
            ' next read go through the same lookups.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 6), value, RegistryView.Registry32)
        End Set
    End Property
End Class
Public Class RegistryTweakEight
    Implements IBooleanTweaker
    Public ReadOnly Property Name() As String Implements ITweaker.Name
        Get
            ' Index 2 is also the Name index of RegistryTweakTen and RegistryTweakFourteen.
            Return StringTable.GetString("", 2)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            ' The second lookup index, 2, matches the Name index of this class.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 2), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 7), value, RegistryView.Registry32)
        End Set
    End Property
End Class
Public Class RegistryTweakNine
    Implements IBooleanTweaker
    Public ReadOnly Property Name() As String Implements ITweaker.Name
        Get
            ' This is the third class to return index 3 as its Name, after RegistryTweakFive and
            ' RegistryTweakSeven.
            Return StringTable.GetString("", 3)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            ' The single entry 1 fills both lookup arguments of this read.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 1), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 2), value, RegistryView.Registry32)
        End Set
    End Property
End Class
Public Class RegistryTweakTen
    Implements IBooleanTweaker
    Public ReadOnly Property Name() As String Implements ITweaker.Name
        Get
            ' Shares Name index 2 with RegistryTweakEight and RegistryTweakFourteen.
            Return StringTable.GetString("", 2)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 5), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            ' The single entry 3 fills both lookup arguments of this write.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 3), value, RegistryView.Registry32)
        End Set
    End Property
End Class
Public Class RegistryTweakEleven
    Implements IBooleanTweaker
    Public ReadOnly Property Name() As String Implements ITweaker.Name
        Get
            ' Shares Name index 6 with RegistryTweakTwo.
            Return StringTable.GetString("", 6)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 5), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            ' The first lookup index, 6, matches the Name index of this class.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 4), value, RegistryView.Registry32)
        End Set
    End Property
End Class
Public Class RegistryTweakTwelve
    Implements IBooleanTweaker
    Public ReadOnly Property Name() As String Implements ITweaker.Name
        Get
            ' Index 4 is also the Name index of RegistryTweakThirteen.
            Return StringTable.GetString("", 4)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            ' The single entry 6 fills both lookup arguments of this read.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 6), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 5), value, RegistryView.Registry32)
        End Set
    End Property
End Class
Public Class RegistryTweakThirteen
    Implements IBooleanTweaker
    Public ReadOnly Property Name() As String Implements ITweaker.Name
        Get
            ' Shares Name index 4 with RegistryTweakTwelve.
            Return StringTable.GetString("", 4)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 1), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            ' This is one of the four setters that start with entry 8.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 3), value, RegistryView.Registry32)
        End Set
    End Property
End Class
Public Class RegistryTweakFourteen
    Implements IBooleanTweaker
    Public ReadOnly Property Name() As String Implements ITweaker.Name
        Get
            ' Shares Name index 2 with RegistryTweakEight and RegistryTweakTen.
            Return StringTable.GetString("", 2)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 0), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            ' This is one of the four setters that start with entry 8.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 4), value, RegistryView.Registry32)
        End Set
    End Property
End Class
Public Class RegistryTweakFifteen
    Implements IBooleanTweaker
    Public ReadOnly Property Name() As String Implements ITweaker.Name
        Get
            ' Shares Name index 1 with RegistryTweakSix and RegistryTweakSixteen.
            Return StringTable.GetString("", 1)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 7), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 3), value, RegistryView.Registry32)
        End Set
    End Property
End Class
Public Class RegistryTweakSixteen
    Implements IBooleanTweaker
    Public ReadOnly Property Name() As String Implements ITweaker.Name
        Get
            ' This is the third class to return index 1 as its Name, after RegistryTweakSix and
            ' RegistryTweakFifteen.
            Return StringTable.GetString("", 1)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            ' The first lookup index, 1, matches the Name index of this class.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 3), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 7), value, RegistryView.Registry32)
        End Set
    End Property
End Class
Public Class RegistryTweakSeventeen
    Implements IBooleanTweaker
    Public ReadOnly Property Name() As String Implements ITweaker.Name
        Get
            ' Shares Name index 7 with RegistryTweakOne.
            Return StringTable.GetString("", 7)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 6), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            ' The first lookup index, 7, matches the Name index of this class.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 3), value, RegistryView.Registry32)
        End Set
    End Property
End Class
Public Class RegistryTweakEighteen
    Implements IBooleanTweaker
    Public ReadOnly Property Name() As String Implements ITweaker.Name
        Get
            ' Shares Name index 0 with RegistryTweakFour.
            Return StringTable.GetString("", 0)
        End Get
    End Property
    Public ReadOnly Property Description() As String Implements ITweaker.Description
        Get
            Return ""
        End Get
    End Property
    Property Enabled() As Boolean Implements IBooleanTweaker.Value
        Get
            ' The second lookup index, 0, matches the Name index of this class.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 0), RegistryView.Registry32)
        End Get
        Set(ByVal value As Boolean)
            ' This is the last of the four setters that start with entry 8.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 2), value, RegistryView.Registry32)
        End Set
    End Property
End Class
