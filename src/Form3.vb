Public Class Form3
    Private Sub searchBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles searchBtn.Click
        Form1.passvar.Text = varpass.Text 'Form1 searches the web for it.
    End Sub
End Class
