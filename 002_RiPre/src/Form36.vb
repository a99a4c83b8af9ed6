Public Class Form36

    Private Sub Form36_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = Form1.InOutID
    End Sub

    ''' <summary>
    ''' The start creates InOut with the single row ID 1 and reads its Codice into InOutID.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Form1.AggiornaParametri("UPDATE [InOut] SET Codice = @codice WHERE ID = 1", "@codice", TextBox1.Text)
            Form1.InOutID = TextBox1.Text
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
