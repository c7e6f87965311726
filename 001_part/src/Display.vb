''' <summary>
''' Presents a set of settings to a UI through shared interfaces: numeric up/down selectors, boolean
''' tweakers and one option list. Up/down and some boolean properties pass reads and writes straight
''' through to SystemSettings, with fixed bounds reported beside them. The other boolean tweakers
''' keep their state as registry DWORD values under CurrentUser, LocalMachine or both, read and
''' written through RegistryHelper2. Labels and key paths come from StringTable.GetString on every
''' access, and no property caches anything, so each get shows the current stored state. The
''' interval component builds its option objects once and lets each option report and set the shared
''' SystemSettings timeout.
''' </summary>
Public Class RefreshIntervalSelector
    Implements Interfaces.IUpDownSelector

    Public ReadOnly Property Name As String Implements Interfaces.IUpDownSelector.Name
        Get
            ' The label is looked up again on every read rather than kept in a field, so the
            ' lookup runs each time a UI asks for it.
            Return StringTable.GetString("Verticle Video Size", 5)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IUpDownSelector.Description
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' These bounds are only reported to the caller; the setter below passes any integer to
    ''' SystemSettings without checking it against 0..1500.
    ''' </summary>
    Public ReadOnly Property MaxValue As Integer Implements Interfaces.IUpDownSelector.MaxValue
        Get
            Return 1500
        End Get
    End Property

    Public ReadOnly Property MinimumValue As Integer Implements Interfaces.IUpDownSelector.MinValue
        Get
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Both accessors go straight to SystemSettings, so a change made elsewhere shows on the next
    ''' get, and nothing here holds a copy.
    ''' </summary>
    Public Property Value As Integer Implements Interfaces.IUpDownSelector.SelectedValue
        Get
            Return SystemSettings.GetRangeValue()
        End Get
        Set(value As Integer)
            SystemSettings.SetRangeValue(value)
        End Set
    End Property
End Class

''' <summary>
''' The on state is judged from the first key only, while turning it on or off touches two keys;
''' only the getter's key decides what a UI shows.
''' </summary>
Public Class UserRegistryToggle
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("Make Video Intercept Debug Visible by Default", 8)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return StringTable.GetString("Video Classification", 1)
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' CheckValue is called with the arguments 0 and True, the same pair used by every
            ' CheckValue call in this file, so all the registry toggles here judge their state the
            ' same way.
            Return RegistryHelper2.CheckValue(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("Software\VideoIntercept.Debug", 4), StringTable.GetString("Value", 8), 0, True)
        End Get
        Set(value As Boolean)
            ' On writes DWORD 1 to one key and DWORD 2 to the second; off deletes both values
            ' instead of writing zero, so the off state is the values being absent.
            If value Then
                RegistryHelper2.SetValue(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("Software\VideoIntercept.Debug", 8), StringTable.GetString("Value", 6), 1, Microsoft.Win32.RegistryValueKind.DWord)
                RegistryHelper2.SetValue(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("Software\VideoIntercept", 1), StringTable.GetString("Value", 6), 2, Microsoft.Win32.RegistryValueKind.DWord)
            Else
                RegistryHelper2.DeleteValue(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("Software\VideoIntercept.Debug", 7), StringTable.GetString("Value", 3))
                RegistryHelper2.DeleteValue(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("Software\VideoIntercept", 2), StringTable.GetString("Value", 5))
            End If
        End Set
    End Property
End Class

''' <summary>
''' A numeric selector with a reported range of 0 to 70, backed by the scale value held in
''' SystemSettings.
''' </summary>
Public Class ScaleUpDownComponent
    Implements Interfaces.IUpDownBooleanComponent

    Public ReadOnly Property Name As String Implements Interfaces.IUpDownBooleanComponent.Name
        Get
            Return StringTable.GetString("Luxup", 4)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IUpDownBooleanComponent.Description
        Get
            Return ""
        End Get
    End Property

    Public ReadOnly Property Maximum As Integer Implements Interfaces.IUpDownBooleanComponent.MaxValue
        Get
            Return 70
        End Get
    End Property

    Public ReadOnly Property Minimum As Integer Implements Interfaces.IUpDownBooleanComponent.MinValue
        Get
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' The value is not clamped here; 90 would reach SetScaleValue unchanged even though Maximum
    ''' reports 70.
    ''' </summary>
    Public Property Value As Integer Implements Interfaces.IUpDownBooleanComponent.SelectedValue
        Get
            Return SystemSettings.GetScaleValue()
        End Get
        Set(value As Integer)
            SystemSettings.SetScaleValue(value)
        End Set
    End Property

    ''' <summary>
    ''' BooleanValue does not follow Value; it returns 0 whatever the scale value is.
    ''' </summary>
    Public ReadOnly Property BooleanValue As Integer Implements Interfaces.IUpDownBooleanComponent.BooleanValue
        Get
            Return 0
        End Get
    End Property
End Class

''' <summary>
''' Unlike UserRegistryToggle, the off state writes an explicit DWORD 0 rather than deleting the
''' value, so after the first toggle the value always exists in CurrentUser.
''' </summary>
Public Class UserFlagTweak
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 1)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return StringTable.GetString("", 4)
        End Get
    End Property

    ''' <summary>
    ''' Each path and value name comes from a separate GetString call with its own second argument,
    ''' so the getter and the two setter branches each do their own lookup.
    ''' </summary>
    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper2.CheckValue(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 7), StringTable.GetString("", 2), 0, True)
        End Get
        Set(value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 8), StringTable.GetString("", 4), 1, Microsoft.Win32.RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 5), StringTable.GetString("", 2), 0, Microsoft.Win32.RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class

''' <summary>
''' Enabled means two values agree: one under CurrentUser and one under LocalMachine. Each is judged
''' on its own by CheckValue.
''' </summary>
Public Class MachineAndUserFlagTweak
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("Disable 3D Display Controller", 6)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Both reads run before the test, so the LocalMachine value is read even when the
            ' CurrentUser check is already False.
            Dim userValue As Boolean = RegistryHelper2.CheckValue(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("Software\Nvidia Corporation\Global\NVTweak", 0), StringTable.GetString("Stereo3DControllerLaunchBehavior", 7), 0, True)
            Dim machineValue As Boolean = RegistryHelper2.CheckValue(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("Software\Classes\DJLaunchPadMedia.Stereo3DControllerVideo", 6), StringTable.GetString("Stereo3DControllerLaunchBehavior", 5), 0, True)

            ' The nested Ifs make this a logical AND: True only when both the user and the machine
            ' checks are True, and False for any other mix.
            If userValue Then
                If machineValue Then
                    Return True
                End If
            End If

            Return False
        End Get
        Set(ByVal value As Boolean)
            ' The user value is written before the machine value. If the machine write does not
            ' take effect, the getter still reports False because both must hold.
            If value Then
                RegistryHelper2.SetValue(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("Software\Nvidia Corporation\Global\NVTweak", 8), StringTable.GetString("Stereo3DControllerLaunchBehavior", 4), 1, Microsoft.Win32.RegistryValueKind.DWord)
                RegistryHelper2.SetValue(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("Software\Classes\DJLaunchPadMedia.Stereo3DControllerVideo", 7), StringTable.GetString("Stereo3DControllerLaunchBehavior", 6), 1, Microsoft.Win32.RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("Software\Nvidia Corporation\Global\NVTweak", 2), StringTable.GetString("Stereo3DControllerLaunchBehavior", 3), 0, Microsoft.Win32.RegistryValueKind.DWord)
                RegistryHelper2.SetValue(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("Software\Classes\DJLaunchPadMedia.Stereo3DControllerVideo", 8), StringTable.GetString("Stereo3DControllerLaunchBehavior", 4), 0, Microsoft.Win32.RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class

''' <summary>
''' A numeric selector backed by the numeric value in SystemSettings, with a constant BooleanValue.
''' </summary>
Public Class CounterUpDownComponent
    Implements Interfaces.IUpDownBooleanComponent

    Public ReadOnly Property Name As String Implements Interfaces.IUpDownBooleanComponent.Name
        Get
            Return StringTable.GetString("Difficulty Narrator", 6)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.IUpDownBooleanComponent.Description
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Maximum and Minimum are both 0, so the reported range holds the single value 0; the setter
    ''' still hands any integer to SystemSettings.
    ''' </summary>
    Public ReadOnly Property Maximum As Integer Implements Interfaces.IUpDownBooleanComponent.MaxValue
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property Minimum As Integer Implements Interfaces.IUpDownBooleanComponent.MinValue
        Get
            Return 0
        End Get
    End Property

    Public Property Value As Integer Implements Interfaces.IUpDownBooleanComponent.SelectedValue
        Get
            Return SystemSettings.GetNumericValue()
        End Get
        Set(value As Integer)
            SystemSettings.SetNumericValue(value)
        End Set
    End Property

    ''' <summary>
    ''' Constant 0, independent of Value.
    ''' </summary>
    Public ReadOnly Property BooleanValue As Integer Implements Interfaces.IUpDownBooleanComponent.BooleanValue
        Get
            Return 0
        End Get
    End Property
End Class

''' <summary>
''' No registry access here; the flag lives entirely in SystemSettings, which reads and stores it.
''' </summary>
Public Class HelperFlagTweak
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("Remove Narrator", 6)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return SystemSettings.GetInternalFlag()
        End Get
        Set(value As Boolean)
            SystemSettings.SetInternalFlag(value)
        End Set
    End Property
End Class

''' <summary>
''' The on state is judged by comparing text, while the setter writes numbers; the getter and setter
''' must stay consistent through that conversion.
''' </summary>
Public Class MachineValueMatchTweak
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("When Turntabling Speed to Half", 5)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return StringTable.GetString("", 4)
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' GetValue is given Nothing as its default. Convert.ToString turns a missing value
            ' (Nothing) into an empty string and a stored DWORD such as 3 into "3"; that text is
            ' compared with the StringTable result.
            Return Convert.ToString(RegistryHelper2.GetValue(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("Software\DJControl\EmbeddedUISettings\TextColors", 6), StringTable.GetString("Base", 7), Nothing)) = StringTable.GetString("", 6)
        End Get
        Set(ByVal value As Boolean)
            ' On writes DWORD 1 and off writes DWORD 3, both to the same LocalMachine value.
            If value Then
                RegistryHelper2.SetValue(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("Software\DJControl\EmbeddedUISettings\TextColors", 3), StringTable.GetString("Base", 6), 1, Microsoft.Win32.RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("Software\DJControl\EmbeddedUISettings\TextColors", 4), StringTable.GetString("Base", 8), 3, Microsoft.Win32.RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class

''' <summary>
''' Like MachineAndUserFlagTweak, this needs both a CurrentUser and a LocalMachine value set to
''' count as on, and it writes both when toggled.
''' </summary>
Public Class DualHiveFlagTweak
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 2)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' AndAlso short-circuits, so the LocalMachine check runs only when the CurrentUser
            ' check is True.
            Return RegistryHelper2.CheckValue(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 6), StringTable.GetString("", 0), 0, True) AndAlso RegistryHelper2.CheckValue(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 1), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 4), StringTable.GetString("", 6), 1, Microsoft.Win32.RegistryValueKind.DWord)
                RegistryHelper2.SetValue(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 7), 1, Microsoft.Win32.RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("", 2), StringTable.GetString("", 2), 0, Microsoft.Win32.RegistryValueKind.DWord)
                RegistryHelper2.SetValue(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 5), 0, Microsoft.Win32.RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class

''' <summary>
''' Stores its state only under LocalMachine, writing DWORD 1 for on and 0 for off.
''' </summary>
Public Class MachineFlagTweak
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 1)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return Nothing
        End Get
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper2.CheckValue(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 6), 0, True)
        End Get
        Set(ByVal value As Boolean)
            If value Then
                RegistryHelper2.SetValue(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 8), 1, Microsoft.Win32.RegistryValueKind.DWord)
            Else
                RegistryHelper2.SetValue(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 1), 0, Microsoft.Win32.RegistryValueKind.DWord)
            End If
        End Set
    End Property
End Class

''' <summary>
''' Pairs an on/off switch for the timeout with a fixed list of timeout choices. The switch and the
''' chosen interval are stored separately in SystemSettings.
''' </summary>
Public Class IntervalOptionsComponent
    Implements Interfaces.ISelectBooleanComponent

    ''' <summary>
    ''' Filled once in the constructor and never replaced; the ReadOnly keyword stops reassignment
    ''' only, not changes to the elements.
    ''' </summary>
    Private ReadOnly m_data As Interfaces.IBooleanTweaker()

    Public Sub New()
        ' Values are milliseconds, e.g. 1 min = 60 × 1000 = 60000 and 5 days = 5 × 86400000 =
        ' 432000000, which still fits in Integer (max 2147483647). The 19 values are distinct, so
        ' at most one option can match the current timeout.
        Dim options As IntervalOption() = {
            New IntervalOption(0, StringTable.GetString("Never", 7), ""),
            New IntervalOption(60000, StringTable.GetString("1 min", 6), ""),
            New IntervalOption(300000, StringTable.GetString("5 min", 8), ""),
            New IntervalOption(600000, StringTable.GetString("10 min", 3), ""),
            New IntervalOption(900000, StringTable.GetString("15 min", 7), ""),
            New IntervalOption(1800000, StringTable.GetString("30 min", 2), ""),
            New IntervalOption(3600000, StringTable.GetString("1 hour", 7), ""),
            New IntervalOption(7200000, StringTable.GetString("2 hour", 1), ""),
            New IntervalOption(10800000, StringTable.GetString("3 hour", 5), ""),
            New IntervalOption(21600000, StringTable.GetString("6 hour", 8), ""),
            New IntervalOption(28800000, StringTable.GetString("8 hour", 8), ""),
            New IntervalOption(43200000, StringTable.GetString("12 hour", 0), ""),
            New IntervalOption(57600000, StringTable.GetString("16 hour", 4), ""),
            New IntervalOption(64800000, StringTable.GetString("18 hour", 8), ""),
            New IntervalOption(86400000, StringTable.GetString("1 day", 4), ""),
            New IntervalOption(172800000, StringTable.GetString("2 days", 7), ""),
            New IntervalOption(259200000, StringTable.GetString("3 days", 7), ""),
            New IntervalOption(345600000, StringTable.GetString("4 days", 6), ""),
            New IntervalOption(432000000, StringTable.GetString("5 days", 5), "")}

        ' An IntervalOption() array goes into an IBooleanTweaker() field through .NET array
        ' covariance; storing an element of any other IBooleanTweaker type into it would throw
        ' ArrayTypeMismatchException.
        m_data = options
    End Sub

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("Golden Arrows Selector", 1)
        End Get
    End Property

    Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' Turning this on or off does not change the stored timeout, and choosing an interval does not
    ''' change this switch.
    ''' </summary>
    Public Property Enabled As Boolean Implements Interfaces.ISelectBooleanComponent.Value
        Get
            Return SystemSettings.GetTimeoutEnabled()
        End Get
        Set(ByVal value As Boolean)
            SystemSettings.SetTimeoutEnabled(value)
        End Set
    End Property

    ''' <summary>
    ''' Returns the field itself, not a copy, so every caller sees the same option objects in list
    ''' order.
    ''' </summary>
    Public ReadOnly Property Options As Interfaces.IBooleanTweaker() Implements Interfaces.ISelectBooleanComponent.BoolVals
        Get
            Return m_data
        End Get
    End Property

    ''' <summary>
    ''' One entry in the timeout list. The label, description and millisecond value are fixed at
    ''' construction, and selection state is read live from SystemSettings.
    ''' </summary>
    Private Class IntervalOption
        Implements Interfaces.IBooleanTweaker

        Private m_name As String
        Private m_description As String
        Private m_value As Integer

        Public Sub New(value As Integer, name As String, description As String)
            m_name = name
            m_description = description
            m_value = value
        End Sub

        Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
            Get
                Return m_name
            End Get
        End Property

        Public ReadOnly Property Description As String Implements Interfaces.ITweaker.Description
            Get
                Return m_description
            End Get
        End Property

        ''' <summary>
        ''' Selected is True when the stored timeout equals this option's value; a timeout of
        ''' 120000, which is not in the list, leaves every option unselected.
        ''' </summary>
        Public Property Selected As Boolean Implements Interfaces.IBooleanTweaker.Value
            Get
                Return SystemSettings.GetTimeout() = m_value
            End Get
            Set(value As Boolean)
                ' Setting False does nothing, so an option is cleared only by selecting another
                ' one, which overwrites the shared timeout.
                If value Then
                    SystemSettings.SetTimeout(m_value)
                End If
            End Set
        End Property
    End Class
End Class
