''' <summary>
''' Lists the programs set to run at startup in a three-column list filled from the shared API, and
''' lets the user remove, inspect, export, sort and highlight entries. Loading builds the columns
''' and then scans, while the refresh button and refresh menu entry rescan by clearing and refilling
''' the list. Removal and details both walk every row and act only on selected ones, reading the
''' item name from column 0 and the type from column 1. Each row's Tag carries descriptive text that
''' both the details view and highlighting depend on. The context menu is disabled unless exactly
''' one row is selected.
''' </summary>
Public Class StartupManager
#Region " loading / debugging"
    Private Sub UI_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Columns are cleared first so a repeated load does not stack duplicate headers, and their
        ' order fixes the SubItems indexes used below: 0 is the item, 1 is the type and 2 is the
        ' file.
        lbStartup.Columns.Clear()
        Me.lbStartup.Columns.Add(System_Ninja.API.translate_string("Item"), 145, HorizontalAlignment.Left)
        Me.lbStartup.Columns.Add(System_Ninja.API.translate_string("Type"), 100, HorizontalAlignment.Left)
        Me.lbStartup.Columns.Add(System_Ninja.API.translate_string("File"), 240, HorizontalAlignment.Left)
        startup_items_scan()
        Me.BackgroundImage = System_Ninja.API.custom_background_image
        System_Ninja.API.translate_form(Me)
    End Sub

    Sub startup_items_scan()
        Me.Cursor = Cursors.WaitCursor
        ' Clearing first makes each scan replace the list rather than append to it.
        lbStartup.Items.Clear()
        For Each listitem As ListViewItem In System_Ninja.API.GetStartupItemsAsListViewItems()
            lbStartup.Items.Add(listitem)
        Next
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub write_error(ByVal ex As Exception)
        System_Ninja.API.write_error(ex)
    End Sub

#End Region
#Region " remove registry entries "
    Private Sub strtRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles strtRemove.Click
        For Each item As ListViewItem In lbStartup.Items
            Dim mType As String = item.SubItems(1).Text
            Dim mItem As String = item.SubItems(0).Text
            If item.Selected Then
                ' The row leaves the list only when the API reports success, so an entry that
                ' could not be removed stays visible and the user gets the failure alert instead.
                If DeleteStartup(mType, mItem) = True Then
                    item.Remove()
                    System_Ninja.API.display_tooltip_alert(System_Ninja.API.translate_string("Successfully removed") + " " + mItem)
                Else
                    System_Ninja.API.display_tooltip_alert(System_Ninja.API.translate_string("Could not remove") + " " + mItem)
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Forwards the row's type and item text unchanged to the API and returns its Boolean result.
    ''' </summary>
    Private Function DeleteStartup(ByVal type As String, ByVal entry As String) As Boolean
        Return System_Ninja.API.DeleteStartupItem(type, entry)
    End Function
#End Region
#Region " startup refresh button "
    Private Sub btnStartupRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStartupRefresh.Click
        startup_items_scan()
        Me.Cursor = Cursors.Default
    End Sub
#End Region
#Region " context menus "
    Private Sub RemoveItemToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RemoveItemToolStripMenuItem.Click
        ' Reuses the button's handler so the menu and the button remove the same selected rows in
        ' the same way.
        strtRemove.PerformClick()
    End Sub

    Private Sub RefreshListToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RefreshListToolStripMenuItem.Click
        startup_items_scan()
    End Sub

    Private Sub mnuStartup_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuStartup.Opening
        ' With zero or several rows selected, the menu is disabled and its opacity set to 0; for
        ' example, two selected rows give Enabled = False.
        If lbStartup.SelectedItems.Count = 1 Then
            mnuStartup.Enabled = True
            mnuStartup.Opacity = 100
        Else
            mnuStartup.Enabled = False
            mnuStartup.Opacity = 0
        End If
    End Sub

    Private Sub SaveToFileToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveToFileToolStripMenuItem.Click
        System_Ninja.API.save_listview_to_log(lbStartup)
    End Sub

    Private Sub ShowDetailsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShowDetailsToolStripMenuItem.Click
        For Each item As ListViewItem In lbStartup.Items
            Try
                If item.Selected Then
                    ' The title joins name and type with two spaces, so item A of type B gives "A
                    ' (B)".
                    Dim mType As String = item.SubItems(0).Text + "  (" + item.SubItems(1).Text + ")"
                    Dim mFile As String = item.SubItems(2).Text
                    ' Tag.ToString throws NullReferenceException when the row has no Tag; the
                    ' handler below reports the problem, drops that row and logs the exception.
                    Dim mTooltip As String = item.Tag.ToString()
                    Dim mRemove As String = item.SubItems(0).Text
                    frmStartup.populate(mType, mFile, mTooltip, mRemove)
                End If
            Catch ex As NullReferenceException
                MessageBox.Show(System_Ninja.API.translate_string("System Ninja could not access data associated with this startup item."), System_Ninja.API.translate_string("Null Reference Error Encountered"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                item.Remove()
                Me.write_error(ex)
            End Try
        Next
    End Sub
#End Region
#Region " list sort "
    Private Sub lbStartup_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lbStartup.ColumnClick
        ' Sorting is delegated to the API, which receives the clicked column through e.
        System_Ninja.API.sort_plugin_listview(lbStartup, e)
    End Sub
#End Region
#Region " highlight unnecessary "
    Private Sub HighlightUnnecessaryToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HighlightUnnecessaryToolStripMenuItem.Click
        For Each item As ListViewItem In lbStartup.Items
            ' A row without a Tag gives "" and is skipped.
            Dim mTooltip As String = Convert.ToString(item.Tag)
            ' The Tag text is matched at its end against the translated phrase, so the test
            ' follows the current language; matching rows turn aqua, and this handler never resets
            ' their colour.
            If mTooltip.EndsWith(System_Ninja.API.translate_string("Can be safely removed.")) Then
                item.BackColor = Drawing.Color.Aqua
            End If
        Next
    End Sub
#End Region
End Class
