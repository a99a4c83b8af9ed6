Public Class Form33

    Private Sub Form33_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = Form1.PercorsoGP
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If FolderBrowserDialog1.ShowDialog() = DialogResult.OK Then
            TextBox1.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' The folder goes on the first line of Percorso.txt, as Form2 writes it; the start reads it
    ''' into PercorsoGP before the Impostazioni path.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            Dim str2 As New System.IO.StreamWriter(Application.StartupPath & "\Percorso.txt")
            str2.WriteLine(TextBox1.Text)
            str2.Close()
            Form1.PercorsoGP = TextBox1.Text
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
