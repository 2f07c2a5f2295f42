''' <summary>
''' The form as the host shows it, on two startup entries of the current user: one whose program
''' exists and one whose program doesn't (test.sh gives the run a throwaway HOME).
''' </summary>
Public Class StartupManagerTests
    Implements IDisposable

    ''' <summary>
    ''' The current user's Run key. The constructor writes the two entries into it and Dispose
    ''' deletes the whole subkey tree, so each test starts from the same two rows.
    ''' </summary>
    Const RunKey As String = "Software\Microsoft\Windows\CurrentVersion\Run"
    Private ReadOnly form As New Global.StartupManager.StartupManager()
    ''' <summary>
    ''' Takes everything written to Console while a test runs. The form's messages, such as
    ''' "Successfully removed Ghost", are asserted from here.
    ''' </summary>
    Private ReadOnly alerts As New StringWriter()
    ''' <summary>
    ''' Kept so that Dispose can give the test runner its own console writer back.
    ''' </summary>
    Private ReadOnly runner_output As TextWriter = Console.Out

    Public Sub New()
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(RunKey)
            key.SetValue("Present", "/bin/sh -c true")
            ' The quoted path followed by an argument is kept verbatim in the command column and
            ' in the details window.
            key.SetValue("Ghost", """/nonexistent/ghost.exe"" /min")
        End Using
        ' Redirected before Show, so messages written during load also land in alerts.
        Console.SetOut(alerts)
        form.Show()
        ' Lets the load handlers run, so the rows exist before the test body looks for them.
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Dispose()
        Console.SetOut(runner_output)
        ' With False, DeleteSubKeyTree does not throw when the key is already gone.
        Registry.CurrentUser.DeleteSubKeyTree(RunKey, False)
    End Sub

    ''' <summary>
    ''' Returns Nothing when no row has that text, which the tests use to check for absence.
    ''' </summary>
    Private Function Row(ByVal name As String) As ListViewItem
        Return form.lbStartup.Items.Cast(Of ListViewItem)().FirstOrDefault(Function(item) item.Text = name)
    End Function

    Private Function Names() As String()
        Return form.lbStartup.Items.Cast(Of ListViewItem)().Select(Function(item) item.Text).ToArray()
    End Function

    Private Function StillRegistered(ByVal name As String) As Boolean
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(RunKey)
            Return key.GetValue(name) IsNot Nothing
        End Using
    End Function

    <Fact>
    Public Sub ListsTheEntriesAtLoadAndOnEachRefresh()
        ' A row's columns are its name, the hive HKCU, and the command exactly as stored.
        Assert.Equal({"Ghost", "HKCU", """/nonexistent/ghost.exe"" /min"}, Row("Ghost").SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(column) column.Text))
        Assert.NotNull(Row("Present"))
        Registry.CurrentUser.OpenSubKey(RunKey, True).SetValue("Later", "/bin/true")
        ' Both refresh paths are covered: the button here, and the menu item after the value is
        ' deleted.
        form.btnStartupRefresh.PerformClick()
        Assert.NotNull(Row("Later"))
        Registry.CurrentUser.OpenSubKey(RunKey, True).DeleteValue("Later")
        form.RefreshListToolStripMenuItem.PerformClick()
        Assert.Equal(2, Names().Length)
    End Sub

    <Fact>
    Public Sub RemoveTakesTheSelectedEntryOutOfTheListAndTheRegistry()
        Row("Ghost").Selected = True
        ' Removal through the button and through the menu item must both empty the list and delete
        ' the registry value.
        form.strtRemove.PerformClick()
        Row("Present").Selected = True
        form.RemoveItemToolStripMenuItem.PerformClick()
        Assert.Empty(Names())
        Assert.False(StillRegistered("Ghost") Or StillRegistered("Present"))
        Assert.Contains("Successfully removed Ghost", alerts.ToString())
    End Sub

    <Fact>
    Public Sub AFailedRemoveKeepsTheRow()
        ' Deleting the value beforehand makes the form's removal fail, so the row must stay and a
        ' failure message must be written.
        Registry.CurrentUser.OpenSubKey(RunKey, True).DeleteValue("Ghost")
        Row("Ghost").Selected = True
        form.strtRemove.PerformClick()
        Assert.NotNull(Row("Ghost"))
        Assert.Contains("Could not remove Ghost", alerts.ToString())
    End Sub

    <Fact>
    Public Sub ShowDetailsFillsTheDetailsWindow()
        Row("Ghost").Selected = True
        form.ShowDetailsToolStripMenuItem.PerformClick()
        ' Single requires exactly one details window to be open. Using closes it after the checks.
        Using details As Global.StartupManager.frmStartup = Application.OpenForms.OfType(Of Global.StartupManager.frmStartup)().Single()
            Assert.Equal("Ghost", details.Text)
            Assert.Equal("Ghost  (HKCU)", details.txtType.Text)
            Assert.Equal("""/nonexistent/ghost.exe"" /min", details.txtFile.Text)
            Assert.EndsWith("Can be safely removed.", details.txtDescription.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SaveWritesEveryRowToTheChosenFile()
        Dim log As String = Path.Combine(Path.GetTempPath(), "startup.log")
        ' Clicks the menu item; once the save dialog appears, types the log path and presses Save.
        Dialogs.Answer(Sub() form.SaveToFileToolStripMenuItem.PerformClick(), Dialogs.SaveAs(log))
        ' Expects one line per row, in list order: name, tab, HKCU, tab, command.
        Assert.Equal(Names().Select(Function(name) name & vbTab & "HKCU" & vbTab & Row(name).SubItems(2).Text), File.ReadAllLines(log))
    End Sub

    <Fact>
    Public Sub AColumnClickSortsAndASecondOneReverses()
        ' OnColumnClick is protected on ListView, so it is invoked through reflection to raise
        ' ColumnClick as a header click would.
        Dim click As Reflection.MethodInfo = GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        click.Invoke(form.lbStartup, {New ColumnClickEventArgs(0)})
        Assert.Equal({"Ghost", "Present"}, Names())
        click.Invoke(form.lbStartup, {New ColumnClickEventArgs(0)})
        ' A second click on the same column reverses the order: Ghost, Present becomes Present,
        ' Ghost.
        Assert.Equal({"Present", "Ghost"}, Names())
    End Sub

    ''' <summary>A row that the host hands in without its description (Tag) is passed over.</summary>
    <Fact>
    Public Sub HighlightColoursOnlyTheEntriesThatCanGo()
        ' Adding a plain string gives an item with no Tag and no subitems.
        form.lbStartup.Items.Add("Untagged")
        form.HighlightUnnecessaryToolStripMenuItem.PerformClick()
        Assert.Equal(Color.Aqua, Row("Ghost").BackColor)
        Assert.NotEqual(Color.Aqua, Row("Present").BackColor)
        Assert.NotEqual(Color.Aqua, Row("Untagged").BackColor)
    End Sub

    <Fact>
    Public Sub TheMenuIsUsableOnlyWithOneRowSelected()
        form.mnuStartup.Show(form.lbStartup, Point.Empty)
        ' With no row selected, the shown menu is disabled.
        Assert.False(form.mnuStartup.Enabled)
        form.mnuStartup.Close()
        Row("Present").Selected = True
        form.mnuStartup.Show(form.lbStartup, Point.Empty)
        Assert.True(form.mnuStartup.Enabled)
        form.mnuStartup.Close()
    End Sub
End Class
