Public Class frmStartup
    ''' <summary>
    ''' Shows one startup entry: its name with its type, its command and its description, with the
    ''' entry name as the caption.
    ''' </summary>
    Public Sub populate(ByVal type As String, ByVal file As String, ByVal description As String, ByVal entry As String)
        txtType.Text = type
        txtFile.Text = file
        txtDescription.Text = description
        Me.Text = entry
        Me.Show()
    End Sub
End Class
