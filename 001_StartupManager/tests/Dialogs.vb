''' <summary>
''' Answers the modal windows that the forms open (file dialogs, message boxes): a timer on the
''' test's own thread waits for the new window and hands it to the answer, which closes it.
''' </summary>
Public Module Dialogs
    Public Sub Answer(ByVal act As Action, ByVal answer As Action(Of Form))
        Dim known As New List(Of Form)(Application.OpenForms.Cast(Of Form)())
        Using timer As New Timer() With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       Dim window As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso Not known.Contains(f))
                                       If window Is Nothing Then Exit Sub
                                       timer.Stop()
                                       answer(window)
                                   End Sub
            timer.Start()
            act()
        End Using
    End Sub

    Public Iterator Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        For Each child As Control In parent.Controls
            Yield child
            For Each grandchild As Control In AllControls(child)
                Yield grandchild
            Next
        Next
    End Function

    ''' <summary>Types the path into a file dialog's name box and presses Save.</summary>
    Public Function SaveAs(ByVal path As String) As Action(Of Form)
        Return Sub(window As Form)
                   AllControls(window).OfType(Of ComboBox)().First(Function(box) box.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   AllControls(window).OfType(Of Button)().First(Function(button) button.Text = "Save").PerformClick()
               End Sub
    End Function

    ''' <summary>The text of a message box (Mono draws it, so it is read from the box's field).</summary>
    Public Function MessageText(ByVal window As Form) As String
        Return CStr(window.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(window))
    End Function
End Module
