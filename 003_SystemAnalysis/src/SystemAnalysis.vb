' Shows a tabbed report of hardware and Windows details, each tab holding a list view with two
' columns, Property and Details. The Windows tab is filled during Load. The processor, memory,
' motherboard and BIOS tabs start their BackgroundWorker the first time they are opened with an
' empty list. The hard drive, logical disk, network and graphics tabs first fill a selector, and
' picking an entry stores it in a field and starts the matching worker. Every worker posts its
' rows back to the UI thread through BeginInvoke with the AddHardwareValue delegate. One
' completion handler stops the progress marquee and re-enables the selectors, and a context menu
' copies or saves the rows of whichever tab is selected.
Imports System.Ninja.Hardware
Imports System.Ninja.Hardware.HardWareInfo

Public Class SystemAnalysis

    ''' <summary>
    ''' These fields pass a choice from the UI thread to the workers: a selector handler writes one
    ''' before calling RunWorkerAsync, and the matching worker reads it. The hard drive, logical
    ''' disk and network fields hold captions that are compared with each device's Caption. The
    ''' graphics field holds a device id taken from Gpu.GPUList.
    ''' </summary>
    Private hard_drive_selected, disk_drive_selected, network_adapter_selected, graphics_card_selected As String

    ''' <summary>
    ''' Columns are added here, before any worker can run, so every row built by AddHardwareItem
    ''' puts its label under Property (162 px) and its value under Details (340 px). The Windows
    ''' rows are posted with BeginInvoke even though this runs on the UI thread, so they are queued
    ''' and appear after Load returns, in the order they were posted. An exception skips the
    ''' remaining rows and the tab captions, and it is passed to write_error.
    ''' </summary>
    Private Sub SystemAnalysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.BackgroundImage = System_Ninja.API.custom_background_image
        tabCDDrive.Visible = False

        'Add columns to the listviews within the form.
        lbProcessor.Columns.Add(get_string("Property"), 162, HorizontalAlignment.Left)
        lbProcessor.Columns.Add(get_string("Details"), 340, HorizontalAlignment.Left)

        lbHDD.Columns.Add(get_string("Property"), 162, HorizontalAlignment.Left)
        lbHDD.Columns.Add(get_string("Details"), 340, HorizontalAlignment.Left)

        lbLogical.Columns.Add(get_string("Property"), 162, HorizontalAlignment.Left)
        lbLogical.Columns.Add(get_string("Details"), 340, HorizontalAlignment.Left)

        lbNetwork.Columns.Add(get_string("Property"), 162, HorizontalAlignment.Left)
        lbNetwork.Columns.Add(get_string("Details"), 340, HorizontalAlignment.Left)

        lbMother.Columns.Add(get_string("Property"), 162, HorizontalAlignment.Left)
        lbMother.Columns.Add(get_string("Details"), 340, HorizontalAlignment.Left)

        lbBIOS.Columns.Add(get_string("Property"), 162, HorizontalAlignment.Left)
        lbBIOS.Columns.Add(get_string("Details"), 340, HorizontalAlignment.Left)

        lbMemory.Columns.Add(get_string("Property"), 162, HorizontalAlignment.Left)
        lbMemory.Columns.Add(get_string("Details"), 340, HorizontalAlignment.Left)

        lbGraphics.Columns.Add(get_string("Property"), 162, HorizontalAlignment.Left)
        lbGraphics.Columns.Add(get_string("Details"), 340, HorizontalAlignment.Left)

        lbWindows.Columns.Add(get_string("Property"), 162, HorizontalAlignment.Left)
        lbWindows.Columns.Add(get_string("Details"), 340, HorizontalAlignment.Left)

        Try
            Dim WindowsVersion As String = My.Computer.Info.OSFullName
            Dim WindowsBuild As String = My.Computer.Info.OSVersion

            Me.lbWindows.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), WindowsVersion, get_string("Windows Edition"), lbWindows)
            Me.lbWindows.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), WindowsBuild, get_string("Windows Version"), lbWindows)
            Me.lbWindows.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), Environment.MachineName, get_string("Machine Name"), lbWindows)
            ' Environment.TickCount counts milliseconds, and the two integer divisions turn it
            ' into whole minutes while dropping the remainder: 7,265,000 ms gives 7,265 seconds
            ' and then 121 minutes.
            Dim uptime As Double = Environment.TickCount
            uptime = uptime \ 1000 \ 60
            Me.lbWindows.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), uptime.ToString, get_string("System Uptime (minutes)"), lbWindows)
            Me.lbWindows.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), Environment.Version.ToString, get_string("CLR Version"), lbWindows)
            Me.lbWindows.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), Environment.UserName, get_string("Current User Name"), lbWindows)
            Me.lbWindows.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), Environment.SystemDirectory, get_string("System Directory Path"), lbWindows)
            ' GetWindowsSerial does not throw to this caller. It returns "N/A" when the registry
            ' key is missing and a translated error text when reading or converting fails.
            Me.lbWindows.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), GetWindowsSerial("HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows NT\CurrentVersion\", "DigitalProductId"), get_string("Windows Serial Key"), lbWindows)

            ' The architecture is inferred only from whether this folder exists on drive C: if it
            ' is present the row shows "x64", and if it is absent it shows "x86". No processor or
            ' OS query is made.
            If System.IO.Directory.Exists("C:\Program Files (x86)") Then
                Me.lbWindows.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), "x64", get_string("OS Architecture"), lbWindows)
            Else
                Me.lbWindows.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), "x86", get_string("OS Architecture"), lbWindows)
            End If

            'Assign translated text for the tabs
            tabOS.Text = get_string("Operating System")
            tabHDD.Text = get_string("Hard Drives")
            tabProcessor.Text = get_string("Processor")
            tabLogical.Text = get_string("Logical Disks")
            tabMotherboard.Text = get_string("Motherboard")
            tabBIOS.Text = get_string("BIOS")
            tabCDDrive.Text = get_string("CD Drive")
            tabMemory.Text = get_string("Physical Memory")
            tabNetwork.Text = get_string("Network Adapter")
            tabGraphics.Text = get_string("Graphics Card")
        Catch ex As Exception
            write_error(ex)
        End Try
    End Sub
    ''' <summary>
    ''' All labels and prompts pass through this wrapper. The selector handlers compare the combo
    ''' text with the same translated prompt, so the prompt that is set and the one that is compared
    ''' must come from the identical source string.
    ''' </summary>
    Private Function get_string(ByVal str As String) As String
        Return System_Ninja.API.translate_string(str)
    End Function
    Private Sub write_error(ByVal ex As Exception)
        System_Ninja.API.write_error(ex)
    End Sub
    ''' <summary>
    ''' Each branch fills its tab lazily, keyed on the list being empty or the selector holding
    ''' exactly one item, so returning to a tab does not query the hardware again. List-only tabs
    ''' start their worker directly. Selector tabs fill the selector and then select index 1, which
    ''' raises SelectedIndexChanged and starts the worker through that handler.
    ''' </summary>
    Private Sub tabAnalysis_SelectedTabChanged(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.SuperTabStripSelectedTabChangedEventArgs) Handles tabAnalysis.SelectedTabChanged
        Try
            If tabProcessor.IsSelected = True Then
                If lbProcessor.Items.Count = 0 Then
                    ' The marquee started here is stopped by AnalysisWorkersCompleted when
                    ' ThreadProcessor finishes.
                    ThreadProcessor.RunWorkerAsync()
                    System_Ninja.API.start_progress_marquee(True)
                End If
            ElseIf tabNetwork.IsSelected = True Then
                cboNetwork.Text = get_string("Please select a network adapter:")
                ' A count of one means only the item the selector started with is present, so the
                ' adapters are added once; later visits see more items and skip this block.
                If cboNetwork.Items.Count = 1 Then
                    ' One NetworkAdapter object is built from the first list entry and re-pointed
                    ' with setDeviceID for each id, so each Caption read reflects the id set just
                    ' before it.
                    Dim adapter As New NetworkAdapter(NetworkAdapter.NetworkAdapterList(0))
                    For Each NetAdapter As String In NetworkAdapter.NetworkAdapterList
                        adapter.setDeviceID(NetAdapter)
                        cboNetwork.Items.Add(adapter.Caption)
                    Next
                    If cboNetwork.Items.Count > 1 Then
                        ' Selecting Items(1), the first adapter added, raises
                        ' cboNetwork_SelectedIndexChanged, which records the caption and starts
                        ' ThreadNetwork.
                        cboNetwork.SelectedItem = cboNetwork.Items(1)
                    End If
                End If
            ElseIf tabHDD.IsSelected = True Then
                boxHDD.Text = get_string("Please select a hard drive:")
                If boxHDD.Items.Count = 1 Then
                    ' The Hdd object is reused in the same way as the adapter above. Selecting
                    ' Items(1) below starts ThreadHardDrive through boxHDD_SelectedIndexChanged.
                    Dim drive As New Hdd(Hdd.DrivesList(0))
                    For Each drive_id As String In Hdd.DrivesList
                        drive.setDeviceID(drive_id)
                        boxHDD.Items.Add(drive.Caption)
                    Next
                    If boxHDD.Items.Count > 1 Then
                        boxHDD.SelectedItem = boxHDD.Items(1)
                    End If
                End If
            ElseIf tabLogical.IsSelected = True Then
                boxLogical.Text = get_string("Please select a disk drive:")
                If boxLogical.Items.Count = 1 Then
                    Dim logical As New LogicalDisk(LogicalDisk.LogicalDiskList(0))
                    For Each lg As String In LogicalDisk.LogicalDiskList
                        logical.setDeviceID(lg)
                        ' Each entry is built as DriveType followed by the caption in parentheses,
                        ' for example "Local Disk (C:)". The Contains check drops any text already
                        ' present, and boxLogical_SelectedIndexChanged later recovers the caption
                        ' from between the parentheses.
                        If Not boxLogical.Items.Contains(logical.DriveType & " (" & logical.Caption & ")") Then
                            boxLogical.Items.Add(logical.DriveType & " (" & logical.Caption & ")")
                        End If
                    Next
                    If boxLogical.Items.Count > 1 Then
                        boxLogical.SelectedItem = boxLogical.Items(1)
                    End If
                End If
            ElseIf tabMemory.IsSelected = True Then
                If lbMemory.Items.Count = 0 Then
                    ThreadMemory.RunWorkerAsync()
                    System_Ninja.API.start_progress_marquee(True)
                End If
            ElseIf tabCDDrive.IsSelected = True Then
                boxCD.Text = get_string("Please select a disk drive:")
                If boxCD.Items.Count = 1 Then
                    ' The CD drive ids are added as they are, without building CdromDrive objects,
                    ' and no item is selected afterwards.
                    For Each cddrv As String In CdromDrive.CDromDriveList
                        boxCD.Items.Add(cddrv)
                    Next
                End If
            ElseIf tabMotherboard.IsSelected = True Then
                If lbMother.Items.Count = 0 Then
                    ThreadMotherboard.RunWorkerAsync()
                    System_Ninja.API.start_progress_marquee(True)
                End If
            ElseIf tabBIOS.IsSelected = True Then
                If lbBIOS.Items.Count = 0 Then
                    ThreadBios.RunWorkerAsync()
                    System_Ninja.API.start_progress_marquee(True)
                End If
            ElseIf tabGraphics.IsSelected = True Then
                cboGraphics.Text = get_string("Please select a graphics card:")
                If cboGraphics.Items.Count = 1 Then
                    ' Unlike the other selectors, a new Gpu is built for each id and its Name is
                    ' listed. get_GPU_device_id later maps the chosen name back to an id.
                    For Each gpu_id As String In Gpu.GPUList
                        Dim graphic_card As New Gpu(gpu_id)
                        Me.cboGraphics.Items.Add(graphic_card.Name)
                    Next
                End If
                ' This selection sits outside the fill block, so it is attempted on every visit to
                ' the tab. It raises SelectedIndexChanged only when the index actually changes.
                If cboGraphics.Items.Count > 1 Then
                    cboGraphics.SelectedItem = cboGraphics.Items(1)
                End If
            End If
        Catch ex As Exception
            write_error(ex)
        End Try
    End Sub
    ''' <summary>
    ''' This runs each time the menu opens, so the enabled state and the copy item follow the list
    ''' of the tab selected at that moment.
    ''' </summary>
    Private Sub mnuWindowsInfo_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuWindowsInfo.Opening
        If return_active_control.Items.Count = 0 Then 'if the list is empty, then disable the context menu
            mnuWindowsInfo.Enabled = False
        Else
            mnuWindowsInfo.Enabled = True
        End If
        If return_active_control.SelectedItems.Count = 1 Then 'only display the copy to clipboard function if one row is selected
            CopyToClipboardToolStripMenuItem.Visible = True
        Else
            CopyToClipboardToolStripMenuItem.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Each check overwrites the result when its tab is selected. Because only one tab is selected
    ''' at a time, the order of the checks does not matter, and lbWindows is returned when none of
    ''' the listed tabs is selected. The Opening handler and both menu actions call this, so they
    ''' act on the list of the current tab.
    ''' </summary>
    Public Function return_active_control() As ListView
        Dim return_value As ListView = lbWindows
        If tabBIOS.IsSelected = True Then
            return_value = lbBIOS
        End If
        If tabOS.IsSelected = True Then
            return_value = lbWindows
        End If
        If tabHDD.IsSelected = True Then
            return_value = lbHDD
        End If
        If tabProcessor.IsSelected = True Then
            return_value = lbProcessor
        End If
        If tabLogical.IsSelected = True Then
            return_value = lbLogical
        End If
        If tabMotherboard.IsSelected = True Then
            return_value = lbMother
        End If
        If tabNetwork.IsSelected Then
            return_value = lbNetwork
        End If
        If tabCDDrive.IsSelected Then
            return_value = lbCD
        End If
        If tabMemory.IsSelected Then
            return_value = lbMemory
        End If
        If tabGraphics.IsSelected Then
            return_value = lbGraphics
        End If
        Return return_value
    End Function
    Private Sub SaveListToTextFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveListToTextFileToolStripMenuItem.Click
        save_log(return_active_control)
    End Sub
    Private Sub CopyToClipboardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToClipboardToolStripMenuItem.Click
        Try
            ' The Details column, SubItems(1), is read for every row, but only the selected rows
            ' are sent to the clipboard. The Opening handler shows this item only when exactly one
            ' row is selected.
            For Each lv As ListViewItem In return_active_control.Items
                Dim Copy_to_clipboard As String = lv.SubItems(1).Text

                If lv.Selected = True Then
                    System_Ninja.API.copy_to_clipboard(Copy_to_clipboard, "The selected text was added to the clipboard")
                End If
            Next
        Catch ex As Exception
            write_error(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Each BIOS field becomes one row. Every entry of BIOSCharacteristics gets its own row under
    ''' the same "BIOS Information" label, so a BIOS with five characteristics adds five rows with
    ''' identical labels.
    ''' </summary>
    Private Sub ThreadBios_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadBios.DoWork
        Dim bios_info As New Bios
        Try
            lbBIOS.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), bios_info.Manufacturer, get_string("BIOS Manufacturer"), lbBIOS)
            lbBIOS.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), bios_info.Caption, get_string("BIOS Caption"), lbBIOS)
            lbBIOS.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), bios_info.CurrentLanguage, get_string("Current Language"), lbBIOS)
            lbBIOS.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), bios_info.ReleaseDate, get_string("Release Date"), lbBIOS)
            lbBIOS.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), bios_info.SMBIOSBIOSVersion, get_string("Version"), lbBIOS)
            lbBIOS.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), bios_info.SMBIOSMajorVersion, get_string("Major Version"), lbBIOS)
            lbBIOS.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), bios_info.SMBIOSMinorVersion, get_string("Minor Version"), lbBIOS)
            For Each str As String In bios_info.BIOSCharacteristics
                lbBIOS.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), str, get_string("BIOS Information"), lbBIOS)
            Next
        Catch ex As Exception
            write_error(ex)
        End Try
    End Sub
    Private Sub ThreadProcessor_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadProcessor.DoWork
        ' Only the first entry of Cpu.CpusList is reported, so a machine with several processors
        ' shows one.
        Dim processor As New Cpu(Cpu.CpusList(0))


        Try
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.Name, get_string("Name"), lbProcessor)
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.Status, get_string("Status"), lbProcessor)
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.Manufacturer, get_string("Manufacturer"), lbProcessor)
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.Caption, get_string("Caption"), lbProcessor)
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.Architecture, get_string("Architecture"), lbProcessor)
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.NumberofCores, get_string("Number of cores"), lbProcessor)
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.ProcessorType, get_string("Type"), lbProcessor)
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.AddressWidth, get_string("Address Width"), lbProcessor)
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.Availability, get_string("Availability"), lbProcessor)
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.CurrentClockSpeed, get_string("Current Clock Speed"), lbProcessor)
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.MaxClockSpeed, get_string("Maximum Clock Speed"), lbProcessor)
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.CurrentVoltage, get_string("Current Voltage"), lbProcessor)
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.DataWidth, get_string("Data Width"), lbProcessor)
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.DeviceID, get_string("Device ID"), lbProcessor)
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.ExternalClockFreq, get_string("External Clock Frequency"), lbProcessor)
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.L2CacheSize, get_string("L2 Cache Size"), lbProcessor)
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.L2CacheSpeed, get_string("L2 Cache Speed"), lbProcessor)
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.L3CacheSize, get_string("L3 Cache Size"), lbProcessor)
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.L3CacheSpeed, get_string("L3 Cache Speed"), lbProcessor)
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.PowerManagementSupported, get_string("Power Management Supported"), lbProcessor)
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.Socket, get_string("Socket"), lbProcessor)
            lbProcessor.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), processor.VoltageCap, get_string("Voltage Cap"), lbProcessor)
        Catch ex As Exception
            write_error(ex)
        End Try
    End Sub
    ''' <summary>
    ''' One LogicalDisk object is re-pointed at each id, and its details are posted only where
    ''' Caption equals disk_drive_selected, the caption parsed by boxLogical_SelectedIndexChanged.
    ''' If no caption matches, nothing is added. Each match has its own Try, so a failing disk logs
    ''' its error and the loop continues.
    ''' </summary>
    Private Sub ThreadLogicalDisks_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadLogicalDisks.DoWork
        Dim logical_disk As New LogicalDisk(LogicalDisk.LogicalDiskList(0))

        For Each lg As String In LogicalDisk.LogicalDiskList
            logical_disk.setDeviceID(lg)
            If disk_drive_selected = logical_disk.Caption Then
                Try
                    lbLogical.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), "(" & logical_disk.Caption & ")", get_string("Local Disk:"), lbLogical)
                    lbLogical.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), logical_disk.Description, get_string("Description:"), lbLogical)
                    lbLogical.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), logical_disk.DriveType, get_string("Drive Type:"), lbLogical)
                    lbLogical.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), logical_disk.FileSystem, get_string("File System:"), lbLogical)
                    lbLogical.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), logical_disk.VolumeSerialNumber, get_string("Serial Number:"), lbLogical)
                    ' Sizes are converted with integer division, which drops remainders:
                    ' 500,107,862,016 bytes gives 476,940 MiB, and the GiB row below divides again
                    ' to get 465.
                    Dim TotalSizeMB As Double = CLng(logical_disk.TotalSize) \ 1024 \ 1024
                    lbLogical.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), FormatNumber(logical_disk.TotalSize, 0), get_string("Total size in Bytes:"), lbLogical)
                    lbLogical.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), FormatNumber(TotalSizeMB, 0) & " " & "MiB", get_string("Total Size in Megabytes:"), lbLogical)
                    lbLogical.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), FormatNumber(TotalSizeMB \ 1024, 0) & " " & "GiB", get_string("Total Size in Gigabytes:"), lbLogical)
                    Dim freespaceMB As Double = CLng(logical_disk.FreeSpace) \ 1024 \ 1024
                    ' The free space rows use the same conversion as the total, so the percentage
                    ' below compares two values that are both rounded down to whole MiB.
                    lbLogical.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), FormatNumber(logical_disk.FreeSpace, 0) & "B", get_string("Free Space in Bytes:"), lbLogical)
                    lbLogical.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), FormatNumber(freespaceMB, 0) & "MB", get_string("Free Space in Megabytes:"), lbLogical)
                    lbLogical.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), (freespaceMB \ 1024) & "GB", get_string("Free Space in Gigabytes:"), lbLogical)
                    ' The free MiB is divided by the total MiB, multiplied by 100 and rounded to
                    ' two decimals. For example, 119,235 free of 476,940 gives 25.00, which is
                    ' stored as the Double 25 and shown as "25%".
                    Dim percentage_remaining As Double = FormatNumber(Math.Round((freespaceMB / TotalSizeMB) * 100, 2), -1)
                    lbLogical.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), percentage_remaining & "%", get_string("Space Remaining:"), lbLogical)

                Catch ex As Exception
                    write_error(ex)
                End Try
            End If
        Next
    End Sub
    ''' <summary>
    ''' Four motherboard fields are read from a single Motherboard object, one row each.
    ''' </summary>
    Private Sub ThreadMotherboard_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadMotherboard.DoWork
        Dim mother As New Motherboard
        Try
            lbMother.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), mother.Product, get_string("Product:"), lbMother)
            lbMother.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), mother.Manufacturer, get_string("Manufacturer:"), lbMother)
            lbMother.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), mother.SerialNumber, get_string("Serial Number:"), lbMother)
            lbMother.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), mother.Version, get_string("Version:"), lbMother)
        Catch ex As Exception
            write_error(ex)
        End Try
    End Sub
    ''' <summary>
    ''' This uses the same re-pointing scan as the logical disks, matched on hard_drive_selected,
    ''' the text chosen in boxHDD. If two drives report the same caption, both sets of rows are
    ''' added to lbHDD one after the other.
    ''' </summary>
    Private Sub ThreadHardDrive_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadHardDrive.DoWork
        Dim hard_disk As New Hdd(Hdd.DrivesList(0))

        For Each str As String In Hdd.DrivesList
            hard_disk.setDeviceID(str)
            If hard_drive_selected = hard_disk.Caption Then

                Try
                    Me.lbHDD.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), hard_disk.Caption, get_string("Name"), lbHDD)
                    Me.lbHDD.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), hard_disk.Model, get_string("Model"), lbHDD)
                    Me.lbHDD.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), hard_disk.BytesPerSector, get_string("Bytes Per Sector"), lbHDD)
                    Me.lbHDD.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), hard_disk.FirmwareRevision, get_string("Firmware Revision"), lbHDD)
                    Me.lbHDD.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), hard_disk.InterfaceType, get_string("Interface Type"), lbHDD)
                    Me.lbHDD.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), hard_disk.MediaType, get_string("Media Type"), lbHDD)
                    Me.lbHDD.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), hard_disk.Partitions, get_string("Partitions"), lbHDD)
                    Me.lbHDD.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), hard_disk.PNPDeviceID, get_string("PNP Device ID"), lbHDD)
                    Me.lbHDD.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), hard_disk.SectorsPerTrack, get_string("Sectors Per Track"), lbHDD)
                    Me.lbHDD.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), hard_disk.SerialNumber, get_string("Serial Number"), lbHDD)
                    Me.lbHDD.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), hard_disk.TotalCylinders, get_string("Total Cylinders"), lbHDD)
                    Me.lbHDD.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), hard_disk.TotalHeads, get_string("Total Heads"), lbHDD)
                    Me.lbHDD.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), hard_disk.TotalSectors, get_string("Total Sectors"), lbHDD)
                    Me.lbHDD.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), hard_disk.TotalTracks, get_string("Total Tracks"), lbHDD)
                    Me.lbHDD.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), hard_disk.TracksPerCylinder, get_string("Tracks Per Cylinder"), lbHDD)
                    Me.lbHDD.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), hard_disk.TotalSizeInBytes, get_string("Total Size In Bytes"), lbHDD)
                Catch ex As Exception
                    write_error(ex)
                End Try
            End If
        Next
    End Sub
    ''' <summary>
    ''' This matches on network_adapter_selected. IsNetEnabled is the only value converted with
    ''' ToString before posting.
    ''' </summary>
    Private Sub ThreadNetwork_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadNetwork.DoWork
        Dim network_card As New NetworkAdapter(NetworkAdapter.NetworkAdapterList(0))

        For Each str As String In NetworkAdapter.NetworkAdapterList
            network_card.setDeviceID(str)
            If network_adapter_selected = network_card.Caption Then

                Try
                    Me.lbNetwork.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), network_card.Name, get_string("Name"), lbNetwork)
                    Me.lbNetwork.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), network_card.Caption, get_string("Caption"), lbNetwork)
                    Me.lbNetwork.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), network_card.Description, get_string("Description"), lbNetwork)
                    Me.lbNetwork.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), network_card.DeviceID, get_string("DeviceID"), lbNetwork)
                    Me.lbNetwork.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), network_card.GUID, get_string("GUID"), lbNetwork)
                    Me.lbNetwork.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), network_card.InterfaceIndex, get_string("Interface Index"), lbNetwork)
                    Me.lbNetwork.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), network_card.IsNetEnabled.ToString, get_string("Network Enabled"), lbNetwork)
                    Me.lbNetwork.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), network_card.MACAddress, get_string("MAC Address"), lbNetwork)
                    Me.lbNetwork.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), network_card.Manufacturer, get_string("Manufacturer"), lbNetwork)
                    Me.lbNetwork.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), network_card.NetConnectionID, get_string("Connection ID"), lbNetwork)
                    Me.lbNetwork.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), network_card.PNPDeviceID, get_string("PNP Device ID"), lbNetwork)
                    Me.lbNetwork.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), network_card.ServiceName, get_string("Service Name"), lbNetwork)
                    Me.lbNetwork.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), network_card.Speed, get_string("Speed"), lbNetwork)
                Catch ex As Exception
                    write_error(ex)
                End Try
            End If
        Next
    End Sub
    ''' <summary>
    ''' The total is posted first, then one row for each entry of PhysicalMemory.MemoryList,
    ''' labelled by its 1-based position. The Catch is empty, so a failure ends the list without
    ''' reaching write_error.
    ''' </summary>
    Private Sub ThreadMemory_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadMemory.DoWork
        Try
            Dim device_count As Integer = PhysicalMemory.MemoryList.Count
            ' Bytes become MiB by integer division and are grouped with TriState.True, so
            ' 8,589,934,592 bytes becomes "8,192 Megabytes".
            lbMemory.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), FormatNumber(CLng(PhysicalMemory.TotalPhysicalMemory) \ 1024 \ 1024, 0, TriState.UseDefault, TriState.UseDefault, TriState.True) & " " & get_string("Megabytes"), get_string("Total Physical Memory"), lbMemory)
            For i As Integer = 0 To device_count - 1
                Dim memory_card As New PhysicalMemory(PhysicalMemory.MemoryList(i))
                Dim capacity As Double = CLng(memory_card.Capacity) \ 1024 \ 1024
                ' The label number is i + 1, so the first module is "Device 1". The already
                ' translated label is passed through get_string once more as a whole.
                lbMemory.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), FormatNumber(capacity, 0, TriState.UseDefault, TriState.UseDefault, TriState.True) & " " & get_string("Megabytes"), get_string(get_string("Device") & " " & CStr(i + 1) & " " & get_string("Capacity")), lbMemory)
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The Gpu is built straight from the id that get_GPU_device_id resolved on the UI thread, so
    ''' this worker needs no search loop.
    ''' </summary>
    Private Sub ThreadGraphics_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadGraphics.DoWork
        Dim graphics_card As New Gpu(graphics_card_selected)

        Try
            lbGraphics.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), graphics_card.Name, get_string("Name"), lbGraphics)
            lbGraphics.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), graphics_card.Caption, get_string("Caption"), lbGraphics)
            lbGraphics.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), graphics_card.DriverVersion, get_string("Driver Version"), lbGraphics)
            lbGraphics.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), graphics_card.AdapterDACType, get_string("Adapter DAC Type"), lbGraphics)
            lbGraphics.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), graphics_card.AdapterRAM, get_string("Adapter RAM"), lbGraphics)
            lbGraphics.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), graphics_card.CurrentBitsPerPixel, get_string("Current Bits Per Pixel"), lbGraphics)
            lbGraphics.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), graphics_card.CurrentHorizontalResolution, get_string("Current Horizontal Resolution"), lbGraphics)
            lbGraphics.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), graphics_card.CurrentNumberOfColors, get_string("Current Number Of Colors"), lbGraphics)
            lbGraphics.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), graphics_card.CurrentRefreshRate, get_string("Current Refresh Rate"), lbGraphics)
            lbGraphics.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), graphics_card.PNPDeviceID, get_string("PNP Device ID"), lbGraphics)
            lbGraphics.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), graphics_card.VideoModeDescription, get_string("Video Mode Description"), lbGraphics)
            lbGraphics.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), graphics_card.VideoProcessor, get_string("Video Processor"), lbGraphics)
        Catch ex As Exception
            write_error(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Only the first id in CdromDrive.CDromDriveList is reported, whatever is chosen in boxCD.
    ''' </summary>
    Private Sub ThreadCDDrive_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadCDDrive.DoWork
        Dim cd As New CdromDrive(CdromDrive.CDromDriveList(0))

        Try
            lbCD.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), cd.Name, get_string("Name"), lbCD)
            lbCD.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), cd.Caption, get_string("Caption"), lbCD)
            lbCD.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), cd.Capability, get_string("Capability"), lbCD)
            lbCD.BeginInvoke(New AddHardwareValue(AddressOf AddHardwareItem), cd.DriveLetter, get_string("Drive Letter"), lbCD)
        Catch ex As Exception
            write_error(ex)
        End Try
    End Sub
    Private Sub boxLogical_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boxLogical.SelectedIndexChanged
        Try
            ' The box stays disabled until AnalysisWorkersCompleted finds its worker done. Calling
            ' RunWorkerAsync on a BackgroundWorker that is still busy throws
            ' InvalidOperationException, so no second run can be requested meanwhile.
            If Not boxLogical.Text = get_string("Please select a disk drive:") Then
                ' Clearing the list first keeps the new drive's rows from mixing with the previous
                ' drive's rows.
                lbLogical.Items.Clear()
                boxLogical.Enabled = False
                System_Ninja.API.start_progress_marquee(True)
                ' The caption is taken from after the first "(" with the closing ")" trimmed:
                ' "Local Disk (C:)" becomes "C:)" and then "C:". ThreadLogicalDisks compares this
                ' value with each disk's Caption.
                Dim logical_box As String = boxLogical.Text.Remove(0, boxLogical.Text.IndexOf("(") + 1)
                disk_drive_selected = logical_box.TrimEnd(")"c)
                ThreadLogicalDisks.RunWorkerAsync()
            End If
        Catch ex As Exception
            write_error(ex)
        End Try
    End Sub
    Private Sub boxHDD_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles boxHDD.SelectedIndexChanged
        Try
            ' The tab handler also places the prompt text in the box, so matching the prompt means
            ' no drive has been chosen yet and no worker is started.
            If Not boxHDD.Text = get_string("Please select a hard drive:") Then
                lbHDD.Items.Clear()
                boxHDD.Enabled = False
                System_Ninja.API.start_progress_marquee(True)
                ' The displayed caption itself is the key that ThreadHardDrive matches against.
                hard_drive_selected = boxHDD.Text
                ThreadHardDrive.RunWorkerAsync()
            End If
        Catch ex As Exception
            write_error(ex)
        End Try
    End Sub
    Private Sub cboNetwork_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNetwork.SelectedIndexChanged
        Try
            If Not cboNetwork.Text = get_string("Please select a network adapter:") Then
                lbNetwork.Items.Clear()
                cboNetwork.Enabled = False
                System_Ninja.API.start_progress_marquee(True)
                ' The caption text is what ThreadNetwork compares with each adapter's Caption.
                network_adapter_selected = cboNetwork.Text
                ThreadNetwork.RunWorkerAsync()
            End If
        Catch ex As Exception
            write_error(ex)
        End Try
    End Sub
    Private Sub cboGraphics_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGraphics.SelectedIndexChanged
        Try
            If Not cboGraphics.Text = get_string("Please select a graphics card:") Then
                lbGraphics.Items.Clear()
                cboGraphics.Enabled = False
                System_Ninja.API.start_progress_marquee(True)
                ' The chosen name is turned into a device id here, on the UI thread, before the
                ' worker starts. If the worker is busy, the id is updated but no new run starts,
                ' and the selector stays disabled until the current run completes.
                graphics_card_selected = get_GPU_device_id(cboGraphics.Text)
                If Not ThreadGraphics.IsBusy Then
                    ThreadGraphics.RunWorkerAsync()
                End If
            End If
        Catch ex As Exception
            write_error(ex)
        End Try
    End Sub
    ''' <summary>
    ''' One handler serves all nine workers. It stops the marquee started when a worker was launched
    ''' and turns each of the four selectors back on whose worker is not busy.
    ''' </summary>
    Private Sub AnalysisWorkersCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles _
        ThreadBios.RunWorkerCompleted, _
        ThreadCDDrive.RunWorkerCompleted, _
        ThreadGraphics.RunWorkerCompleted, _
        ThreadHardDrive.RunWorkerCompleted, _
        ThreadLogicalDisks.RunWorkerCompleted, _
        ThreadMemory.RunWorkerCompleted, _
        ThreadMotherboard.RunWorkerCompleted, _
        ThreadNetwork.RunWorkerCompleted, _
        ThreadProcessor.RunWorkerCompleted
        System_Ninja.API.start_progress_marquee(False)
        ' IsBusy is already false for the worker that raised this event, so its own selector is
        ' turned back on, while a selector whose worker is still running stays off.
        boxHDD.Enabled = Not ThreadHardDrive.IsBusy
        boxLogical.Enabled = Not ThreadLogicalDisks.IsBusy
        cboNetwork.Enabled = Not ThreadNetwork.IsBusy
        cboGraphics.Enabled = Not ThreadGraphics.IsBusy
    End Sub
    ''' <summary>
    ''' This matches AddHardwareItem's signature, so the workers can hand it to BeginInvoke with the
    ''' value, the label and the target list as arguments.
    ''' </summary>
    Delegate Sub AddHardwareValue(ByVal value As String, ByVal label As String, ByVal lv_ctrl As ListView)
    ''' <summary>
    ''' This runs on the UI thread when posted through BeginInvoke. The label goes into the first
    ''' column and the value into the second, which is the order save_log and the clipboard copy
    ''' read back as SubItems(0) and SubItems(1).
    ''' </summary>
    Public Sub AddHardwareItem(ByVal value As String, ByVal label As String, ByVal lv As ListView)
        Dim list_items(1) As String
        Try
            list_items(0) = label
            list_items(1) = value
            Dim parent As New ListViewItem(list_items)
            lv.Items.Add(parent)
        Catch ex As Exception
            write_error(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The dialog offers only *.log files. The file is deleted before writing because each row is
    ''' appended with WriteAllText in append mode; without the delete, a second save to the same
    ''' name would add to the old content. File.Delete does nothing when the file does not exist.
    ''' </summary>
    Public Sub save_log(ByVal control As ListView)
        Me.Cursor = Cursors.WaitCursor

        Dim save_file As New SaveFileDialog
        save_file.Filter = "Log File (*.log)|*.log"
        save_file.DefaultExt = ".txt"
        save_file.FilterIndex = 2
        save_file.RestoreDirectory = True

        If save_file.ShowDialog() = DialogResult.OK Then
            System.IO.File.Delete(save_file.FileName)
            For Each row As ListViewItem In control.Items
                Dim type As String = row.SubItems(0).Text
                Dim value As String = row.SubItems(1).Text

                ' Each row is written as the label, two spaces and the value in braces, for
                ' example "Machine Name  {PC01}".
                My.Computer.FileSystem.WriteAllText(save_file.FileName, type & "  {" & value & "}" & Environment.NewLine, True)
            Next
            System_Ninja.API.display_tooltip_alert(get_string("Log file saved!"))
        End If
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Reads a binary registry value and turns 15 of its bytes into a 29-character string of five
    ''' groups of five symbols separated by dashes. The chosen bytes are treated as one number with
    ''' the least significant byte first, and that number is repeatedly divided by 24. Each
    ''' remainder picks a symbol from the 24-entry alphabet, producing the symbols from last to
    ''' first, so the built string is reversed at the end.
    ''' </summary>
    Public Function GetWindowsSerial(ByVal KeyPath As String, ByVal ValueName As String) As String

        Try
            ' My.Computer.Registry.GetValue returns Nothing when the key is missing, which gives
            ' "N/A". When only the value name is missing it returns the default 0, which is not an
            ' array, so LBound fails and the Catch returns the translated error text.
            Dim bytArray As Object = My.Computer.Registry.GetValue(KeyPath, ValueName, 0)

            If bytArray Is Nothing Then
                Return "N/A"
            End If

            'Create a string representation of the hex values (space separated)
            Dim lpData As String = ""
            For i As Integer = LBound(bytArray) To UBound(bytArray)
                lpData = lpData & " " & Hex(bytArray(i))
            Next

            'Prepare the conversion of byte array (Alphabet(bytArray(i))
            Dim Alphabet() As String = {"B", "C", "D", "F", "G", "H", "J", "K", "M", "P", "Q", "R", "T", "V", "W", "X", "Y", "2", "3", "4", "6", "7", "8", "9"}

            ' Indices &H34 through &H43 copy 16 bytes into bytTempArray, but the division below
            ' uses only indices 0 to 14 (iNumByte = 15). The values are kept as decimal strings
            ' and converted back with CLng on each pass.
            Dim iCur As Integer = 0
            Dim iKeyStart As Integer = &H34
            Dim iKeyEnd As Integer = &H43

            Dim iLen As Integer = 29
            Dim iNumByte As Integer = 15

            Dim bytTempArray(15) As String
            Dim serial(30) As String
            Dim lpTempData As String = ""
            For iCur = iKeyStart To iKeyEnd
                bytTempArray(iCur - iKeyStart) = bytArray(iCur)
                lpTempData = lpTempData & " " & Hex(bytTempArray(iCur - iKeyStart))
            Next
            Dim correctKey As String = ""
            ' Output positions run from 28 down to 0. When cont + 1 is a multiple of 6 (cont = 23,
            ' 17, 11 or 5), a dash is written instead of a symbol, giving 25 symbols and 4 dashes.
            For cont = iLen - 1 To 0 Step -1
                If (((cont + 1) Mod 6 = 0)) Then
                    serial(cont) = "-"
                    correctKey = correctKey & "-"
                Else
                    Dim intTemp As Integer = 0
                    Dim cont2 As Integer
                    ' One pass is a long division of the 15-byte number by 24, from index 14 down
                    ' to 0. Each step joins the carried remainder with the next byte: intTemp *
                    ' 256 Or byte, which equals a sum because intTemp < 24 sits above the low 8
                    ' bits. It stores the quotient, always below 256, back into the array and
                    ' carries the remainder forward. After the pass, intTemp holds the whole
                    ' number mod 24.
                    For cont2 = iNumByte - 1 To 0 Step -1
                        Dim intByte As Integer = (intTemp * 256) Or CLng(bytTempArray(cont2))
                        bytTempArray(cont2) = intByte \ 24
                        intTemp = intByte Mod 24
                    Next cont2
                    ' For example, if only byte 0 is nonzero and equals 25, the first pass gives
                    ' remainder 1 ("C") and leaves 1 behind. The second pass also gives "C", and
                    ' every later pass gives "B", so after the reversal the string ends in "CC".
                    serial(cont) = Alphabet(intTemp)
                    correctKey = correctKey & Alphabet(intTemp)
                End If
            Next cont
            ' Symbols were appended for positions 28 down to 0, so reversing the string puts
            ' position 0 first.
            Return StrReverse(correctKey)
        Catch ex As Exception
            Return get_string("Error occurred")
        End Try

    End Function
    ''' <summary>
    ''' Returns the first id in Gpu.GPUList whose Name equals the chosen text, so two cards with the
    ''' same name resolve to the first one. When nothing matches or the lookup throws, the fallback
    ''' id "VideoController1" is returned.
    ''' </summary>
    Private Function get_GPU_device_id(ByVal device_name As String) As String
        Try
            For Each s As String In Gpu.GPUList
                Dim card As New Gpu(s)
                If card.Name = device_name Then
                    Return s
                End If
            Next
            Return "VideoController1"
        Catch ex As Exception
            write_error(ex)
            Return "VideoController1"
        End Try
    End Function

End Class
