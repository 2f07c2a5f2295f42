' Lists running processes in a list view with title or name, program path, PID and private memory,
' and lets the user end the selected rows or every instance of a name. A timer tick starts a loop
' on the UI thread that adds rows only for PIDs not yet in running_id, then refreshes each row's
' colour, memory and title, keeping the form live with DoEvents until closing sets stoprun.
' running_id and the rows are kept in step: a vanished process loses both its row and its id, and
' ending processes clears both so the next pass rebuilds the list.
Imports DevComponents.DotNetBar
Imports System_Ninja
Public Class ProcessManager
    ''' <summary>
    ''' The loop fills slots 0 to 3 for the Process, Program Path, PID and Memory columns and reuses
    ''' this array for each new row.
    ''' </summary>
    Private prc(4) As String
    Private itm As ListViewItem
    Private stoprun As Boolean = False
    ''' <summary>
    ''' PIDs that already have a row, so a process is added only once per listing.
    ''' </summary>
    Private running_id As New List(Of Int32)

    Private Sub ProcessManager_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Lets the refresh loop in Timer1_Tick leave at its next While check.
        stoprun = True
    End Sub
    Private Sub ProcessManager_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        lvProcess.Columns.Clear()
        lvProcess.Columns.Add(API.translate_string("Process"), 200, HorizontalAlignment.Left)
        lvProcess.Columns.Add(API.translate_string("Program Path"), 170, HorizontalAlignment.Left)
        lvProcess.Columns.Add(API.translate_string("PID"), 44, HorizontalAlignment.Left)
        lvProcess.Columns.Add(API.translate_string("Memory"), 81, HorizontalAlignment.Left)

        Me.BackgroundImage = API.custom_background_image
        API.translate_form(Me)
        btnEndProcess.Tooltip = API.translate_string(btnEndProcess.Tooltip)
    End Sub
    Private Sub btnEndProcess_Click(sender As System.Object, e As System.EventArgs) Handles btnEndProcess.Click
        Dim pid As Integer
        ' An empty list with nothing selected also matches here (0 = 0), so the alert shows then
        ' too.
        If (lvProcess.SelectedItems.Count = lvProcess.Items.Count) Then
            ' we have selected all items.. Windows will bluescreen if we end system processes...
            API.display_tooltip_alert(API.translate_string("No. Ending all processes at the same time will cause Windows to experience a critical error."))
        Else

            For Each item As ListViewItem In lvProcess.Items
                ' The PID is read back from the text of column 2.
                pid = item.SubItems(2).Text
                If item.Selected Then
                    Try
                        Process.GetProcessById(pid).Kill()
                    Catch ex As Exception
                        MessageBoxEx.Show(API.translate_string("Could not kill process:") & " " & item.Tag & ".exe" & " - " & ex.Message)
                    End Try
                End If
            Next

            ' Clearing both makes the next loop pass re-add every live process, so killed
            ' processes drop out and survivors return.
            running_id.Clear()
            lvProcess.Items.Clear()
        End If
    End Sub
    Private Sub lvProcess_ColumnClick(sender As Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles lvProcess.ColumnClick
        API.sort_plugin_listview(lvProcess, e)
    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        ' The tick never returns while the form is open, so the timer is switched off to stop it
        ' firing again.
        Timer1.Enabled = False
        While stoprun = False
            For Each p In Process.GetProcesses
                Try
                    If Not running_id.Contains(p.Id) Then
                        ' The id is recorded before the path lookup, so a process whose MainModule
                        ' throws gets no row and is not tried again.
                        running_id.Add(p.Id)
                        If p.MainWindowTitle <> "" Then
                            prc(0) = p.MainWindowTitle & " (" & p.ProcessName & ".exe)"
                        Else
                            prc(0) = p.ProcessName & ".exe"
                        End If
                        prc(1) = Process.GetProcessById(p.Id).MainModule.FileName
                        prc(2) = p.Id
                        ' For example, 2,048,000 bytes / 1024 gives 2000, which FormatNumber with
                        ' -1 digits formats by regional settings, such as "2,000.00 KiB".
                        prc(3) = FormatNumber((p.PrivateMemorySize64 / 1024), -1) & " KiB"

                        itm = New ListViewItem(prc)
                        ' Processes that are not responding are shown in red.
                        If p.Responding = False Then
                            itm.BackColor = Color.Red
                        End If
                        itm.Tag = p.ProcessName
                        lvProcess.Items.Add(itm)
                    End If
                Catch ex As Exception

                End Try
                Application.DoEvents()
                System.Threading.Thread.Sleep(10)
            Next
            ' The second pass updates rows that already exist, turning a row red or back to white
            ' as responsiveness changes.
            For Each lvItem As ListViewItem In lvProcess.Items
                Try
                    Dim p As Process = Process.GetProcessById(lvItem.SubItems(2).Text)
                    If p.Responding Then
                        lvItem.BackColor = Color.White
                    Else
                        lvItem.BackColor = Color.Red
                    End If
                    Dim memorySize As String = FormatNumber((p.PrivateMemorySize64 / 1024), -1) & "KiB"
                    lvItem.SubItems(3).Text = memorySize
                    If p.MainWindowTitle <> "" Then
                        lvItem.SubItems(0).Text = p.MainWindowTitle & " (" & p.ProcessName & ".exe)"
                    Else
                        lvItem.SubItems(0).Text = p.ProcessName & ".exe"
                    End If

                    Application.DoEvents()
                    System.Threading.Thread.Sleep(10)
                Catch ex As Exception When TypeOf ex Is ArgumentException OrElse TypeOf ex Is InvalidOperationException
                    ' GetProcessById throws ArgumentException once the process has exited, and a
                    ' process that exits between the calls above throws InvalidOperationException
                    ' (both name its id), so its row is dropped and its id is freed for reuse.
                    Try
                        lvItem.Remove()
                        ' The PID comes from the digits in the exception message, so a message
                        ' "Process with an Id of 1234 is not running." frees id 1234.
                        Dim pid As Integer = extract_numbers(ex.Message)
                        running_id.Remove(pid)
                    Catch removeEx As Exception
                    End Try
                End Try

            Next
            Application.DoEvents()
            System.Threading.Thread.Sleep(20)
        End While

    End Sub
    ''' <summary>
    ''' Joins every digit in order, so "id 12 at 3" gives 123. A string with too many digits for
    ''' Int32 fails to convert and gives 0.
    ''' </summary>
    Private Function extract_numbers(ByVal str As String) As Int32
        Try
            Dim strResult As String = Nothing
            For Each character As Char In str
                If Char.IsDigit(character) Then
                    strResult &= character
                End If
            Next
            Return CInt(strResult)
        Catch ex As Exception
            Return 0
        End Try
    End Function
    Private Sub txtManualKill_Click(sender As System.Object, e As System.EventArgs) Handles txtManualKill.Click
        ' Clears the placeholder text on the first click and switches to normal text colour.
        If txtManualKill.Text = API.translate_string("example.exe") Then
            txtManualKill.Text = ""
            txtManualKill.ForeColor = Color.Black
        End If
    End Sub
    Private Sub btnManualKill_Click(sender As System.Object, e As System.EventArgs) Handles btnManualKill.Click
        ' An empty box or the placeholder kills nothing and only resets the box.
        If txtManualKill.Text = "" Or txtManualKill.Text = API.translate_string("example.exe") Then
            txtManualKill.Text = ""
            txtManualKill.ForeColor = Color.Black
        Else
            Dim kills As Integer = 0
            ' GetProcessesByName takes names without an extension, so every ".exe" in the text is
            ' removed first.
            For Each instance As Process In Process.GetProcessesByName(txtManualKill.Text.Replace(".exe", ""))
                Try
                    instance.Kill()
                    kills += 1
                Catch ex As Exception
                    MessageBoxEx.Show(API.translate_string("Could not kill process:") & " " & instance.ProcessName & ".exe" & " - " & ex.Message)
                End Try
            Next
            ' The count includes only instances whose Kill did not throw.
            MessageBoxEx.Show(kills.ToString & " " & API.translate_string("instances of") & " " & txtManualKill.Text.Replace(".exe", "") & API.translate_string(".exe were killed"))
        End If
    End Sub

    Private Sub mnuProcessManager_Opening(sender As System.Object, e As System.ComponentModel.CancelEventArgs) Handles mnuProcessManager.Opening
        ' The menu acts on exactly one row, and with any other selection it is disabled and made
        ' invisible.
        If Me.lvProcess.SelectedItems.Count = 1 Then
            mnuProcessManager.Enabled = True
            mnuProcessManager.Opacity = 100
        Else
            mnuProcessManager.Enabled = False
            mnuProcessManager.Opacity = 0
        End If
    End Sub

    Private Sub KillAllInstancesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles KillAllInstancesToolStripMenuItem.Click
        Dim kills As Integer = 0
        ' Tag holds the process name set when the row was added, so this ends every process with
        ' that name, not just the selected PID.
        For Each instance As Process In Process.GetProcessesByName(lvProcess.SelectedItems(0).Tag)
            Try
                instance.Kill()
                kills += 1
            Catch ex As Exception
                MessageBoxEx.Show(API.translate_string("Could not kill process:") & " " & instance.ProcessName & ".exe" & " - " & ex.Message)
            End Try
        Next
        MessageBoxEx.Show(kills.ToString & " " & API.translate_string("instances of") & " " & lvProcess.SelectedItems(0).Tag & API.translate_string(".exe were killed"))
    End Sub
End Class
