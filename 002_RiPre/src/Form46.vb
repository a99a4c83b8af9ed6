Public Class Form46

    Private Sub Form46_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = Form1.PercorsoDatabase
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            TextBox1.Text = OpenFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' The start reads the first line of db.txt and uses it only if that file exists and its path
    ''' contains "presenze.s3db", so the new database is opened at the next start.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            Dim str2 As New System.IO.StreamWriter(Application.StartupPath & "\db.txt")
            str2.WriteLine(TextBox1.Text)
            str2.Close()
            MsgBox("Il nuovo percorso del database sarà usato al prossimo avvio del programma")
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
