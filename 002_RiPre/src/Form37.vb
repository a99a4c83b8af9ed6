Public Class Form37

    ''' <summary>
    ''' The cause history (StoricoCausali: Codice, Data, Uscita, Rientro) of the employee whose
    ''' clock code (CodRilVir) is in TextBox1, with each cause's description and sign from Causali.
    ''' </summary>
    Sub aggiorna()
        Try
            Dim ds As DataSet = Form1.SelezionaParametri("SELECT StoricoCausali.Data, StoricoCausali.Codice, Causali.Descrizione, Causali.Segno, StoricoCausali.Uscita, StoricoCausali.Rientro " _
                & "FROM [StoricoCausali] LEFT JOIN [Causali] ON Causali.Codice = StoricoCausali.Codice " _
                & "WHERE StoricoCausali.Coddip = @coddip ORDER BY StoricoCausali.ID", "@coddip", TextBox1.Text)
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Form8 in mode "111" writes the chosen employee's CodRilVir, Cognome and Nome into
        ' TextBox1-3 and closes.
        Form8.Show()
        Form8.Focus()
        Form8.TextBox6.Text = "111"
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        aggiorna()
    End Sub

End Class
