Imports System.IO
Imports Xunit

Public Class UtilityTests

    <Fact>
    Public Sub SettingsStoreKeepsAValueInTheRegistryAndTellsOfTheChange()
        Dim key As String = "VbTests." & Guid.NewGuid().ToString("N")
        Dim changedKey As String = Nothing
        Dim handler As EventHandler(Of CatalogChangedArgs) = Sub(sender, e) changedKey = e.GetKey()
        SettingsStore.AddChangedHandler(handler)
        Try
            SettingsStore.SetValue(key, FormWindowState.Maximized)
            SettingsStore.a()
            Assert.Equal(key, changedKey)
            Using store As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Tweaks")
                Assert.NotNull(store.GetValue(key))
            End Using
            Assert.Equal(FormWindowState.Maximized, SettingsStore.GetValue(key, FormWindowState.Normal))
            Assert.Equal(7, SettingsStore.GetValue(key, 7))
            Assert.Equal(DateTime.MinValue, SettingsStore.GetValue(key & ".unset", DateTime.MinValue))
        Finally
            RemoveHandler SettingsStore.Changed, handler
            Using store As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\Tweaks", True)
                store.DeleteValue(key, False)
            End Using
        End Try
    End Sub

    <Fact>
    Public Sub ErrorLoggerAppendsToItsLogFileAndSkipsIOErrors()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".log")
        ErrorLogger.Configure("VbTests", path, "", 0, "", "", "")
        Try
            ErrorLogger.LogMessage("first")
            ErrorLogger.WriteToEventLog(New InvalidOperationException())
            ErrorLogger.WriteToEventLog(New IOException())
            Assert.Equal(2, File.ReadAllLines(path).Length)
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub ByteSizeFormatterStaysWithinItsUnits()
        For Each size As Long In {1L, 1024L, 1025L, 1L << 50, Long.MaxValue}
            Assert.NotNull(ByteSizeFormatter.FormatByteSize(size))
        Next
        Assert.Equal("", ByteSizeFormatter.FormatByteSize(0L, True))
    End Sub

    <Fact>
    Public Sub NumericColumnComparerOrdersByNumberBothWays()
        Dim nine As New ListViewItem({"x", "9"}), ten As New ListViewItem({"x", "10"}), hundred As New ListViewItem({"x", "100"})
        Dim up As New NumericColumnComparer(1, True), down As New NumericColumnComparer(1, False)
        Assert.Equal(Math.Sign(up.Compare(nine, ten)), Math.Sign(up.Compare(ten, hundred)))
        Assert.Equal(-Math.Sign(up.Compare(nine, ten)), Math.Sign(down.Compare(nine, ten)))
        Assert.NotEqual(0, up.Compare(New ListViewItem({"x", "abc"}), New ListViewItem({"x", "abd"})))
    End Sub

    <Fact>
    Public Sub StringColumnComparerOrdersByItsColumnBothWays()
        Dim first As New ListViewItem({"b", "a"}), second As New ListViewItem({"a", "b"})
        Assert.True(New StringColumnComparer(1, True).Compare(first, second) < 0)
        Assert.True(New StringColumnComparer(1, False).Compare(first, second) > 0)
    End Sub

    <Fact>
    Public Sub GetParentKeyOpensTheParentInTheKeysOwnHive()
        Dim path As String = "Software\VbTests." & Guid.NewGuid().ToString("N")
        Registry.CurrentUser.CreateSubKey(path & "\child").Close()
        Try
            Using child As RegistryKey = Registry.CurrentUser.OpenSubKey(path & "\child"), parent As RegistryKey = child.GetParentKey()
                Assert.Equal(Registry.CurrentUser.Name & "\" & path, parent.Name.TrimEnd("\"c), ignoreCase:=True)
            End Using
        Finally
            Registry.CurrentUser.DeleteSubKeyTree(path)
        End Try
    End Sub

    <Fact>
    Public Sub EntityMapperDropsRegistryRecordsItCannotName()
        Dim path As String = "Software\VbTests." & Guid.NewGuid().ToString("N")
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(path)
            key.SetValue("DisplayName", "Test program")
            key.SetValue("EstimatedSize", 42, RegistryValueKind.DWord)
        End Using
        Try
            Dim record As New RawRecord With {.Name = path}
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(path)
                record.Entries = key.GetValueNames().Where(Function(n) key.GetValueKind(n) = RegistryValueKind.String).Select(Function(n) New StringEntry With {.Key = n, .Value = CStr(key.GetValue(n))}).ToArray()
                record.NumericEntries = key.GetValueNames().Where(Function(n) key.GetValueKind(n) = RegistryValueKind.DWord).Select(Function(n) New NumericEntry With {.Name = n, .Value = CLng(key.GetValue(n))}).ToArray()
            End Using
            ' The value names EntityMapper asks for are hidden strings, empty here: the record has no name it can read.
            Assert.Empty(EntityMapper.ToRecords({record}))
        Finally
            Registry.CurrentUser.DeleteSubKeyTree(path)
        End Try
    End Sub
End Class
