' Each class is one on/off setting that callers read and write through the IBooleanTweaker Value
' member, backed by registry data under HKEY_LOCAL_MACHINE in the default registry view. Every
' display name, key path and value name comes from StringTable.GetString by index, so no class
' holds a literal path. No class caches state; each get and set goes through RegistryHelper, so a
' read reflects the registry at that moment. Most classes use the GetBoolean and SetBoolean pair,
' two use GetFlag and SetFlag with extra string arguments, and two write integer codes with
' SetValue(Of Integer) after a conditional earlier write.
Imports Microsoft.Win32

''' <summary>
''' A registry-backed toggle. The classes below share this shape and differ only in which
''' StringTable indices feed the name, key and value, and in which RegistryHelper calls carry the
''' state.
''' </summary>
Public Class RegistryToggleTweak012
    Implements Interfaces.IBooleanTweaker

    ''' <summary>
    ''' The display name is looked up on every read rather than stored, so it follows whatever
    ''' StringTable returns at that time.
    ''' </summary>
    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 8)
        End Get
    End Property

    ''' <summary>
    ''' Backing field for Description. Only the class itself can assign it, through the private
    ''' setter.
    ''' </summary>
    Private _description As String
    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(ByVal value As String)
            _description = value
        End Set
    End Property

    ''' <summary>
    ''' Implements IBooleanTweaker.Value under the name IsEnabled. Code holding the interface sees
    ''' Value, while code holding the class sees IsEnabled.
    ''' </summary>
    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' RegistryView.Default means that on a 64-bit system the view follows the bitness of
            ' the running process instead of being forced to the 32-bit or 64-bit view.
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 7), RegistryView.Default)
        End Get
        Set(ByVal value As Boolean)
            ' The Boolean is passed straight to SetBoolean, which decides how it is stored.
            ' Writing under HKEY_LOCAL_MACHINE generally requires administrative rights.
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 8), value, RegistryView.Default)
        End Set
    End Property

End Class

''' <summary>
''' Same toggle shape, but the state goes through the flag helpers, which take more string arguments
''' than the boolean helpers.
''' </summary>
Public Class RegistryToggleTweak022
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 1)
        End Get
    End Property

    Private _description As String
    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' GetFlag receives a key, a value name and a third string from StringTable index 0,
            ' and its result is returned unchanged as the enabled state.
            Return RegistryHelper.GetFlag(Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 6), StringTable.GetString("", 0), RegistryView.Default)
        End Get
        Set(ByVal value As Boolean)
            ' SetFlag takes the key and value name, then the Boolean, then two further table
            ' strings before the view. The argument order therefore differs from GetFlag, which
            ' has one extra string placed just before the view.
            RegistryHelper.SetFlag(Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 2), value, StringTable.GetString("", 2), StringTable.GetString("", 0), RegistryView.Default)
        End Set
    End Property

End Class

''' <summary>
''' Plain boolean toggle. Its display name comes from index 3, the same index RegistryToggleTweak132
''' uses, so both report the same name.
''' </summary>
Public Class RegistryToggleTweak032
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 3)
        End Get
    End Property

    Private _description As String
    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Read path: GetBoolean on HKEY_LOCAL_MACHINE with key and value names from table
            ' indices 5 and 8.
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 8), RegistryView.Default)
        End Get
        Set(ByVal value As Boolean)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 5), value, RegistryView.Default)
        End Set
    End Property

End Class

''' <summary>
''' Plain boolean toggle whose display name comes from StringTable index 0.
''' </summary>
Public Class RegistryToggleTweak042
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 0)
        End Get
    End Property

    Private _description As String
    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 3), RegistryView.Default)
        End Get
        Set(ByVal value As Boolean)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 0), value, RegistryView.Default)
        End Set
    End Property

End Class

''' <summary>
''' Plain boolean toggle. It shares display-name index 6 with RegistryToggleTweak052's sibling
''' RegistryToggleTweak112.
''' </summary>
Public Class RegistryToggleTweak052
    Implements Interfaces.IBooleanTweaker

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
        Private Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 7), RegistryView.Default)
        End Get
        Set(ByVal value As Boolean)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 4), value, RegistryView.Default)
        End Set
    End Property

End Class

''' <summary>
''' The second flag-based toggle, built like RegistryToggleTweak022 but with its own indices.
''' </summary>
Public Class RegistryToggleTweak062
    Implements Interfaces.IBooleanTweaker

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
        Private Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetFlag(Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 6), StringTable.GetString("", 2), RegistryView.Default)
        End Get
        Set(ByVal value As Boolean)
            ' Both trailing SetFlag strings come from index 2, so the same table entry fills both
            ' extra arguments.
            RegistryHelper.SetFlag(Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 1), value, StringTable.GetString("", 2), StringTable.GetString("", 2), RegistryView.Default)
        End Set
    End Property

End Class

''' <summary>
''' Plain boolean toggle. Index 5 supplies its name, as it does for RegistryToggleTweak082 and
''' RegistryToggleTweak142, so all three show the same display name.
''' </summary>
Public Class RegistryToggleTweak072
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 5)
        End Get
    End Property

    Private _description As String
    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 7), RegistryView.Default)
        End Get
        Set(ByVal value As Boolean)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 5), value, RegistryView.Default)
        End Set
    End Property

End Class

''' <summary>
''' Plain boolean toggle that shares name index 5 with the class above.
''' </summary>
Public Class RegistryToggleTweak082
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 5)
        End Get
    End Property

    Private _description As String
    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 3), RegistryView.Default)
        End Get
        Set(ByVal value As Boolean)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 4), value, RegistryView.Default)
        End Set
    End Property

End Class

''' <summary>
''' The enabled state is the inverse of a stored boolean, and the setter writes integer codes
''' instead of passing a Boolean.
''' </summary>
Public Class RegistryToggleTweak092
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 2)
        End Get
    End Property

    Private _description As String
    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Not inverts the helper result. A value that GetBoolean reads as True reports the
            ' toggle as disabled, and one read as False reports it as enabled.
            Return Not RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 6), RegistryView.Default)
        End Get
        Set(ByVal value As Boolean)

            ' The existence check runs before the main write. When the tested value is present, an
            ' integer 3 is written first. When it is absent, no extra write happens.
            If RegistryHelper.ValueExists(Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 2), RegistryView.Default) Then
                RegistryHelper.SetValue(Of Integer)(Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 6), 3, RegistryView.Default)
            End If

            ' Enabled writes 2 and disabled writes 1. For example, setting True stores 2 and
            ' setting False stores 1, through SetValue(Of Integer).
            RegistryHelper.SetValue(Of Integer)(Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 7), If(value, 2, 1), RegistryView.Default)

        End Set
    End Property

End Class

''' <summary>
''' Integer-code toggle like the class above, but its getter is not inverted and it uses different
''' codes.
''' </summary>
Public Class RegistryToggleTweak102
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 8)
        End Get
    End Property

    Private _description As String
    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' The helper result is the enabled state directly, with no Not applied here.
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 1), RegistryView.Default)
        End Get
        Set(ByVal value As Boolean)

            ' Same guarded pre-write as the previous class. If the tested value exists, 3 is
            ' written to a value under the key from index 7 before the main write.
            If RegistryHelper.ValueExists(Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 0), RegistryView.Default) Then
                RegistryHelper.SetValue(Of Integer)(Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 2), 3, RegistryView.Default)
            End If

            ' Enabled writes 0 and disabled writes 2. Setting True stores 0 and setting False
            ' stores 2, so this pair of codes differs from the 2 and 1 used above.
            RegistryHelper.SetValue(Of Integer)(Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 4), If(value, 0, 2), RegistryView.Default)

        End Set
    End Property

End Class

''' <summary>
''' Plain boolean toggle that shares name index 6 with RegistryToggleTweak052.
''' </summary>
Public Class RegistryToggleTweak112
    Implements Interfaces.IBooleanTweaker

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
        Private Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 5), RegistryView.Default)
        End Get
        Set(ByVal value As Boolean)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 1), value, RegistryView.Default)
        End Set
    End Property

End Class

''' <summary>
''' Plain boolean toggle. Its display name comes from index 2, as in RegistryToggleTweak092.
''' </summary>
Public Class RegistryToggleTweak122
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 2)
        End Get
    End Property

    Private _description As String
    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 4), RegistryView.Default)
        End Get
        Set(ByVal value As Boolean)
            ' The setter takes both the key and the value name from index 7.
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 7), value, RegistryView.Default)
        End Set
    End Property

End Class

''' <summary>
''' Plain boolean toggle that shares name index 3 with RegistryToggleTweak032.
''' </summary>
Public Class RegistryToggleTweak132
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 3)
        End Get
    End Property

    Private _description As String
    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 3), RegistryView.Default)
        End Get
        Set(ByVal value As Boolean)
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 0), value, RegistryView.Default)
        End Set
    End Property

End Class

''' <summary>
''' Plain boolean toggle, the third class whose display name comes from index 5.
''' </summary>
Public Class RegistryToggleTweak142
    Implements Interfaces.IBooleanTweaker

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 5)
        End Get
    End Property

    Private _description As String
    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(ByVal value As String)
            _description = value
        End Set
    End Property

    Public Property IsEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 2), RegistryView.Default)
        End Get
        Set(ByVal value As Boolean)
            ' Write path: SetBoolean with key and value names from table indices 6 and 4, in the
            ' default view like every other class here.
            RegistryHelper.SetBoolean(Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 4), value, RegistryView.Default)
        End Set
    End Property

End Class
