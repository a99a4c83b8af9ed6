Public Class Form31

    Private Sub Form31_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox1.Text = Form1.MeseIniziale
    End Sub

    ''' <summary>
    ''' Periodo keeps one row: its first column is the first month of the yearly totals, read at the
    ''' start into MeseIniziale ("01" to "12").
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            GestioneDB.Aggiorna("DELETE FROM [Periodo]", Form1.PercorsoDatabase)
            Form1.AggiornaParametri("INSERT INTO [Periodo] (MeseIniziale) VALUES (@mese)", "@mese", ComboBox1.Text)
            Form1.MeseIniziale = ComboBox1.Text
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
