''' <summary>
''' Builds and shows a monthly cost summary per employee and day for the company selected in the
''' main window. On load it copies the main window's year and month, and a change in either combo
''' box reloads the grid through aggiorna. Button1 rebuilds the month in RiepilogoCostiDipendente
''' from the Cartellino hours and the CostiDipendente figures that Form67 stores, then reloads the
''' grid. The month's stored rows are replaced, not merged.
''' </summary>
Public Class Form68

    Private Sub Form68_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox2.Text = Form1.ComboBox2.Text
        ComboBox3.Text = Form1.ComboBox3.Text
        aggiorna()
    End Sub

    ''' <summary>
    ''' The month's RiepilogoCostiDipendente rows of the selected company's employees.
    ''' </summary>
    Sub aggiorna()
        ' A non-numeric year or month makes CInt throw, and the empty catch leaves the grid as it
        ' was.
        Try
            ' The company is matched through Dipendenti by CodDip, the same way Button1's DELETE
            ' selects the rows it replaces.
            Dim ds As DataSet = Form1.SelezionaParametri("SELECT * FROM [RiepilogoCostiDipendente] " _
                & "WHERE Anno = @anno AND Mese = @mese AND CodDip IN (SELECT ID FROM [Dipendenti] WHERE Azienda = @azienda) ORDER BY Nominativo, Giorno", _
                "@anno", CInt(ComboBox2.Text), "@mese", CInt(ComboBox3.Text), "@azienda", Form1.pivaSel)
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        aggiorna()
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        aggiorna()
    End Sub

    ''' <summary>
    ''' Replaces the month's rows with one per timecard day of each employee that has costs in
    ''' Form67 (CostiDipendente, matched on "Cognome Nome"). The hour cost is (CostoLordo +
    ''' CostoVario) / OreContrattuali; overtime costs that much times MoltiplicatoreStraordinari.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Dim anno As Integer = CInt(ComboBox2.Text)
            Dim mese As Integer = CInt(ComboBox3.Text)
            ' Deleting first makes the calculation repeatable: running it twice for one month
            ' leaves one set of rows, not two.
            Form1.AggiornaParametri("DELETE FROM [RiepilogoCostiDipendente] WHERE Anno = @anno AND Mese = @mese AND CodDip IN (SELECT ID FROM [Dipendenti] WHERE Azienda = @azienda)", _
                "@anno", anno, "@mese", mese, "@azienda", Form1.pivaSel)
            ' The inner join drops employees without a CostiDipendente row under their exact
            ' "Cognome Nome". Contract hours of 0 or NULL are excluded, so the division below
            ' never divides by zero. Grouping by employee and day sums all of that day's timecard
            ' rows. TOTAL gives 0.0 rather than NULL when no hours are set, so CDbl never sees
            ' DBNull.
            Dim ds As DataSet = Form1.SelezionaParametri("SELECT Cartellino.CodDip, CostiDipendente.Nominativo, Dipendenti.Sede, Cartellino.Giorno, " _
                & "TOTAL(Cartellino.Ordinarie), TOTAL(Cartellino.Straordinarie), " _
                & "MAX(IFNULL(CostiDipendente.CostoLordoDipendente, 0) + IFNULL(CostiDipendente.CostoVarioDipendente, 0)), MAX(CostiDipendente.OreContrattualiDipendente), " _
                & "MAX(IFNULL(CostiDipendente.MoltiplicatoreStraordinari, 0)) " _
                & "FROM [Cartellino] INNER JOIN [Dipendenti] ON Cartellino.CodDip = Dipendenti.ID " _
                & "INNER JOIN [CostiDipendente] ON CostiDipendente.Nominativo = Dipendenti.Cognome || ' ' || Dipendenti.Nome " _
                & "WHERE Cartellino.Anno = @anno AND Cartellino.Mese = @mese AND Dipendenti.Azienda = @azienda AND CostiDipendente.OreContrattualiDipendente <> 0 " _
                & "GROUP BY Cartellino.CodDip, Cartellino.Giorno", "@anno", anno, "@mese", mese, "@azienda", Form1.pivaSel)
            For Each r As DataRow In ds.Tables(0).Rows
                ' Example: lordo 2000 plus vario 400 over 160 contract hours gives 15 per hour.
                ' Then 8 ordinary hours cost 120.00, and 2 overtime hours at multiplier 1.5 cost
                ' 45.00, for a total of 165.00.
                Dim costoOra As Double = CDbl(r(6)) / CDbl(r(7))
                ' Each part is rounded to cents before the sum, so CostoTot equals the two stored
                ' amounts added. Math.Round rounds half to even by default, so 0.125 becomes 0.12.
                Dim costoOrd As Double = Math.Round(CDbl(r(4)) * costoOra, 2)
                Dim costoStr As Double = Math.Round(CDbl(r(5)) * costoOra * CDbl(r(8)), 2)
                ' Each row is a separate command, so a failure partway leaves only the rows
                ' inserted so far, and the catch reports it.
                Form1.AggiornaParametri("INSERT INTO [RiepilogoCostiDipendente] (Anno, Mese, Giorno, CodDip, Nominativo, Sede, Ordinarie, Straordinarie, CostoOreOrdinarie, CostoOreStraordinarie, CostoTot) " _
                    & "VALUES (@anno, @mese, @giorno, @coddip, @nominativo, @sede, @ordinarie, @straordinarie, @costoord, @costostr, @costotot)", _
                    "@anno", anno, "@mese", mese, "@giorno", r(3), "@coddip", r(0).ToString, "@nominativo", r(1).ToString, "@sede", r(2).ToString, _
                    "@ordinarie", CDbl(r(4)), "@straordinarie", CDbl(r(5)), "@costoord", costoOrd, "@costostr", costoStr, "@costotot", costoOrd + costoStr)
            Next
            ' The reload uses the combo box values, which are the month just calculated.
            aggiorna()
        Catch ex As Exception
            MsgBox("Calcolo non riuscito: " & ex.Message)
        End Try
    End Sub

End Class
