' Exposes registry-backed settings as ITweaker objects that read and write values under
' HKEY_LOCAL_MACHINE through RegistryHelper, always in the 32-bit registry view, with every key
' and value name fetched from StringTable by index. CompositeRegistryTweak folds six integer
' values into one Boolean and writes one flag back to six places. FolderPathTweak returns the
' string from the first key it finds and writes one string to six places. The six Feature classes
' each map one Boolean to a single read and a single write. The classes share no fields; their
' Value and FolderPath getters query the registry on every call, so nothing is cached between a
' write and a later read.
Imports Interfaces

''' <summary>
''' Boolean tweak whose state is spread over six integer registry values: the getter sums what it
''' can reach and the setter stamps the same 1 or 0 into all six.
''' </summary>
Public Class CompositeRegistryTweak
    Implements IBooleanTweaker
#Region "Properties"
    ''' <summary>
    ''' Backing field for Description, assigned only through the private setter; it starts as
    ''' Nothing.
    ''' </summary>
    Private _description As String

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            ' Resolved from StringTable index 2 on each call rather than stored, the same index
            ' FolderPathTweak.Name asks for.
            Return StringTable.GetString("", 2)
        End Get
    End Property

    Public Property Description As String Implements ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    ''' <summary>
    ''' Because Registry32 is passed everywhere, on 64-bit Windows these reads and writes go to the
    ''' 32-bit view of the registry, not the native 64-bit view.
    ''' </summary>
    Public Property AllKeysApplied As Boolean Implements IBooleanTweaker.Value
        Get
            ' Running sum of the integer values read; it stays 0 if the first key check fails.
            Dim total As Integer = 0
            ' The checks are nested, so each read runs only when its own key check and every outer
            ' check succeeded; the first failed check ends the chain and keeps the sum gathered so
            ' far.
            If RegistryHelper.KeyExists(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), RegistryView.Registry32) Then
                ' What is added when the value itself is absent depends on
                ' RegistryHelper.GetValue, which is not defined here.
                total += RegistryHelper.GetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 5), RegistryView.Registry32)
                If RegistryHelper.KeyExists(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 4), RegistryView.Registry32) Then
                    total += RegistryHelper.GetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 3), RegistryView.Registry32)
                    ' Third level: reached only when the first two key checks both passed.
                    If RegistryHelper.KeyExists(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 5), RegistryView.Registry32) Then
                        total += RegistryHelper.GetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 0), RegistryView.Registry32)
                        If RegistryHelper.KeyExists(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 1), RegistryView.Registry32) Then
                            total += RegistryHelper.GetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 6), RegistryView.Registry32)
                            ' Fifth level: the read below repeats the same StringTable indices (8,
                            ' 0) as the third-level read.
                            If RegistryHelper.KeyExists(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), RegistryView.Registry32) Then
                                total += RegistryHelper.GetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 0), RegistryView.Registry32)
                                If RegistryHelper.KeyExists(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 4), RegistryView.Registry32) Then
                                    total += RegistryHelper.GetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 1), RegistryView.Registry32)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Requires an exact sum of 4, not a minimum: if four reads return 1 and the rest 0 the
            ' result is True, but if all six return 1 the sum is 6 and the getter returns False.
            Return total = 4
        End Get
        Set(value As Boolean)
            ' Maps the Boolean to the integer written: True gives 1, False gives 0.
            Dim data As Integer = 0
            If value Then
                data = 1
            End If
            ' The six writes run unconditionally and in this order, with no key checks; if one
            ' throws, the earlier writes stay in the registry and the later ones are skipped.
            RegistryHelper.SetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 8), data, RegistryView.Registry32)
            RegistryHelper.SetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 1), data, RegistryView.Registry32)
            RegistryHelper.SetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 3), data, RegistryView.Registry32)
            RegistryHelper.SetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 5), data, RegistryView.Registry32)
            RegistryHelper.SetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 0), data, RegistryView.Registry32)
            RegistryHelper.SetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 2), data, RegistryView.Registry32)
        End Set
    End Property
#End Region
#Region "Methods"
    ''' <summary>
    ''' Nothing to initialize; all state lives in the registry.
    ''' </summary>
    Public Sub New()

    End Sub
#End Region
End Class

''' <summary>
''' String tweak for a folder path that reads from the first of several registry locations found and
''' writes the same path to six locations.
''' </summary>
Public Class FolderPathTweak
    Implements IFolderTweaker
#Region "Properties"
    ''' <summary>
    ''' Backing field for Description, set only by the private setter and Nothing until then.
    ''' </summary>
    Private _description As String

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("", 2)
        End Get
    End Property

    Public Property Description As String Implements ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    ''' <summary>
    ''' Probes keys in a fixed order and returns the string value tied to the first key that exists;
    ''' the earlier checks take priority over the later ones.
    ''' </summary>
    Public Property FolderPath As String Implements IFolderTweaker.FolderPath
        Get
            If RegistryHelper.KeyExists(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 2), RegistryView.Registry32) Then
                ' Returning here means none of the later key checks or reads run once one check
                ' succeeds.
                Return RegistryHelper.GetValue(Of String)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 8), RegistryView.Registry32)
            End If
            If RegistryHelper.KeyExists(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), RegistryView.Registry32) Then
                Return RegistryHelper.GetValue(Of String)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 8), RegistryView.Registry32)
            End If
            If RegistryHelper.KeyExists(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), RegistryView.Registry32) Then
                Return RegistryHelper.GetValue(Of String)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 2), RegistryView.Registry32)
            End If
            ' Passes the same StringTable index (2) to KeyExists as the first check, with a
            ' different value read below.
            If RegistryHelper.KeyExists(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 2), RegistryView.Registry32) Then
                Return RegistryHelper.GetValue(Of String)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 8), RegistryView.Registry32)
            End If
            If RegistryHelper.KeyExists(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 1), RegistryView.Registry32) Then
                Return RegistryHelper.GetValue(Of String)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 1), RegistryView.Registry32)
            End If
            If RegistryHelper.KeyExists(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 2), RegistryView.Registry32) Then
                Return RegistryHelper.GetValue(Of String)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 4), RegistryView.Registry32)
            End If
            ' Fallback when no key check succeeds; callers cannot tell this apart from a stored
            ' empty string.
            Return ""
        End Get
        Set(value As String)
            ' Writes the identical value to six key/value pairs without checking that the keys
            ' exist; an exception in any write leaves the earlier ones applied.
            RegistryHelper.SetValue(Of String)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 5), value, RegistryView.Registry32)
            RegistryHelper.SetValue(Of String)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 4), value, RegistryView.Registry32)
            RegistryHelper.SetValue(Of String)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 8), value, RegistryView.Registry32)
            RegistryHelper.SetValue(Of String)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 6), value, RegistryView.Registry32)
            RegistryHelper.SetValue(Of String)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 8), value, RegistryView.Registry32)
            RegistryHelper.SetValue(Of String)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 3), value, RegistryView.Registry32)
        End Set
    End Property
#End Region
#Region "Methods"
    ''' <summary>
    ''' Nothing to initialize; the path is read from and written to the registry on demand.
    ''' </summary>
    Public Sub New()

    End Sub
#End Region
End Class


''' <summary>
''' Boolean tweak backed by one registry value, read through RegistryHelper.GetBoolean and written
''' through SetBoolean.
''' </summary>
Public Class FeatureOneTweak
    Implements IBooleanTweaker
    ''' <summary>
    ''' Backing field for Description, written only by the private setter.
    ''' </summary>
    Private _description As String

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            ' Name comes from StringTable index 4 on each call.
            Return StringTable.GetString("", 4)
        End Get
    End Property

    Public Property Description As String Implements ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    ''' <summary>
    ''' The read and the write take their key and value names from separate StringTable lookups (3/7
    ''' for reading, 7/8 for writing).
    ''' </summary>
    Public Property IsFeatureOneEnabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 7), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            ' Passes the Boolean straight to SetBoolean; how it is stored is up to RegistryHelper.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 8), value, RegistryView.Registry32)
        End Set
    End Property

    Public Sub New()

    End Sub
End Class


''' <summary>
''' Boolean tweak over one registry value, with the same structure as FeatureOneTweak.
''' </summary>
Public Class FeatureTwoTweak
    Implements IBooleanTweaker
    Private _description As String

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            ' Asks StringTable for index 7, the same index FeatureSixTweak.Name uses.
            Return StringTable.GetString("", 7)
        End Get
    End Property

    Public Property Description As String Implements ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    ''' <summary>
    ''' Reads with indices 8/0 and writes with indices 4/5, each call going straight to the 32-bit
    ''' LocalMachine view.
    ''' </summary>
    Public Property IsFeatureTwoEnabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 0), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 5), value, RegistryView.Registry32)
        End Set
    End Property

    Public Sub New()

    End Sub
End Class


''' <summary>
''' Boolean tweak over one registry value, with the same read/write split as the other Feature
''' classes.
''' </summary>
Public Class FeatureThreeTweak
    Implements IBooleanTweaker
    Private _description As String

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            ' Name is looked up from StringTable index 6 each time it is read.
            Return StringTable.GetString("", 6)
        End Get
    End Property

    Public Property Description As String Implements ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    ''' <summary>
    ''' Reads via indices 0/5 and writes via indices 6/8; no value is kept in the object between
    ''' calls.
    ''' </summary>
    Public Property IsFeatureThreeEnabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 5), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 8), value, RegistryView.Registry32)
        End Set
    End Property

    Public Sub New()

    End Sub
End Class


''' <summary>
''' Boolean tweak over one registry value under LocalMachine.
''' </summary>
Public Class FeatureFourTweak
    Implements IBooleanTweaker
    Private _description As String

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            ' Name uses StringTable index 1.
            Return StringTable.GetString("", 1)
        End Get
    End Property

    Public Property Description As String Implements ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    ''' <summary>
    ''' Both the read and the write use key index 3; only the value index differs (3 for reading, 2
    ''' for writing).
    ''' </summary>
    Public Property IsFeatureFourEnabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 3), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 2), value, RegistryView.Registry32)
        End Set
    End Property

    Public Sub New()

    End Sub
End Class


''' <summary>
''' Boolean tweak over one registry value, using the same GetBoolean/SetBoolean pattern.
''' </summary>
Public Class FeatureFiveTweak
    Implements IBooleanTweaker
    Private _description As String

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            ' Name uses StringTable index 3.
            Return StringTable.GetString("", 3)
        End Get
    End Property

    Public Property Description As String Implements ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    ''' <summary>
    ''' Reads with indices 4/1 and writes with indices 5/8 through RegistryHelper's Boolean helpers.
    ''' </summary>
    Public Property IsFeatureFiveEnabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 4), StringTable.GetString("", 1), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 8), value, RegistryView.Registry32)
        End Set
    End Property

    Public Sub New()

    End Sub
End Class


''' <summary>
''' Boolean tweak over one registry value, the last of the single-value Feature classes.
''' </summary>
Public Class FeatureSixTweak
    Implements IBooleanTweaker
    Private _description As String

    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            ' Uses StringTable index 7, as FeatureTwoTweak.Name does.
            Return StringTable.GetString("", 7)
        End Get
    End Property

    Public Property Description As String Implements ITweaker.Description
        Get
            Return _description
        End Get
        Private Set(value As String)
            _description = value
        End Set
    End Property

    ''' <summary>
    ''' Reads with indices 6/0 and writes with indices 0/8, always in the 32-bit registry view.
    ''' </summary>
    Public Property IsFeatureSixEnabled As Boolean Implements IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 0), RegistryView.Registry32)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 8), value, RegistryView.Registry32)
        End Set
    End Property

    ''' <summary>
    ''' Nothing to initialize; all state lives in the registry.
    ''' </summary>
    Public Sub New()

    End Sub
End Class
