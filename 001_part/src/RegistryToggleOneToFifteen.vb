' Fifteen classes expose on/off settings held in the 64-bit view of the HKEY_LOCAL_MACHINE
' registry hive, each one as an Interfaces.IBooleanTweaker. All of them follow one pattern. Name
' is fetched from StringTable on every read. Description is a backing field that only the class
' itself may assign. IsEnabled hands the hive, two StringTable strings and the view to
' RegistryHelper.GetBoolean or RegistryHelper.SetBoolean. No class caches the setting, so every
' read and every assignment calls RegistryHelper again, and the classes hold no fields in common.
Imports Microsoft.Win32

''' <summary>
''' The Implements list names only IBooleanTweaker, yet the members below implement ITweaker.Name
''' and ITweaker.Description. Visual Basic allows that only when IBooleanTweaker inherits ITweaker,
''' so callers holding either interface reach these members.
''' </summary>
Public Class RegistryToggleOne2
    Implements Interfaces.IBooleanTweaker

    ''' <summary>
    ''' Backing store for Description. It starts as Nothing and changes only through the private
    ''' setter, so outside code can read it but never assign it.
    ''' </summary>
    Private _description As String

    ''' <summary>
    ''' Index 6 is also passed by RegistryToggleFour2 and RegistryToggleTen2, so these three classes
    ''' report the same Name, and code needing a distinct Name per tweaker cannot rely on it here.
    ''' </summary>
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            ' Nothing is cached, so each read of Name makes a fresh StringTable.GetString call.
            Return StringTable.GetString("", 6)
        End Get

    End Property


    ''' <summary>
    ''' The setter is Private, so for callers going through ITweaker this member is effectively
    ''' read-only.
    ''' </summary>
    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            ' Returns Nothing until code inside the class assigns a value through the private
            ' setter.
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property


    ''' <summary>
    ''' Although named IsEnabled, this property implements IBooleanTweaker.Value, so code working
    ''' through the interface uses Value and lands in this getter and setter.
    ''' </summary>
    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' RegistryView.Registry64 makes the lookup use the 64-bit registry view even from a
            ' 32-bit process, so the read is not redirected to the WOW6432Node area.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 6), RegistryView.Registry64)
        End Get
        Set(value As Boolean)
            ' Writing under LocalMachine normally needs administrative rights. No exception
            ' handling is done here, so whatever SetBoolean raises on a failed write reaches the
            ' caller of the setter.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 6), value, RegistryView.Registry64)
        End Set
    End Property
End Class

''' <summary>
''' RegistryToggleTwo2 is one of only two classes in this file whose Name index, 4 here, is not
''' shared with another class.
''' </summary>
Public Class RegistryToggleTwo2
    Implements Interfaces.IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 4)
        End Get

    End Property


    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property


    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 2), RegistryView.Registry64)
        End Get
        Set(value As Boolean)
            ' Registry64 applies to writes too, so an assignment from a 32-bit build goes to the
            ' 64-bit view rather than a redirected copy.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 3), value, RegistryView.Registry64)
        End Set
    End Property
End Class

''' <summary>
''' Name index 2 is shared with RegistryToggleSix2, RegistryToggleThirteen2 and
''' RegistryToggleFifteen, so all four report the same Name.
''' </summary>
Public Class RegistryToggleThree2
    Implements Interfaces.IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 2)
        End Get

    End Property


    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property


    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 5), RegistryView.Registry64)
        End Get
        Set(value As Boolean)
            ' This class does no conversion of its own: the Boolean the caller assigns goes to
            ' SetBoolean exactly as given.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 3), value, RegistryView.Registry64)
        End Set
    End Property
End Class

''' <summary>
''' Shares Name index 6 with RegistryToggleOne2 and RegistryToggleTen2.
''' </summary>
Public Class RegistryToggleFour2
    Implements Interfaces.IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 6)
        End Get

    End Property


    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property


    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Like every getter here, the result is whatever RegistryHelper.GetBoolean returns,
            ' with no default or fallback applied in this class.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 3), RegistryView.Registry64)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 1), value, RegistryView.Registry64)
        End Set
    End Property
End Class

''' <summary>
''' Name index 8 is shared with RegistryToggleSeven2 and RegistryToggleEight2.
''' </summary>
Public Class RegistryToggleFive2
    Implements Interfaces.IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 8)
        End Get

    End Property


    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property


    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 6), RegistryView.Registry64)
        End Get
        Set(value As Boolean)
            ' Index 0 appears as a StringTable argument here. Across this file the indices passed
            ' range from 0 to 8.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 7), value, RegistryView.Registry64)
        End Set
    End Property
End Class

''' <summary>
''' Shares Name index 2 with RegistryToggleThree2, so the two cannot be told apart by Name alone.
''' </summary>
Public Class RegistryToggleSix2
    Implements Interfaces.IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 2)
        End Get

    End Property


    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property


    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Each get triggers a new GetBoolean call, so reading the property repeatedly, such as
            ' to refresh a display, repeats the registry access every time.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 8), RegistryView.Registry64)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 5), value, RegistryView.Registry64)
        End Set
    End Property
End Class

''' <summary>
''' Third class in this file whose Name comes from index 8, alongside RegistryToggleFive2 and
''' RegistryToggleEight2.
''' </summary>
Public Class RegistryToggleSeven2
    Implements Interfaces.IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 8)
        End Get

    End Property


    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property


    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 4), RegistryView.Registry64)
        End Get
        Set(value As Boolean)
            ' Because the setter writes on every assignment, assigning the value the getter just
            ' returned still performs a write.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 4), value, RegistryView.Registry64)
        End Set
    End Property
End Class

''' <summary>
''' Shares Name index 8 with RegistryToggleFive2 and RegistryToggleSeven2.
''' </summary>
Public Class RegistryToggleEight2
    Implements Interfaces.IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 8)
        End Get

    End Property


    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property


    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' This getter passes the same hive, indices 3 and 7, and view as the getter of
            ' RegistryToggleEleven2, so the two classes make identical GetBoolean calls.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 7), RegistryView.Registry64)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 6), value, RegistryView.Registry64)
        End Set
    End Property
End Class

''' <summary>
''' RegistryToggleNine2 is the only class whose Name uses index 1.
''' </summary>
Public Class RegistryToggleNine2
    Implements Interfaces.IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 1)
        End Get

    End Property


    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property


    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 3), RegistryView.Registry64)
        End Get
        Set(value As Boolean)
            ' HKEY_LOCAL_MACHINE is shared by all users of the machine, so a value written here is
            ' not limited to the current user's profile.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 1), value, RegistryView.Registry64)
        End Set
    End Property
End Class

''' <summary>
''' Shares Name index 6 with RegistryToggleOne2 and RegistryToggleFour2.
''' </summary>
Public Class RegistryToggleTen2
    Implements Interfaces.IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 6)
        End Get

    End Property


    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property


    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 1), RegistryView.Registry64)
        End Get
        Set(value As Boolean)
            ' The setter passes indices 8 and 8, the same pair the setter of RegistryToggleFifteen
            ' passes, so assigning either class makes the same SetBoolean call.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 8), value, RegistryView.Registry64)
        End Set
    End Property
End Class

''' <summary>
''' Name index 3 is shared with RegistryToggleTwelve2 and RegistryToggleFourteen2.
''' </summary>
Public Class RegistryToggleEleven2
    Implements Interfaces.IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 3)
        End Get

    End Property


    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property


    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Same arguments as the getter of RegistryToggleEight2. Changing either class's
            ' indices would make their reads diverge.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 7), RegistryView.Registry64)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 0), value, RegistryView.Registry64)
        End Set
    End Property
End Class

''' <summary>
''' Shares Name index 3 with RegistryToggleEleven2 and RegistryToggleFourteen2.
''' </summary>
Public Class RegistryToggleTwelve2
    Implements Interfaces.IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 3)
        End Get

    End Property


    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property


    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' The StringTable lookups run before GetBoolean is called, so a failure in either
            ' lookup stops the read before the registry is touched.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 5), RegistryView.Registry64)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 3), value, RegistryView.Registry64)
        End Set
    End Property
End Class

''' <summary>
''' Shares Name index 2 with RegistryToggleThree2, RegistryToggleSix2 and RegistryToggleFifteen.
''' </summary>
Public Class RegistryToggleThirteen2
    Implements Interfaces.IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 2)
        End Get

    End Property


    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property


    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 0), RegistryView.Registry64)
        End Get
        Set(value As Boolean)
            ' Evaluation order in Visual Basic is left to right, so the two StringTable calls
            ' complete in order before SetBoolean receives the value.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 4), value, RegistryView.Registry64)
        End Set
    End Property
End Class

''' <summary>
''' Third class, with RegistryToggleEleven2 and RegistryToggleTwelve2, whose Name comes from index
''' 3.
''' </summary>
Public Class RegistryToggleFourteen2
    Implements Interfaces.IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 3)
        End Get

    End Property


    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property


    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 6), RegistryView.Registry64)
        End Get
        Set(value As Boolean)
            ' The setter passes the same index twice, 3 and 3, so both string arguments to
            ' SetBoolean come from one StringTable entry.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 3), value, RegistryView.Registry64)
        End Set
    End Property
End Class

''' <summary>
''' Shares Name index 2 with RegistryToggleThree2, RegistryToggleSix2 and RegistryToggleThirteen2.
''' </summary>
Public Class RegistryToggleFifteen
    Implements Interfaces.IBooleanTweaker

    Private _description As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 2)
        End Get

    End Property


    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property


    Public Property IsEnabled() As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 0), RegistryView.Registry64)
        End Get
        Set(value As Boolean)
            ' The setter uses the same index pair, 8 and 8, as the setter of RegistryToggleTen2,
            ' so assignments to either class produce identical SetBoolean calls.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 8), value, RegistryView.Registry64)
        End Set
    End Property
End Class
