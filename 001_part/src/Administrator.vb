' Fifteen on/off settings, each a class that reads and writes one Boolean registry value through
' RegistryHelper, with the key path, the value name and the display name all passed through
' StringTable.GetString. Callers are expected to use each class through IBooleanTweaker, where
' Enabled answers to Value, and Name and Description answer to ITweaker. Reading Enabled calls
' RegistryHelper.GetBoolean and assigning it calls RegistryHelper.SetBoolean, so nothing is cached
' and each read goes back to the registry. The classes share no state; RegistryBoolTweakTwo and
' RegistryBoolTweakTen invert the stored flag, and the other thirteen pass it through unchanged.
Imports Interfaces

''' <summary>
''' Ties Enabled directly to the LimitBlankPasswordUse value under the Lsa key in
''' HKEY_LOCAL_MACHINE; every class below repeats this shape with its own key, value and display
''' name.
''' </summary>
Public Class RegistryBoolTweakOne
    Implements IBooleanTweaker
    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("Administrator", 1)
        End Get
    End Property
    ''' <summary>
    ''' Backing field for Description; only the private setter in this class can assign it, so code
    ''' outside can read the description but not change it.
    ''' </summary>
    Private _Description As String
    Public Property Description As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    ''' <summary>
    ''' Called Enabled here but bound to IBooleanTweaker.Value, so code that holds the interface
    ''' reads and assigns it as Value.
    ''' </summary>
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' RegistryView.Registry32 selects the 32-bit view of the registry, which on 64-bit
            ' Windows can differ from the 64-bit view for redirected keys; the setter passes the
            ' same view, so reads and writes stay on one view.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("SYSTEM\CurrentControlSet\Services\Lsa", 3), StringTable.GetString("LimitBlankPasswordUse", 1), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            ' Passes Value to SetBoolean unchanged, so assigning True and then reading Enabled
            ' goes back through GetBoolean on the same key and view rather than returning a
            ' remembered value.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("SYSTEM\CurrentControlSet\Services\Lsa", 7), StringTable.GetString("LimitBlankPasswordUse", 8), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' The stored value is a Disabled flag, so this class reports the opposite of what it stores,
''' unlike RegistryBoolTweakOne.
''' </summary>
Public Class RegistryBoolTweakTwo
    Implements IBooleanTweaker
    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("Windows Error Reporting", 6)
        End Get
    End Property
    Private _Description As String
    Public Property Description As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' Not turns the stored Disabled flag into Enabled: a stored True reads back as Enabled
            ' = False, and a stored False reads back as Enabled = True.
            Return Not RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("SOFTWARE\Microsoft\Windows\Windows Error Reporting", 4), StringTable.GetString("Disabled", 6), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            ' Writes Not Value so the round trip holds: assigning Enabled = True stores False in
            ' Disabled, and the getter's Not turns that False back into True.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("SOFTWARE\Microsoft\Windows\Windows Error Reporting", 0), StringTable.GetString("Disabled", 1), Not Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Stores its flag under the Internet Explorer Main key; RegistryBoolTweakFour uses the same key
''' text with a different value name, so the two classes address sibling values under one key.
''' </summary>
Public Class RegistryBoolTweakThree
    Implements IBooleanTweaker
    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("Windows Explorer Sidebar", 0)
        End Get
    End Property
    Private _Description As String
    Public Property Description As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' Read from HKEY_LOCAL_MACHINE, so the result is machine-wide; the same holds for
            ' every class up to RegistryBoolTweakThirteen.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("SOFTWARE\Microsoft\Internet Explorer\Main", 2), StringTable.GetString("Windows Search Enabled", 2), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("SOFTWARE\Microsoft\Internet Explorer\Main", 4), StringTable.GetString("Windows Search Enabled", 5), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Shares its key text with RegistryBoolTweakThree but reads and writes the value named by the
''' Sidebar string, so toggling one class leaves the other's value untouched.
''' </summary>
Public Class RegistryBoolTweakFour
    Implements IBooleanTweaker
    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("Sidebar", 3)
        End Get
    End Property
    Private _Description As String
    Public Property Description As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' Passed straight through without Not, so a stored True means Enabled = True.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("SOFTWARE\Microsoft\Internet Explorer\Main", 2), StringTable.GetString("Sidebar", 4), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("SOFTWARE\Microsoft\Internet Explorer\Main", 5), StringTable.GetString("Sidebar", 1), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Same pattern as the classes above, but its key text begins with "Software" in mixed case.
''' </summary>
Public Class RegistryBoolTweakFive
    Implements IBooleanTweaker
    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("Windows Media Player - Enable Autoplay", 7)
        End Get
    End Property
    Private _Description As String
    Public Property Description As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' Writes under HKEY_LOCAL_MACHINE change the setting for every user of the machine,
            ' and assigning Enabled needs rights to write that hive.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("Software\Microsoft\MediaPlayer\Preferences", 4), StringTable.GetString("AutoStartEnabled", 2), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("Software\Microsoft\MediaPlayer\Preferences", 6), StringTable.GetString("AutoStartEnabled", 7), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Treats Win32PrioritySeparation as a Boolean even though the flag is only read and written
''' through GetBoolean and SetBoolean.
''' </summary>
Public Class RegistryBoolTweakSix
    Implements IBooleanTweaker
    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("Control Process Prioritization", 7)
        End Get
    End Property
    Private _Description As String
    Public Property Description As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' Whatever number is stored is reduced to True or False by GetBoolean, so Enabled can
            ' only report two states.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("SYSTEM\CurrentControlSet\Control\PriorityControl", 8), StringTable.GetString("Win32PrioritySeparation", 2), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            ' SetBoolean is given only a Boolean, so one of just two encodings is written, and a
            ' different number stored before the write is not carried over.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("SYSTEM\CurrentControlSet\Control\PriorityControl", 0), StringTable.GetString("Win32PrioritySeparation", 0), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Reads and writes the EnableLUA value; the key text differs only in letter case between the
''' getter and the setter.
''' </summary>
Public Class RegistryBoolTweakSeven
    Implements IBooleanTweaker
    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("Windows User Account Control", 6)
        End Get
    End Property
    Private _Description As String
    Public Property Description As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' The getter's key text is spelled with "SOFTWARE" and "System".
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\System", 7), StringTable.GetString("EnableLUA", 3), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            ' The setter's key text is spelled with "Software" and "system"; Windows registry key
            ' names are case-insensitive, so the two spellings address the same key as long as
            ' StringTable returns them as passed.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("Software\Microsoft\Windows\CurrentVersion\Policies\system", 1), StringTable.GetString("EnableLUA", 0), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Maps Enabled onto ClearPageFileAtShutdown under the Memory Management key, passed through
''' without inversion.
''' </summary>
Public Class RegistryBoolTweakEight
    Implements IBooleanTweaker
    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("Virtual Memory", 7)
        End Get
    End Property
    Private _Description As String
    Public Property Description As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' A stored True reads back as Enabled = True, and assigning False stores False through
            ' SetBoolean on the same view.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("SYSTEM\CurrentControlSet\Control\Session Manager\Memory Management", 1), StringTable.GetString("ClearPageFileAtShutdown", 3), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("SYSTEM\CurrentControlSet\Control\Session Manager\Memory Management", 8), StringTable.GetString("ClearPageFileAtShutdown", 8), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Maps Enabled onto fAllowToGetHelp under the Remote Assistance key without inversion.
''' </summary>
Public Class RegistryBoolTweakNine
    Implements IBooleanTweaker
    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("Remote Assistance", 1)
        End Get
    End Property
    Private _Description As String
    Public Property Description As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' Uses the 32-bit view like every other class here, so on 64-bit Windows it reads the
            ' same view that the setter writes.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("SYSTEM\CurrentControlSet\Control\Remote Assistance", 0), StringTable.GetString("fAllowToGetHelp", 6), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("SYSTEM\CurrentControlSet\Control\Remote Assistance", 4), StringTable.GetString("fAllowToGetHelp", 1), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Like RegistryBoolTweakTwo, it stores a deny flag, so Enabled is the inverse of the stored
''' fDenyTSConnections value.
''' </summary>
Public Class RegistryBoolTweakTen
    Implements IBooleanTweaker
    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("Remote Desktop", 0)
        End Get
    End Property
    Private _Description As String
    Public Property Description As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' A stored True (connections denied) reads back as Enabled = False; a stored False
            ' reads back as Enabled = True.
            Return Not RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("SYSTEM\CurrentControlSet\Control\Terminal Server", 3), StringTable.GetString("fDenyTSConnections", 2), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            ' Assigning Enabled = True writes False to fDenyTSConnections, and the getter's Not
            ' turns that back into True.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("SYSTEM\CurrentControlSet\Control\Terminal Server", 8), StringTable.GetString("fDenyTSConnections", 7), Not Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Maps Enabled onto the PerformSignatureValidationKeyValue value under the MessengerService key
''' without inversion.
''' </summary>
Public Class RegistryBoolTweakEleven
    Implements IBooleanTweaker
    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("Windows Live Messenger file transfers", 6)
        End Get
    End Property
    Private _Description As String
    Public Property Description As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' Passed straight through, so Enabled mirrors exactly what GetBoolean returns for this
            ' value.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("SOFTWARE\Microsoft\MessengerService", 4), StringTable.GetString("PerformSignatureValidationKeyValue", 1), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("SOFTWARE\Microsoft\MessengerService", 7), StringTable.GetString("PerformSignatureValidationKeyValue", 2), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Handles NoDriveTypeAutoRun only as a Boolean through GetBoolean and SetBoolean.
''' </summary>
Public Class RegistryBoolTweakTwelve
    Implements IBooleanTweaker
    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("Disk Cleanup Wizard", 6)
        End Get
    End Property
    Private _Description As String
    Public Property Description As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' Any stored number is reduced by GetBoolean to True or False, so distinctions between
            ' other stored numbers cannot be seen through Enabled.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\Explorer", 1), StringTable.GetString("NoDriveTypeAutoRun", 3), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            ' SetBoolean writes one of two encodings, so a different number stored before the
            ' write does not survive it.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\Explorer", 0), StringTable.GetString("NoDriveTypeAutoRun", 1), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Maps Enabled onto DetectionFrequencyEnabled under the WindowsUpdate AU policy key without
''' inversion.
''' </summary>
Public Class RegistryBoolTweakThirteen
    Implements IBooleanTweaker
    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("Automatic Updates", 7)
        End Get
    End Property
    Private _Description As String
    Public Property Description As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' Read from HKEY_LOCAL_MACHINE on the 32-bit view, the same view the setter writes.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("Software\Policies\Microsoft\Windows\WindowsUpdate\AU", 2), StringTable.GetString("DetectionFrequencyEnabled", 5), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.LocalMachine, StringTable.GetString("Software\Policies\Microsoft\Windows\WindowsUpdate\AU", 8), StringTable.GetString("DetectionFrequencyEnabled", 3), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Unlike the classes above, this one works in HKEY_CURRENT_USER, so it affects only the user the
''' process runs as.
''' </summary>
Public Class RegistryBoolTweakFourteen
    Implements IBooleanTweaker
    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("Keyboard indicators for toggle keys", 2)
        End Get
    End Property
    Private _Description As String
    Public Property Description As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' TimeToWaitBeforeAcceptance is read only as a Boolean, so whatever is stored is
            ' reduced by GetBoolean to True or False.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("Control Panel\Accessibility\Keyboard Response", 7), StringTable.GetString("TimeToWaitBeforeAcceptance", 1), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            ' Writing HKEY_CURRENT_USER does not need rights to the machine-wide hive, and a
            ' different number stored before the write is replaced by SetBoolean's encoding of a
            ' Boolean.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("Control Panel\Accessibility\Keyboard Response", 3), StringTable.GetString("TimeToWaitBeforeAcceptance", 6), Value, RegistryView.Registry32)
        End Set
    End Property
End Class

''' <summary>
''' Also works in HKEY_CURRENT_USER, mapping Enabled onto the Shadow value under the Cursors key
''' without inversion.
''' </summary>
Public Class RegistryBoolTweakFifteen
    Implements IBooleanTweaker
    Public ReadOnly Property Name As String Implements ITweaker.Name
        Get
            Return StringTable.GetString("Mouse pointer shadow", 1)
        End Get
    End Property
    Private _Description As String
    Public Property Description As String Implements ITweaker.Description
        Get
            Return Me._Description
        End Get
        Private Set(ByVal Value As String)
            Me._Description = Value
        End Set
    End Property
    Public Property Enabled As Boolean Implements IBooleanTweaker.Value
        Get
            ' A stored True reads back as Enabled = True; the change applies only to the current
            ' user's profile.
            Return RegistryHelper.GetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("Control Panel\Cursors", 7), StringTable.GetString("Shadow", 5), RegistryView.Registry32)
        End Get
        Set(ByVal Value As Boolean)
            ' Passes Value through unchanged on the same hive, key and view as the getter, so
            ' assigning and then reading returns what GetBoolean makes of the newly stored value.
            RegistryHelper.SetBoolean(Microsoft.Win32.Registry.CurrentUser, StringTable.GetString("Control Panel\Cursors", 6), StringTable.GetString("Shadow", 8), Value, RegistryView.Registry32)
        End Set
    End Property
End Class
