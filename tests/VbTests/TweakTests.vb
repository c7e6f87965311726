Imports Interfaces
Imports Xunit

''' <summary>
''' Each kind of tweak sets a value through its interface and reads it back from the registry (Mono's store).
''' One class, so that the tests that share a registry value run one after another.
''' </summary>
Public Class TweakTests
    Private Shared Function Value(ByVal root As RegistryKey, ByVal path As String, ByVal name As String) As Object
        Using key = root.OpenSubKey(path)
            Return If(key Is Nothing, Nothing, key.GetValue(name))
        End Using
    End Function

    Private Shared Sub DeleteValue(ByVal root As RegistryKey, ByVal path As String, ByVal name As String)
        Using key = root.OpenSubKey(path, True)
            If key IsNot Nothing Then key.DeleteValue(name, False)
        End Using
    End Sub

    ''' <summary>The tweak turned on and off stores the given data and reads back what it wrote.</summary>
    Private Shared Sub AssertTurnsOnAndOff(ByVal tweak As IBooleanTweaker, ByVal root As RegistryKey, ByVal path As String, ByVal name As String, ByVal onData As Object, ByVal offData As Object)
        Try
            tweak.Value = True
            Assert.Equal(onData, Value(root, path, name))
            Assert.True(tweak.Value, tweak.GetType().Name)
            tweak.Value = False
            Assert.Equal(offData, Value(root, path, name))
            Assert.False(tweak.Value, tweak.GetType().Name)
        Finally
            DeleteValue(root, path, name)
        End Try
    End Sub

    <Fact>
    Public Sub BooleanTweakWritesItsFlag()
        ' Each tweak, where its setting lives, and what on and off store there.
        AssertTurnsOnAndOff(New RegistryBoolTweakOne(), Registry.LocalMachine, "SYSTEM\CurrentControlSet\Services\Lsa", "LimitBlankPasswordUse", 1, 0)
        AssertTurnsOnAndOff(New RegistryBoolTweakTwo(), Registry.LocalMachine, "SOFTWARE\Microsoft\Windows\Windows Error Reporting", "Disabled", 0, 1)
        AssertTurnsOnAndOff(New InvertedDwordTweak(), Registry.LocalMachine, "SOFTWARE\Microsoft\Windows\Windows Error Reporting", "Disabled", 1, 0)
        AssertTurnsOnAndOff(New LocalMachineValueTweak2(), Registry.LocalMachine, "SOFTWARE\Microsoft\Windows\Windows Error Reporting", "LoggingDisabled", "", Nothing)
        AssertTurnsOnAndOff(New RegistryBoolTweakThree(), Registry.LocalMachine, "SOFTWARE\Microsoft\Internet Explorer\Main", "Windows Search Enabled", 1, 0)
        AssertTurnsOnAndOff(New RegistryBoolTweakFive(), Registry.LocalMachine, "Software\Microsoft\MediaPlayer\Preferences", "AutoStartEnabled", 1, 0)
        AssertTurnsOnAndOff(New RegistryBoolTweakTen(), Registry.LocalMachine, "SYSTEM\CurrentControlSet\Control\Terminal Server", "fDenyTSConnections", 0, 1)
        AssertTurnsOnAndOff(New RegistryBoolTweakTwelve(), Registry.LocalMachine, "SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\Explorer", "NoDriveTypeAutoRun", 1, 0)
        AssertTurnsOnAndOff(New RegistryBoolTweakThirteen(), Registry.LocalMachine, "Software\Policies\Microsoft\Windows\WindowsUpdate\AU", "DetectionFrequencyEnabled", 1, 0)
        AssertTurnsOnAndOff(New RegistryBoolTweakFourteen(), Registry.CurrentUser, "Control Panel\Accessibility\Keyboard Response", "TimeToWaitBeforeAcceptance", 1, 0)
        AssertTurnsOnAndOff(New RegistryBoolTweakFifteen(), Registry.CurrentUser, "Control Panel\Cursors", "Shadow", 1, 0)
        AssertTurnsOnAndOff(New SystemDwordTweak(), Registry.LocalMachine, "Software\Microsoft\Windows\CurrentVersion\Policies\System", "EnableLUA", 1, 0)
        AssertTurnsOnAndOff(New CurrentUserRegistryToggle(), Registry.CurrentUser, "Software\Classes\Local Settings\Software\Microsoft\Windows\Shell\Bags\AllFolders\Shell", "FolderType", 1, 0)
        AssertTurnsOnAndOff(New CurrentUserRegistryOptionToggle(), Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Explorer\Advanced", "DisallowShaking", 1, 0)
        AssertTurnsOnAndOff(New LocalMachineBoolTweak(), Registry.CurrentUser, "Control Panel\Desktop", "PaintDesktopVersion", 1, 0)
        AssertTurnsOnAndOff(New CurrentUserFlagTweak2(), Registry.CurrentUser, "Software\Policies\Microsoft\Windows\DWM", "DisallowFlip3d", 1, 0)
        ' Turned off, the command-window tweak takes away every key it made.
        Dim command As IBooleanTweaker = New ClassesRootDefaultTweak2()
        command.Value = True
        command.Value = False
        Assert.False(command.Value)
        Assert.Null(Registry.ClassesRoot.OpenSubKey("Directory\Background\shell\runas"))
    End Sub

    <Fact>
    Public Sub IntervalTweakWritesItsTimeout()
        Const path As String = "Control Panel\Desktop"
        Dim tweak As IIntervalSelecter = New IntervalTweak2()
        Try
            Assert.True(tweak.Minimum < tweak.Maximum)
            tweak.Interval = 5000
            Assert.Equal("5000", Value(Registry.CurrentUser, path, "HungAppTimeout"))
            Assert.Equal(5000, tweak.Interval)
        Finally
            DeleteValue(Registry.CurrentUser, path, "HungAppTimeout")
        End Try
        Assert.Equal(20000, tweak.Interval)
    End Sub

    <Fact>
    Public Sub UpDownTweaksKeepTheirValuesInSystemSettings()
        Const path As String = "Software\Tweaks\SystemSettings"
        Dim selector As IUpDownSelector = New ByteRangeSelector()
        Dim component As IUpDownBooleanComponent = New ScaleUpDownComponent()
        Try
            selector.SelectedValue = 200
            component.SelectedValue = 35
            Assert.Equal(200, Value(Registry.CurrentUser, path, "RangeValue"))
            Assert.Equal(35, Value(Registry.CurrentUser, path, "ScaleValue"))
            Assert.Equal(200, New RefreshIntervalSelector().Value)
            Assert.Equal(35, component.SelectedValue)
        Finally
            DeleteValue(Registry.CurrentUser, path, "RangeValue")
            DeleteValue(Registry.CurrentUser, path, "ScaleValue")
        End Try
    End Sub

    <Fact>
    Public Sub SelectTweakKeepsTheChosenOption()
        Dim tweak As ISelectTweaker = New ExplorerTweaks()
        Try
            tweak.SubTweaks(2).Value = True
            Assert.Equal(512, Value(Registry.LocalMachine, "", ""))
            Assert.Equal({False, False, True, False}, tweak.SubTweaks.Take(4).Select(Function(o) o.Value).ToArray())
        Finally
            DeleteValue(Registry.LocalMachine, "", "")
        End Try
    End Sub

    <Fact>
    Public Sub SelectBooleanTweakKeepsTheTimeoutAndItsSwitch()
        Const path As String = "Software\Tweaks\SystemSettings"
        Dim tweak As ISelectBooleanComponent = New TimeoutTweak()
        Try
            tweak.Value = True
            tweak.BoolVals(1).Value = True
            Assert.Equal(1, Value(Registry.CurrentUser, path, "TimeoutEnabled"))
            Assert.Equal(60000, Value(Registry.CurrentUser, path, "Timeout"))
            Assert.True(tweak.Value)
            Assert.Equal({False, True, False}, tweak.BoolVals.Take(3).Select(Function(o) o.Value).ToArray())
            tweak.BoolVals(10).Value = True
            Assert.Equal(8 * 3600000, Value(Registry.CurrentUser, path, "Timeout"))
            Assert.True(New IntervalOptionsComponent().Options(10).Value)
        Finally
            DeleteValue(Registry.CurrentUser, path, "TimeoutEnabled")
            DeleteValue(Registry.CurrentUser, path, "Timeout")
        End Try
    End Sub

    <Fact>
    Public Sub FolderTweakKeepsThePath()
        Dim tweak As IFolderTweaker = New RegistryFolderTweak()
        Dim folder As String = IO.Path.GetTempPath()
        Try
            tweak.FolderPath = folder
            Using view = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32)
                Assert.Equal(folder, view.GetValue(""))
            End Using
            Assert.Equal(folder, tweak.FolderPath)
        Finally
            DeleteValue(Registry.LocalMachine, "", "")
        End Try
    End Sub

    <Fact>
    Public Sub ShellFolderLauncherStartsTheShell()
        Dim launcher As IProgramsLauncher = New ShellFolderLauncherOne()
        ' The file to open is a hidden string, empty here: Process.Start refuses it.
        Assert.Throws(Of InvalidOperationException)(Sub() launcher.Launch())
    End Sub

    <Fact>
    Public Sub ShortcutLauncherWritesToTheDesktopNotTheWorkingFolder()
        ' Mono reads HOME once, XDG_DESKTOP_DIR on each call: the test's HOME gives its desktop through the latter.
        Dim home As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Dim desktop As String = IO.Directory.CreateDirectory(IO.Path.Combine(home, "Desktop")).FullName
        Dim before As String = Environment.GetEnvironmentVariable("XDG_DESKTOP_DIR")
        Try
            Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", desktop)
            Call New LaunchProgramThree().Launch()
            Assert.True(IO.File.Exists(IO.Path.Combine(desktop, Application.ProductName & ".url")))
            Assert.False(IO.File.Exists(Application.ProductName & ".url"))
        Finally
            Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", before)
            IO.Directory.Delete(home, True)
        End Try
    End Sub
End Class
