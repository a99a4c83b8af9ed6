''' <summary>
''' Shows, read-only, the clock-in and clock-out times of the chosen month from Cartellino, joined
''' to Dipendenti so that each row carries the employee's name, for the company held in
''' Form1.pivaSel. Load copies Form1's year and month into this window's two combos and then fills
''' the grid. Each later change of either combo refills it through aggiorna.
''' </summary>
Public Class Form88

    Private Sub Form88_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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
    ''' The month's clock times of the selected company's timecards, one row per employee and day.
    ''' </summary>
    Sub aggiorna()
        Try
            ' Year and month go through CInt, so a blank or non-numeric choice throws, and the
            ' empty Catch leaves the grid as it was. The name column joins surname and first name
            ' with one space.
            Dim ds As DataSet = Form1.SelezionaParametri("SELECT Dipendenti.Cognome || ' ' || Dipendenti.Nome AS Nominativo, Cartellino.Giorno, Cartellino.GiornoSet, " _
                & "Cartellino.entrata1, Cartellino.uscita1, Cartellino.entrata2, Cartellino.uscita2, Cartellino.entrata3, Cartellino.uscita3 " _
                & "FROM [Cartellino] INNER JOIN [Dipendenti] ON Cartellino.CodDip = Dipendenti.ID " _
                & "WHERE Cartellino.Anno = @anno AND Cartellino.Mese = @mese AND Dipendenti.Azienda = @azienda " _
                & "ORDER BY Dipendenti.Cognome, Dipendenti.Nome, Cartellino.Giorno", _
                "@anno", CInt(ComboBox2.Text), "@mese", CInt(ComboBox3.Text), "@azienda", Form1.pivaSel)
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception
        End Try
    End Sub

End Class
