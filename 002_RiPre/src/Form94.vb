''' <summary>
''' Shows, read-only, the chosen month's day-by-day hour detail from DettaglioStraordinari2 for the
''' company held in Form1.pivaSel. Load copies Form1's year and month into this window's combos
''' before the first fill, and each combo change refills the grid. Any error, such as a non-numeric
''' year, leaves the grid unchanged.
''' </summary>
Public Class Form94

    Private Sub Form94_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox2.Text = Form1.ComboBox2.Text
        ComboBox3.Text = Form1.ComboBox3.Text
        aggiorna()
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        aggiorna()
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        aggiorna()
    End Sub

    ''' <summary>
    ''' The month's day-by-day hour detail (DettaglioStraordinari2, which the overtime split of the
    ''' timecards writes) of the selected company's employees.
    ''' </summary>
    Sub aggiorna()
        Try
            ' The subquery keeps only rows whose CodDip belongs to an employee of the selected
            ' company. Rows are sorted by name, then by day, then by description.
            Dim ds As DataSet = Form1.SelezionaParametri("SELECT CognomeNome, Giorno, Descrizione, Maggiorazione, TotaleOre FROM [DettaglioStraordinari2] " _
                & "WHERE Anno = @anno AND Mese = @mese AND CodDip IN (SELECT ID FROM [Dipendenti] WHERE Azienda = @azienda) " _
                & "ORDER BY CognomeNome, Giorno, Descrizione", "@anno", CInt(ComboBox2.Text), "@mese", CInt(ComboBox3.Text), "@azienda", Form1.pivaSel)
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception
        End Try
    End Sub

End Class
