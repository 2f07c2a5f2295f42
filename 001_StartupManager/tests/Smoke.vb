Public Class Smoke
    <Fact>
    Public Sub Loads()
        Dim text As String = Nothing
        Dialogs.Answer(Sub() MessageBox.Show("hello there"), Sub(w)
                                                                 text = Dialogs.MessageText(w)
                                                                 w.Close()
                                                             End Sub)
        Assert.Equal("hello there", text)
        Dim d As New SaveFileDialog()
        d.Filter = "Log File (*.log)|*.log"
        d.DefaultExt = ".txt"
        d.FilterIndex = 2
        Dialogs.Answer(Sub() Assert.Equal(DialogResult.OK, d.ShowDialog()), Dialogs.SaveAs("/tmp/xx/a.log"))
        Assert.Equal("/tmp/xx/a.log", d.FileName)
    End Sub
End Class
