''' <summary>
''' Shows and recomputes, for each employee of the company selected in the main window, the month's
''' absence hours whose cause is not listed in Assenze; the results are kept in
''' AssenzeDaGiustificare. aggiorna lists the stored rows. Button1 runs the totals query, replaces
''' the month's rows for the company's employees, and lists them again.
''' </summary>
Public Class Form57

    Private Sub Form57_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox2.Text = Form1.ComboBox2.Text
        ComboBox3.Text = Form1.ComboBox3.Text
        aggiorna()
    End Sub

    ''' <summary>
    ''' The month's AssenzeDaGiustificare rows of the selected company's employees.
    ''' </summary>
    Sub aggiorna()
        Try
            Dim ds As DataSet = Form1.SelezionaParametri("SELECT Codice, Nominativo, Anno, Mese, Saldo FROM [AssenzeDaGiustificare] " _
                & "WHERE Anno = @anno AND Mese = @mese AND Codice IN (SELECT ID FROM [Dipendenti] WHERE Azienda = @azienda) ORDER BY Nominativo", _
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
    ''' Replaces the month's rows with one per employee whose timecard has absence hours with a
    ''' cause that is not in the Assenze table (what the payroll export in Form1.EsportazionePaghe.vb calls "un
    ''' assenza non giustificata"): the sum of those hours.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Dim anno As Integer = CInt(ComboBox2.Text)
            Dim mese As Integer = CInt(ComboBox3.Text)
            ' IS NOT NULL is needed because NOT IN against a list that holds a NULL is never true;
            ' IFNULL makes an empty cause count unless Assenze lists an empty one. HAVING keeps
            ' only employees with such hours: a 2-hour absence with a cause not in Assenze and no
            ' second absence gives 2.
            Dim ds As DataSet = Form1.SelezionaParametri("SELECT Dipendenti.ID, Dipendenti.Cognome || ' ' || Dipendenti.Nome, " _
                & "TOTAL(CASE WHEN IFNULL(Cartellino.Assenza1, '') NOT IN (SELECT Descrizione FROM [Assenze] WHERE Descrizione IS NOT NULL) THEN Cartellino.OreAss1 ELSE 0 END) " _
                & "+ TOTAL(CASE WHEN IFNULL(Cartellino.Assenza2, '') NOT IN (SELECT Descrizione FROM [Assenze] WHERE Descrizione IS NOT NULL) THEN Cartellino.OreAss2 ELSE 0 END) AS Ore " _
                & "FROM [Dipendenti] INNER JOIN [Cartellino] ON Cartellino.CodDip = Dipendenti.ID " _
                & "WHERE Cartellino.Anno = @anno AND Cartellino.Mese = @mese AND Dipendenti.Azienda = @azienda GROUP BY Dipendenti.ID HAVING Ore <> 0", _
                "@anno", anno, "@mese", mese, "@azienda", Form1.pivaSel)
            ' The month's rows for the company's employees are removed first, so an employee whose
            ' hours are now all justified loses the old row.
            Form1.AggiornaParametri("DELETE FROM [AssenzeDaGiustificare] WHERE Anno = @anno AND Mese = @mese AND Codice IN (SELECT ID FROM [Dipendenti] WHERE Azienda = @azienda)", _
                "@anno", anno, "@mese", mese, "@azienda", Form1.pivaSel)
            For Each riga As DataRow In ds.Tables(0).Rows
                ' The total is rounded to two decimals and saved as text in the current culture's
                ' format.
                Form1.AggiornaParametri("INSERT INTO [AssenzeDaGiustificare] (Codice, Nominativo, Anno, Mese, Saldo) VALUES (@codice, @nominativo, @anno, @mese, @saldo)", _
                    "@codice", riga(0).ToString, "@nominativo", riga(1).ToString, "@anno", anno, "@mese", mese, "@saldo", CStr(Math.Round(CDbl(riga(2)), 2)))
            Next
            ' The list is reloaded with the boxes' year and month, the same ones used for the
            ' computation.
            aggiorna()
        Catch ex As Exception
            MsgBox("Calcolo non riuscito: " & ex.Message)
        End Try
    End Sub

End Class
