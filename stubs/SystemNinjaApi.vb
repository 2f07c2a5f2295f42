' Stand-in for the host program's API (namespace System_Ninja), which the plug-ins, cleansync and
' SimpleNinja call. Only the members that they call are here. The real host translates texts and
' shows alerts as balloons; this one leaves texts as they are and writes alerts to standard output.
Imports Microsoft.Win32

Namespace System_Ninja

    Public Module API
        Const RunKey As String = "Software\Microsoft\Windows\CurrentVersion\Run"
        Const SafeToRemove As String = "Can be safely removed."

        Public Function translate_string(ByVal text As String) As String
            Return text
        End Function

        Public Sub translate_form(ByVal form As Form)
        End Sub

        ''' <summary>No custom background is chosen in the stand-in host.</summary>
        Public ReadOnly Property custom_background_image As Image
            Get
                Return Nothing
            End Get
        End Property

        Public Sub write_error(ByVal ex As Exception)
            Console.Error.WriteLine(ex.ToString())
        End Sub

        Public Sub display_tooltip_alert(ByVal message As String)
            Console.WriteLine(message)
        End Sub

        ''' <summary>The stand-in host has no progress bar.</summary>
        Public Sub start_progress_marquee(ByVal running As Boolean)
        End Sub

        Public Sub copy_to_clipboard(ByVal text As String, ByVal message As String)
            Clipboard.SetText(text)
            display_tooltip_alert(message)
        End Sub

        ''' <summary>Writes every row, its columns separated by a tab, to the file chosen.</summary>
        Public Sub save_listview_to_log(ByVal listview As ListView)
            Using dialog As New SaveFileDialog()
                If dialog.ShowDialog() <> DialogResult.OK Then Exit Sub
                Dim lines As New List(Of String)
                For Each item As ListViewItem In listview.Items
                    Dim columns As New List(Of String)
                    For Each column As ListViewItem.ListViewSubItem In item.SubItems
                        columns.Add(column.Text)
                    Next
                    lines.Add(String.Join(vbTab, columns))
                Next
                File.WriteAllLines(dialog.FileName, lines)
            End Using
        End Sub

        ''' <summary>Sorts by the clicked column; a second click on it reverses the order.</summary>
        Public Sub sort_plugin_listview(ByVal listview As ListView, ByVal e As ColumnClickEventArgs)
            Dim sorter As ColumnSorter = TryCast(listview.ListViewItemSorter, ColumnSorter)
            If sorter IsNot Nothing AndAlso sorter.Column = e.Column Then
                sorter.Descending = Not sorter.Descending
            Else
                sorter = New ColumnSorter(e.Column)
            End If
            listview.ListViewItemSorter = sorter
            listview.Sort()
        End Sub

        Private Class ColumnSorter
            Implements IComparer

            Public ReadOnly Column As Integer
            Public Descending As Boolean

            Public Sub New(ByVal column As Integer)
                Me.Column = column
            End Sub

            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
                Dim result As Integer = String.Compare(ColumnText(x), ColumnText(y), StringComparison.CurrentCultureIgnoreCase)
                Return If(Descending, -result, result)
            End Function

            Private Function ColumnText(ByVal item As Object) As String
                Dim row As ListViewItem = DirectCast(item, ListViewItem)
                Return If(Column < row.SubItems.Count, row.SubItems(Column).Text, "")
            End Function
        End Class

        Private Function StartupHive(ByVal type As String) As RegistryKey
            Select Case type
                Case "HKCU" : Return Registry.CurrentUser
                Case "HKLM" : Return Registry.LocalMachine
                Case Else : Return Nothing
            End Select
        End Function

        ''' <summary>The program file of a startup command, without its quotes and arguments.</summary>
        Private Function ProgramFile(ByVal command As String) As String
            command = command.Trim()
            If command.StartsWith("""") Then
                Dim close As Integer = command.IndexOf(""""c, 1)
                Return If(close < 0, command.Substring(1), command.Substring(1, close - 1))
            End If
            Dim space As Integer = command.IndexOf(" "c)
            Return If(space < 0, command, command.Substring(0, space))
        End Function

        ''' <summary>One row per value of the Run key in either hive: entry name, type, command.</summary>
        Public Function GetStartupItemsAsListViewItems() As List(Of ListViewItem)
            Dim items As New List(Of ListViewItem)
            For Each type As String In {"HKCU", "HKLM"}
                Using key As RegistryKey = StartupHive(type).OpenSubKey(RunKey)
                    If key Is Nothing Then Continue For
                    For Each entry As String In key.GetValueNames()
                        Dim command As String = CStr(key.GetValue(entry, ""))
                        Dim program As String = ProgramFile(command)
                        Dim item As New ListViewItem(New String() {entry, type, command})
                        If File.Exists(program) Then
                            item.Tag = "Starts " & program & "."
                        Else
                            item.Tag = "The program " & program & " does not exist. " & SafeToRemove
                        End If
                        items.Add(item)
                    Next
                End Using
            Next
            Return items
        End Function

        Public Function DeleteStartupItem(ByVal type As String, ByVal entry As String) As Boolean
            Dim hive As RegistryKey = StartupHive(type)
            If hive Is Nothing Then Return False
            Try
                Using key As RegistryKey = hive.OpenSubKey(RunKey, True)
                    If key Is Nothing OrElse key.GetValue(entry) Is Nothing Then Return False
                    key.DeleteValue(entry)
                    Return True
                End Using
            Catch ex As Exception
                write_error(ex)
                Return False
            End Try
        End Function

        ''' <summary>Deletes, unless dry_run, the entries whose program does not exist.</summary>
        Public Function DeleteJunkStartups(ByVal dry_run As Boolean) As List(Of String)
            Dim changes As New List(Of String)
            For Each item As ListViewItem In GetStartupItemsAsListViewItems()
                If Not item.Tag.ToString().EndsWith(SafeToRemove) Then Continue For
                Dim type As String = item.SubItems(1).Text
                Dim entry As String = item.SubItems(0).Text
                If dry_run OrElse DeleteStartupItem(type, entry) Then changes.Add(type & ": " & entry)
            Next
            Return changes
        End Function
    End Module

    Public Module UI
        ''' <summary>
        ''' The *.tmp files of the temp folder, and with comprehensive those of its subfolders too;
        ''' with delete each is deleted, and one that can't be is left out.
        ''' </summary>
        Public Function CleanJunkFiles(ByVal delete As Boolean, ByVal comprehensive As Boolean) As List(Of String)
            Dim found As New List(Of String)
            Dim depth As SearchOption = If(comprehensive, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly)
            For Each junk As String In Directory.GetFiles(Path.GetTempPath(), "*.tmp", depth)
                Try
                    If delete Then File.Delete(junk)
                    found.Add(junk)
                Catch ex As Exception
                    API.write_error(ex)
                End Try
            Next
            Return found
        End Function

        ''' <summary>The real host offers the download here; the key is passed through unchecked.</summary>
        Public Sub new_version_available(ByVal key As String)
            Console.WriteLine("A new version is available.")
        End Sub
    End Module
End Namespace
