Public Class Form97

    ' The values the start read from skebby.txt (Form1.Avvio.vb), or saved here since.
    Private Sub Form97_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = Form1.usernameskebby
        TextBox2.Text = Form1.passwordskebby
        TextBox3.Text = Form1.orariochiusraSkebby
    End Sub

    ''' <summary>
    ''' skebby.txt beside the program, three plain lines as the start reads them: user, password,
    ''' closing time; Form1's fields take them too, for the next alert that Form8 writes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Dim objwritter As New System.IO.StreamWriter(Application.StartupPath + "\skebby.txt")
            objwritter.WriteLine(TextBox1.Text)
            objwritter.WriteLine(TextBox2.Text)
            objwritter.WriteLine(TextBox3.Text)
            objwritter.Close()
            Form1.usernameskebby = TextBox1.Text
            Form1.passwordskebby = TextBox2.Text
            Form1.orariochiusraSkebby = TextBox3.Text
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
