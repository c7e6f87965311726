' Exposes a set of on/off switches stored under HKEY_LOCAL_MACHINE through the ITweaker and
' IBooleanTweaker contracts, so callers can list each switch by Name and read or flip it through
' one Boolean property. The first five classes each tie that Boolean to a single registry value
' through RegistryHelper.GetBoolean and SetBoolean, taking the key path and value name from
' StringTable by index. The last class spans several integer values: it adds up what it can read
' and reports on only when the sum matches, and it writes the same 1 or 0 to every pair it
' controls. Each registry call asks for the 64-bit view, and registry state is read fresh on every
' get rather than kept in a field.
Imports Microsoft.Win32

''' <summary>
''' A get of Enabled always goes back to the registry, so a change made outside this program shows
''' up on the next read.
''' </summary>
Public Class RegistryToggleTweakOne2
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    ''' <summary>
    ''' Backing store for Description; only code inside this class can assign it, because the
    ''' property setter is Private.
    ''' </summary>
    Private descriptionValue As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            ' The display name is looked up in StringTable on every get, so it follows whatever
            ' text the table holds for that slot.
            Return StringTable.GetString("", 8)
        End Get
    End Property

    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return descriptionValue
        End Get
        Private Set(value As String)
            descriptionValue = value
        End Set
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' HKLM is the hive and RegistryView.Registry64 asks the helper for the 64-bit view;
            ' the key path and value name are the StringTable entries at the given indices.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 1), RegistryView.Registry64)
        End Get
        Set(value As Boolean)
            ' The incoming Boolean is handed to SetBoolean as is; how it becomes registry data is
            ' decided by RegistryHelper.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 1), value, RegistryView.Registry64)
        End Set
    End Property
End Class

''' <summary>
''' Same shape as the first toggle; only the StringTable slots for the name, key path and value name
''' differ.
''' </summary>
Public Class RegistryToggleTweakTwo2
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Private descriptionValue As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 0)
        End Get
    End Property

    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return descriptionValue
        End Get
        Private Set(value As String)
            descriptionValue = value
        End Set
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Converting the stored data to True or False is left to RegistryHelper.GetBoolean.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 8), RegistryView.Registry64)
        End Get
        Set(value As Boolean)
            ' Passes the new state and the 64-bit view straight through to the helper.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 2), StringTable.GetString("", 2), value, RegistryView.Registry64)
        End Set
    End Property
End Class

''' <summary>
''' Another single-value toggle built the same way, with its own StringTable slots.
''' </summary>
Public Class RegistryToggleTweakThree2
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Private descriptionValue As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 4)
        End Get
    End Property

    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return descriptionValue
        End Get
        Private Set(value As String)
            descriptionValue = value
        End Set
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' Like the other toggles, this reads the 64-bit view of HKLM on every get.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 0), StringTable.GetString("", 8), RegistryView.Registry64)
        End Get
        Set(value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 1), value, RegistryView.Registry64)
        End Set
    End Property
End Class

''' <summary>
''' Single-value toggle whose name comes from StringTable slot 8.
''' </summary>
Public Class RegistryToggleTweakFour2
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Private descriptionValue As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 8)
        End Get
    End Property

    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return descriptionValue
        End Get
        Private Set(value As String)
            descriptionValue = value
        End Set
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 0), RegistryView.Registry64)
        End Get
        Set(value As Boolean)
            ' Writes the requested state through SetBoolean on the 64-bit view of HKLM.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 4), value, RegistryView.Registry64)
        End Set
    End Property
End Class

''' <summary>
''' Single-value toggle following the same read and write pattern as the four classes above.
''' </summary>
Public Class RegistryToggleTweakFive2
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Private descriptionValue As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 4)
        End Get
    End Property

    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return descriptionValue
        End Get
        Private Set(value As String)
            descriptionValue = value
        End Set
    End Property

    Public Property Enabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 6), RegistryView.Registry64)
        End Get
        Set(value As Boolean)
            ' A False value is written just as a True one is, so the helper receives every change.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 7), value, RegistryView.Registry64)
        End Set
    End Property
End Class

''' <summary>
''' Unlike the single-value toggles, this switch covers several HKLM values at once and treats them
''' as one group.
''' </summary>
Public Class RegistryFlagSetTweak
    Implements Interfaces.IBooleanTweaker, Interfaces.ITweaker

    Private descriptionValue As String

    Public ReadOnly Property Name As String Implements Interfaces.ITweaker.Name
        Get
            Return StringTable.GetString("", 5)
        End Get
    End Property

    Public Property Description As String Implements Interfaces.ITweaker.Description
        Get
            Return descriptionValue
        End Get
        Private Set(value As String)
            descriptionValue = value
        End Set
    End Property

    ''' <summary>
    ''' The getter walks a chain of KeyExists checks, adding each integer it reads, and the setter
    ''' pushes one number to all of its pairs.
    ''' </summary>
    Public Property AllEnabled As Boolean Implements Interfaces.IBooleanTweaker.Value
        Get
            ' total starts at 0, so if the first key is missing nothing is read and the getter
            ' returns False.
            Dim total As Integer = 0
            ' Each KeyExists test guards its read and everything nested inside it, so the first
            ' missing key ends the chain and deeper values are never added.
            If RegistryHelper.KeyExists(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 4), RegistryView.Registry64) Then
                total += RegistryHelper.GetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 4), RegistryView.Registry64)
                If RegistryHelper.KeyExists(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 5), RegistryView.Registry64) Then
                    total += RegistryHelper.GetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 3), RegistryView.Registry64)
                    If RegistryHelper.KeyExists(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), RegistryView.Registry64) Then
                        total += RegistryHelper.GetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 6), StringTable.GetString("", 0), RegistryView.Registry64)
                        If RegistryHelper.KeyExists(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 2), RegistryView.Registry64) Then
                            total += RegistryHelper.GetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 6), RegistryView.Registry64)
                            If RegistryHelper.KeyExists(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 5), RegistryView.Registry64) Then
                                total += RegistryHelper.GetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 2), RegistryView.Registry64)
                                If RegistryHelper.KeyExists(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 6), RegistryView.Registry64) Then
                                    total += RegistryHelper.GetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 7), StringTable.GetString("", 3), RegistryView.Registry64)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' Only a sum of exactly 4 counts as on; for example, four reads of 1 with the fifth
            ' key missing give 4 and True, while a chain that stops after three reads of 1 gives 3
            ' and False.
            Return total = 4
        End Get
        Set(value As Boolean)
            ' True becomes 1 and False stays 0, and that one number is written to every pair
            ' below.
            Dim data As Integer = 0
            If value Then
                data = 1
            End If
            ' The writes run in order and nothing undoes them, so if a call throws partway, the
            ' values already written keep their new data.
            RegistryHelper.SetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 8), StringTable.GetString("", 2), data, RegistryView.Registry64)
            RegistryHelper.SetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 8), data, RegistryView.Registry64)
            RegistryHelper.SetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 4), data, RegistryView.Registry64)
            RegistryHelper.SetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 5), StringTable.GetString("", 8), data, RegistryView.Registry64)
            RegistryHelper.SetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 1), StringTable.GetString("", 4), data, RegistryView.Registry64)
            RegistryHelper.SetValue(Of Integer)(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("", 3), StringTable.GetString("", 1), data, RegistryView.Registry64)
        End Set
    End Property
End Class
