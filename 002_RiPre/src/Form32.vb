Public Class Form32

    ''' <summary>
    ''' Nothing in the code says what this window does with the employee: Form8 in mode "7" only
    ''' hands back the chosen employee's ID (TextBox4), which it shows.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form8.Show()
        Form8.Focus()
        Form8.TextBox6.Text = "7"
    End Sub

End Class
