''' <summary>
''' The form as the host shows it, on copies of `sleep` that the tests start under a name of their
''' own. The form's refresh loop runs inside its first timer tick until the form closes, so a test
''' acts from a timer of its own, which that loop's DoEvents serves.
''' </summary>
Public Class ProcessManagerTests
    Implements IDisposable

    ''' <summary>
    ''' A new instance, and so a new form, is made for each test.
    ''' </summary>
    Private ReadOnly form As New Global.ProcessManager.ProcessManager()
    ''' <summary>
    ''' A copy of sleep under its own name lets the form's rows be told apart from other processes.
    ''' It is listed as pmsleeper.exe.
    ''' </summary>
    Private ReadOnly sleeper As String = Path.Combine(Path.GetTempPath(), "pmsleeper")
    ''' <summary>
    ''' Every process a test starts, so that Dispose can kill any that are still running.
    ''' </summary>
    Private ReadOnly started As New List(Of Process)
    Private ReadOnly alerts As New StringWriter()
    Private ReadOnly runner_output As TextWriter = Console.Out

    Public Sub New()
        ' The copy is overwritten each time, so a file left by an earlier test does no harm.
        File.Copy("/bin/sleep", sleeper, True)
        Console.SetOut(alerts)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Console.SetOut(runner_output)
        For Each sleeping As Process In started
            If Not sleeping.HasExited Then sleeping.Kill()
        Next
        form.Dispose()
    End Sub

    Private Function Sleep() As Process
        ' A 300-second sleep outlives Run's 60-second deadline, so a process ends only when a test
        ' or Dispose kills it.
        Dim sleeping As Process = Process.Start(sleeper, "300")
        started.Add(sleeping)
        Return sleeping
    End Function

    Private Function Row(ByVal listed As Process) As ListViewItem
        ' Rows are matched on the PID in column 2, because all the copies share one name.
        Return form.lvProcess.Items.Cast(Of ListViewItem)().FirstOrDefault(Function(item) item.SubItems(2).Text = listed.Id.ToString())
    End Function

    ''' <summary>Shows the form, runs each step until it returns True, then closes the form.</summary>
    Private Sub Run(ByVal ParamArray steps As Func(Of Boolean)())
        ' Index of the step in progress. A step returning True moves it on, and it also counts the
        ' steps that were completed.
        Dim done As Integer = 0
        Dim deadline As Date = Date.Now.AddSeconds(60)
        Using ticker As New Timer() With {.Interval = 100}
            AddHandler ticker.Tick, Sub()
                                        ' Stopped while a step runs, so no second tick can start a
                                        ' step while one is still inside a message box's loop. It
                                        ' is restarted only if the form stays open.
                                        ticker.Stop()
                                        If steps(done)() Then done += 1
                                        ' Example with two steps: the first returns False for
                                        ' three ticks and then True (done = 1), the second returns
                                        ' True (done = 2 = Length), and the form closes. A
                                        ' deadline close leaves done short, and the Assert below
                                        ' fails.
                                        If done = steps.Length OrElse Date.Now > deadline Then form.Close() Else ticker.Start()
                                    End Sub
            ticker.Start()
            form.Show()
            ' A form opened with Show is disposed when it closes, so this loop ends when a step's
            ' form.Close takes effect.
            Do Until form.IsDisposed
                Application.DoEvents()
            Loop
        End Using
        Assert.Equal(steps.Length, done)
    End Sub

    ''' <summary>
    ''' Clicks, reads the text of the message box that appears, and closes the box. Returns Nothing
    ''' if no box appeared.
    ''' </summary>
    Private Function KillReport(ByVal click As Action) As String
        Dim report As String = Nothing
        Dialogs.Answer(click, Sub(box As Form)
                                  report = Dialogs.MessageText(box)
                                  box.Close()
                              End Sub)
        Return report
    End Function

    <Fact>
    Public Sub ListsTheProcessesAndDropsTheRowOfOneThatEnds()
        Dim sleeping As Process = Sleep()
        Dim columns As String() = Nothing
        Run(Function()
                ' Returns False until the refresh loop has listed the process.
                If Row(sleeping) Is Nothing Then Return False
                columns = Row(sleeping).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(column) column.Text).ToArray()
                ' Killed in the same step as it was seen; the next step waits for its row to go.
                sleeping.Kill()
                Return True
            End Function,
            Function() Row(sleeping) Is Nothing)
        ' The columns are the name with .exe, the full path, the PID, and the memory in KiB.
        Assert.Contains("pmsleeper.exe", columns(0))
        Assert.Equal(sleeper, columns(1))
        Assert.EndsWith("KiB", columns(3))
    End Sub

    <Fact>
    Public Sub EndSelectedEndsEachSelectedProcessButRefusesToEndEveryRow()
        Dim sleeping As Process = Sleep()
        Dim pair As Process() = {Sleep(), Sleep()}
        Dim keeper As Process = Sleep()
        Dim survived_refusal As Boolean
        Dim choose = Sub(chosen As Process())
                         For Each item As ListViewItem In form.lvProcess.Items
                             item.Selected = chosen.Any(Function(listed) item Is Row(listed))
                         Next
                     End Sub
        Run(Function()
                If {sleeping, pair(0), pair(1), keeper}.Any(Function(listed) Row(listed) Is Nothing) Then Return False
                For Each item As ListViewItem In form.lvProcess.Items
                    ' Selecting every row must make the form refuse. The 500 ms wait below then
                    ' confirms that sleeping is still alive.
                    item.Selected = True
                Next
                form.btnEndProcess.PerformClick()
                survived_refusal = Not sleeping.WaitForExit(500)
                choose({sleeping})
                form.btnEndProcess.PerformClick()
                Return True
            End Function,
            Function()
                ' The rows are looked up again, since the list has been refreshed since the first
                ' step.
                If Row(pair(0)) Is Nothing OrElse Row(pair(1)) Is Nothing Then Return False
                choose(pair)
                form.btnEndProcess.PerformClick()
                Return True
            End Function,
            Function() Row(keeper) IsNot Nothing AndAlso Row(pair(0)) Is Nothing AndAlso Row(pair(1)) Is Nothing)
        Assert.True(survived_refusal)
        Assert.Contains("No. Ending all processes at the same time", alerts.ToString())
        Assert.True(sleeping.WaitForExit(5000))
        Assert.All(pair, Sub(ended) Assert.True(ended.WaitForExit(5000)))
        Assert.False(keeper.HasExited)
    End Sub

    ''' <summary>A selected row whose process has already exited is reported; the other selected one still ends.</summary>
    <Fact>
    Public Sub EndSelectedReportsAProcessThatCannotBeEndedAndEndsTheRest()
        Dim gone As Process = Sleep()
        Dim sleeping As Process = Sleep()
        Dim report As String = Nothing
        Run(Function()
                If Row(gone) Is Nothing OrElse Row(sleeping) Is Nothing Then Return False
                gone.Kill()
                ' Waiting for exit leaves a row whose process has ended but is still listed,
                ' because the list has not refreshed yet.
                gone.WaitForExit()
                Row(gone).Selected = True
                Row(sleeping).Selected = True
                Try
                    report = KillReport(AddressOf form.btnEndProcess.PerformClick)
                Catch ex As ArgumentException
                    ' Unreported, the exited process's error leaves report empty.
                End Try
                Return True
            End Function)
        Assert.StartsWith("Could not kill process: pmsleeper.exe - ", report)
        Assert.True(sleeping.WaitForExit(5000))
    End Sub

    <Fact>
    Public Sub TheKillBoxKillsEveryProcessOfTheTypedName()
        Dim sleeping As Process() = {Sleep(), Sleep()}
        Dim placeholder_cleared As Boolean
        Dim report As String = Nothing
        Run(Function()
                form.btnManualKill.PerformClick()
                ' A click while the box holds its placeholder text must empty the box.
                placeholder_cleared = form.txtManualKill.Text = ""
                form.txtManualKill.Text = "pmsleeper.exe"
                report = KillReport(AddressOf form.btnManualKill.PerformClick)
                Return True
            End Function)
        Assert.True(placeholder_cleared)
        ' Both copies have the name that was typed, so the report counts two.
        Assert.Equal("2 instances of pmsleeper.exe were killed", report)
        Assert.All(sleeping, Sub(killed) Assert.True(killed.WaitForExit(5000)))
    End Sub

    <Fact>
    Public Sub KillAllInstancesKillsEveryProcessOfTheSelectedRowsName()
        Dim sleeping As Process() = {Sleep(), Sleep()}
        Dim report As String = Nothing
        Run(Function()
                ' Only one row is selected; the menu item kills every process with that row's
                ' name.
                If Row(sleeping(0)) Is Nothing Then Return False
                Row(sleeping(0)).Selected = True
                report = KillReport(AddressOf form.KillAllInstancesToolStripMenuItem.PerformClick)
                Return True
            End Function)
        Assert.Equal("2 instances of pmsleeper.exe were killed", report)
        Assert.All(sleeping, Sub(killed) Assert.True(killed.WaitForExit(5000)))
    End Sub

    <Fact>
    Public Sub AColumnClickSortsTheRows()
        Dim names As String() = Nothing
        Run(Function()
                ' Waits for at least three rows, so the order check has something to compare.
                If form.lvProcess.Items.Count < 3 Then Return False
                GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.lvProcess, {New ColumnClickEventArgs(0)})
                names = form.lvProcess.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text).ToArray()
                Return True
            End Function)
        ' Column 0 must be in ascending, case-insensitive order under the current culture.
        Assert.Equal(names.OrderBy(Function(name) name, StringComparer.CurrentCultureIgnoreCase), names)
    End Sub

    <Fact>
    Public Sub ExtractNumbersJoinsEveryDigitOfTheText()
        ' extract_numbers is private, so it is called through reflection.
        Dim extract As Reflection.MethodInfo = GetType(Global.ProcessManager.ProcessManager).GetMethod("extract_numbers", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' The digits 1, 2 and 3 are joined in order, giving 123.
        Assert.Equal(123, extract.Invoke(form, {"a12b3"}))
        ' Text with no digits gives 0.
        Assert.Equal(0, extract.Invoke(form, {"no digits"}))
    End Sub
End Class
