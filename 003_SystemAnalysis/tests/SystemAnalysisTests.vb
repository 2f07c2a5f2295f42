''' <summary>
''' The form as the host shows it, on a made-up machine: HARDWARE_ROOT points the hardware stand-in
''' at /proc and /sys files written here (the logical disks are this machine's drives), and Mono's
''' machine registry (test.sh gives the run a throwaway one) holds a DigitalProductId.
''' </summary>
Public Class SystemAnalysisTests
    Const KeyPath As String = "HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows NT\CurrentVersion\"

    Shared Sub New()
        Dim root As String = Path.Combine(Path.GetTempPath(), "machine")
        Dim files As String() = {
            "proc/cpuinfo", "model name : Test CPU 3000",
            "proc/meminfo", "MemTotal: 8388608 kB",
            "sys/block/sda/device/model", "Test Disk",
            "sys/block/loop0/size", "0",
            "sys/class/dmi/id/board_name", "Test Board",
            "sys/class/dmi/id/bios_vendor", "Test Firmware",
            "sys/class/drm/card0/device/uevent", "DRIVER=testgpu",
            "sys/class/drm/card1/device/uevent", "DRIVER=othergpu",
            "sys/class/net/eth9/address", "02:00:00:00:00:09",
            "sys/devices/system/edac/mc/mc0/dimm0/size", "4096"}
        For i As Integer = 0 To files.Length - 1 Step 2
            Directory.CreateDirectory(Path.GetDirectoryName(Path.Combine(root, files(i))))
            File.WriteAllText(Path.Combine(root, files(i)), files(i + 1))
        Next
        Environment.SetEnvironmentVariable("HARDWARE_ROOT", root)
        Dim id(&H43) As Byte
        For i As Integer = 0 To 15
            id(&H34 + i) = CByte((i * 37 + 11) Mod 256)
        Next
        Microsoft.Win32.Registry.SetValue(KeyPath, "DigitalProductId", id)
    End Sub

    ''' <summary>The form shown, once its Operating System rows have arrived.</summary>
    Private Function Open() As Global.SystemAnalysis.SystemAnalysis
        Dim form As New Global.SystemAnalysis.SystemAnalysis()
        form.Show()
        Value(form.lbWindows, "OS Architecture")
        Return form
    End Function

    ''' <summary>The value of the row with the label, waiting up to ten seconds for it.</summary>
    Private Function Value(ByVal list As ListView, ByVal label As String) As String
        Dim until As Date = Now.AddSeconds(10)
        Do
            Application.DoEvents()
            Dim row As ListViewItem = list.Items.Cast(Of ListViewItem)().FirstOrDefault(Function(r) r.Text = label)
            If row IsNot Nothing OrElse Now > until Then Return row?.SubItems(1).Text
            Threading.Thread.Sleep(10)
        Loop
    End Function

    ''' <summary>Picks an item once the box is enabled again (its last worker has finished).</summary>
    Private Sub Choose(ByVal box As ComboBox, ByVal item As String)
        Dim until As Date = Now.AddSeconds(10)
        Do Until box.Enabled OrElse Now > until
            Application.DoEvents()
        Loop
        box.SelectedItem = item
    End Sub

    <Fact>
    Public Sub LoadShowsTheOperatingSystemRows()
        Using form = Open()
            Assert.Equal(Environment.MachineName, Value(form.lbWindows, "Machine Name"))
            Assert.Equal("7333J-PC7C9-XYC6C-QJR2K-TPGRF", Value(form.lbWindows, "Windows Serial Key"))
            Assert.False(form.tabCDDrive.Visible)
        End Using
    End Sub

    <Theory>
    <InlineData(2, "Name", "Test CPU 3000")>
    <InlineData(1, "Model", "Test Disk")>
    <InlineData(4, "Product:", "Test Board")>
    <InlineData(6, "BIOS Manufacturer", "Test Firmware")>
    <InlineData(8, "Device 1 Capacity", "4,096 Megabytes")>
    <InlineData(9, "MAC Address", "02:00:00:00:00:09")>
    Public Sub FirstVisitFillsTheTab(ByVal tab As Integer, ByVal label As String, ByVal expected As String)
        Using form = Open()
            form.tabAnalysis.SelectedTabIndex = tab
            Assert.Equal(expected, Value(form.return_active_control(), label))
        End Using
    End Sub

    <Fact>
    Public Sub LogicalDisksShowsTheDiskOfTheChosenLabel()
        Using form = Open()
            form.tabAnalysis.SelectedTabIndex = 3
            ' The label is "Type (Caption)", e.g. "Fixed (/)"; the disk is found by its caption.
            Dim label As String = CStr(form.boxLogical.SelectedItem)
            Assert.Equal(label.Substring(label.IndexOf("(")), Value(form.lbLogical, "Local Disk:"))
        End Using
    End Sub

    <Fact>
    Public Sub GraphicsCardShowsTheCardOfTheChosenName()
        Using form = Open()
            form.tabAnalysis.SelectedTabIndex = 5
            Assert.Equal("card0", Value(form.lbGraphics, "Caption"))
            Choose(form.cboGraphics, "othergpu")
            Assert.Equal("card1", Value(form.lbGraphics, "Caption"))
            ' A name that no card has falls back to the first card.
            form.cboGraphics.Items.Add("nosuch")
            Choose(form.cboGraphics, "nosuch")
            Assert.Equal("card0", Value(form.lbGraphics, "Caption"))
        End Using
    End Sub

    <Fact>
    Public Sub CopyToClipboardCopiesTheSelectedValue()
        Using form = Open()
            form.lbWindows.Items.Cast(Of ListViewItem)().First(Function(r) r.Text = "Machine Name").Selected = True
            form.CopyToClipboardToolStripMenuItem.PerformClick()
            Assert.Equal(Environment.MachineName, Clipboard.GetText())
        End Using
    End Sub

    <Fact>
    Public Sub SaveListWritesTheRowsOfTheCurrentTab()
        Dim log As String = Path.Combine(Path.GetTempPath(), "rows.log")
        Using form = Open()
            form.tabAnalysis.SelectedTabIndex = 4
            Value(form.lbMother, "Version:")
            Dialogs.Answer(Sub() form.SaveListToTextFileToolStripMenuItem.PerformClick(), Dialogs.SaveAs(log))
        End Using
        Assert.Equal({"Product:  {Test Board}", "Manufacturer:  {}", "Serial Number:  {}", "Version:  {}"}, File.ReadAllLines(log))
    End Sub

    <Fact>
    Public Sub SerialKeyWithoutTheValueIsTheErrorText()
        Using form As New Global.SystemAnalysis.SystemAnalysis()
            Assert.Equal("Error occurred", form.GetWindowsSerial(KeyPath, "NoSuchValue"))
        End Using
    End Sub
End Class
