Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub mostrascadenzeanno()
        Try

            Dim data1, data2 As Date
            Dim sql As String

            ' ComboBox2.Text must be a four-digit year. The "YYYY-01-01" string is converted to a
            ' Date implicitly, and a bad year throws, which ends up in the message box of the
            ' Catch.
            data1 = ComboBox2.Text + "-01-01"

            ' The window is the whole selected year with both ends inclusive. For example,
            ' 2024-01-01 plus one year is 2025-01-01, and minus one day is 2024-12-31.
            data2 = data1.AddYears(1)
            data2 = data2.AddDays(-1)

            ' Deadlines are joined to employees through Scadenze.Coddip = Dipendenti.CodRilVir.
            ' They are sorted by name, and within a name the latest deadline comes first.
            sql = "SELECT Scadenze.Coddip, Scadenze.CognomeNome, Dipendenti.Qualifica, Scadenze.DescrizioneScadenza, Scadenze.DataScadenza  FROM Scadenze JOIN Dipendenti ON Scadenze.Coddip = Dipendenti.CodRilVir where Scadenze.datascadenza >= '" + Form86.convertidata(data1) + "' and Scadenze.DataScadenza <= '" + Form86.convertidata(data2) + "' Order by Scadenze.CognomeNome asc, Scadenze.DataScadenza desc"

            Dim ds9 As New DataSet
            ds9 = GestioneDB.Seleziona(sql, PercorsoDatabase, "")
            Dim i As Integer

            ' The output table's five text columns are filled in the same order by both the
            ' deadline loop and the contract-end loop, so the two kinds of row share one grid.
            Dim dsOut9 As New DataSet
            dsOut9.Tables.Add("")
            dsOut9.Tables(0).Columns.Add("CodicePersonale")
            dsOut9.Tables(0).Columns.Add("Nominativo")
            dsOut9.Tables(0).Columns.Add("Categoria")
            dsOut9.Tables(0).Columns.Add("Descrizione")
            dsOut9.Tables(0).Columns.Add("Data")

            For i = 0 To ds9.Tables(0).Rows.Count - 1
                ' Only the first 10 characters of the date's string form are kept. A shorter value
                ' throws in Substring, and the Catch then skips the whole grid refresh.
                dsOut9.Tables(0).Rows.Add({ds9.Tables(0).Rows(i)(0).ToString, ds9.Tables(0).Rows(i)(1).ToString, ds9.Tables(0).Rows(i)(2).ToString, ds9.Tables(0).Rows(i)(3).ToString, ds9.Tables(0).Rows(i)(4).ToString.Substring(0, 10)})
            Next


            If Opzione <> "renberix" Then
                Dim sql2 As String
                ' When Opzione is "renberix" this step is skipped. Otherwise it adds employees of
                ' the selected company whose Dimissione falls inside the same year window.
                sql2 = "SELECT * FROM Dipendenti WHERE Azienda = '" + pivaSel + "' AND Dimissione <= date('" + Form86.convertidata(data2) + "') AND Dimissione >= date('" + Form86.convertidata(data1) + "') Order by Dimissione, Cognome"
                Dim i2 As Integer

                Dim ds2 As New DataSet
                ds2 = GestioneDB.Seleziona(sql2, PercorsoDatabase, "")

                For i2 = 0 To ds2.Tables(0).Rows.Count - 1
                    ' Fields are read by position: column 11 is the code, columns 1 and 2 are
                    ' joined with a space for the name, and column 7 is cut to 10 characters for
                    ' the date. A change to the Dipendenti column order changes these rows.
                    dsOut9.Tables(0).Rows.Add({ds2.Tables(0).Rows(i2)(11).ToString, ds2.Tables(0).Rows(i2)(1).ToString + " " + ds2.Tables(0).Rows(i2)(2).ToString, ds2.Tables(0).Rows(i2)("Qualifica").ToString, "Fine Contratto", ds2.Tables(0).Rows(i2)(7).ToString.Substring(0, 10)})

                Next
            End If

            DataGridView9.DataSource = dsOut9.Tables(0)
            DataGridView9.AutoResizeColumns()

            ' dtFil9 is set to the table bound to the grid before cambiacolorescadenze runs.
            dtFil9 = dsOut9.Tables(0)
            cambiacolorescadenze()
            ' The tab title and the tab change happen only when at least one row was found. With
            ' an empty result the grid is still bound, but to an empty table.
            If dsOut9.Tables(0).Rows.Count <> 0 Then
                TabPage9.Text = "SCADENZE !!!"
                TabControl1.SelectedIndex = 7
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub

    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click
        ' Nothing runs unless the user confirms. After confirmation, only the "skill" and
        ' "valtato" options do any work, calling caricasedicalnorix and then caricadettagliosedi
        ' in that order.
        If MsgBox("ATTENZIONE: la reimportazione dei dati è una procedura lunga, continuare?", vbYesNo) = vbYes Then

            If Opzione = "skill" Or Opzione = "valtato" Then


                ComboBox11.Enabled = True
                caricasedicalnorix("")
                caricadettagliosedi()
            End If


        End If
    End Sub


    ''' <summary>
    ''' For the year and month in ComboBox2 and ComboBox3, each distinct location description with a
    ''' date in that month has its SediMensili hours summed into six totals by Descrizione. Its
    ''' DettaglioSediMensili rows for the month are then deleted and rewritten as six rows.
    ''' </summary>
    Public Sub caricadettagliosedi()
        Try


            Dim d1, d2 As Date
            Dim sqlAss, sqlOut As String
            Dim dsAss As New DataSet


            ' This builds "YYYY/MM/01" from the two combo boxes and converts it implicitly, so
            ' ComboBox3 must hold a month number.
            d1 = ComboBox2.Text + "/" + ComboBox3.Text + "/" + "01"

            d2 = d1.AddMonths(1)
            d2 = d2.AddDays(-1)


            ' Invariant culture fixes the pattern, so March 2024 always gives LIKE '%/03/2024' and
            ' matches location dates stored as day/month/year text.
            sqlAss = "Select distinct descrizione from location where data like '%/" + d1.ToString("MM/yyyy", Globalization.CultureInfo.InvariantCulture) + "' order by descrizione asc"

            dsAss = GestioneDB.Seleziona(sqlAss, PercorsoDatabase, "")
            Dim ii As Integer

            For ii = 0 To dsAss.Tables(0).Rows.Count - 1
                Dim numOrd As Double = 0
                Dim num6 As Double = 0
                Dim numNot25 As Double = 0
                Dim numNot As Double = 0
                Dim numStr25 As Double = 0
                Dim numMgg28 As Double = 0

                Dim iSede As Integer

                Dim dsSedi As New DataSet

                dsSedi = GestioneDB.Seleziona("Select id, Nominativo, Anno, Mese, Sede, Descrizione, TotaleOre from SediMensili where Anno = '" + ComboBox2.Text + "' and mese = '" + ComboBox3.Text + "' and Sede = '" + dsAss.Tables(0).Rows(ii)(0).ToString.Replace("'", "''") + "' order by nominativo", PercorsoDatabase, "")
                ' The location's rows for the month are deleted before inserting, so running this
                ' again does not duplicate the six rows.
                GestioneDB.Aggiorna("Delete from DettaglioSediMensili where anno = '" + ComboBox2.Text + "' and mese = '" + ComboBox3.Text + "' and sede = '" + dsAss.Tables(0).Rows(ii)(0).ToString.Replace("'", "''") + "'", PercorsoDatabase, "")

                For iSede = 0 To dsSedi.Tables(0).Rows.Count - 1
                    ' Descriptions are compared exactly, and any other description adds nothing.
                    ' TotaleOre is added as text and converted with the current culture. A
                    ' non-numeric value throws to the outer Catch after this location's delete has
                    ' already run.
                    If dsSedi.Tables(0).Rows(iSede)(5).ToString = "Sesta giornata 25%" Then
                        num6 = num6 + dsSedi.Tables(0).Rows(iSede)(6).ToString

                    ElseIf dsSedi.Tables(0).Rows(iSede)(5).ToString = "Notturna25" Then
                        ' The label read here is "Notturna25", while the row written below is
                        ' labelled "Notturna 25%".
                        numNot25 = numNot25 + dsSedi.Tables(0).Rows(iSede)(6).ToString
                    ElseIf dsSedi.Tables(0).Rows(iSede)(5).ToString = "Notturna" Then
                        numNot = numNot + dsSedi.Tables(0).Rows(iSede)(6).ToString

                    ElseIf dsSedi.Tables(0).Rows(iSede)(5).ToString = "Straordinari 25%" Then
                        numStr25 = numStr25 + dsSedi.Tables(0).Rows(iSede)(6).ToString

                    ElseIf dsSedi.Tables(0).Rows(iSede)(5).ToString = "Maggiorazione 28%" Then

                        numMgg28 = numMgg28 + dsSedi.Tables(0).Rows(iSede)(6).ToString


                    ElseIf dsSedi.Tables(0).Rows(iSede)(5).ToString = "Ordinarie" Then
                        numOrd = numOrd + dsSedi.Tables(0).Rows(iSede)(6).ToString

                    End If

                Next

                ' All six rows are inserted even when a total is 0. Replacing the comma writes a
                ' value such as 7,5 as 7.5 whatever the culture.
                sqlOut = "Insert Into [DettaglioSediMensili] (Sede, Descrizione, Anno, Mese, TotaleOre) values ('" + dsAss.Tables(0).Rows(ii)(0).ToString.Replace("'", "''") + "','Ordinarie','" + ComboBox2.Text + "','" + ComboBox3.Text + "','" + numOrd.ToString.Replace(",", ".") + "')"

                GestioneDB.Aggiorna(sqlOut, PercorsoDatabase, "")

                sqlOut = "Insert Into [DettaglioSediMensili] (Sede, Descrizione, Anno, Mese, TotaleOre) values ('" + dsAss.Tables(0).Rows(ii)(0).ToString.Replace("'", "''") + "','Sesta Giornata 25%','" + ComboBox2.Text + "','" + ComboBox3.Text + "','" + num6.ToString.Replace(",", ".") + "')"

                GestioneDB.Aggiorna(sqlOut, PercorsoDatabase, "")

                sqlOut = "Insert Into [DettaglioSediMensili] (Sede, Descrizione, Anno, Mese, TotaleOre) values ('" + dsAss.Tables(0).Rows(ii)(0).ToString.Replace("'", "''") + "','Notturna','" + ComboBox2.Text + "','" + ComboBox3.Text + "','" + numNot.ToString.Replace(",", ".") + "')"

                GestioneDB.Aggiorna(sqlOut, PercorsoDatabase, "")

                sqlOut = "Insert Into [DettaglioSediMensili] (Sede, Descrizione, Anno, Mese, TotaleOre) values ('" + dsAss.Tables(0).Rows(ii)(0).ToString.Replace("'", "''") + "','Notturna 25%','" + ComboBox2.Text + "','" + ComboBox3.Text + "','" + numNot25.ToString.Replace(",", ".") + "')"

                GestioneDB.Aggiorna(sqlOut, PercorsoDatabase, "")

                sqlOut = "Insert Into [DettaglioSediMensili] (Sede, Descrizione, Anno, Mese, TotaleOre) values ('" + dsAss.Tables(0).Rows(ii)(0).ToString.Replace("'", "''") + "','Straordinari 25%','" + ComboBox2.Text + "','" + ComboBox3.Text + "','" + numStr25.ToString.Replace(",", ".") + "')"

                GestioneDB.Aggiorna(sqlOut, PercorsoDatabase, "")

                sqlOut = "Insert Into [DettaglioSediMensili] (Sede, Descrizione, Anno, Mese, TotaleOre) values ('" + dsAss.Tables(0).Rows(ii)(0).ToString.Replace("'", "''") + "','Maggiorazione 28%','" + ComboBox2.Text + "','" + ComboBox3.Text + "','" + numMgg28.ToString.Replace(",", ".") + "')"

                GestioneDB.Aggiorna(sqlOut, PercorsoDatabase, "")
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

    End Sub


    Private Sub TabPage5_Click(sender As Object, e As EventArgs) Handles TabPage5.Click

    End Sub

    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3.CheckedChanged
        Try
            ' Totals are recalculated only when DataGridView5 has rows, and any error is silently
            ' ignored.
            If DataGridView5.Rows.Count > 0 Then
                aggiornatotali()
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub BuoniPastoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BuoniPastoToolStripMenuItem.Click

    End Sub



    Private Sub DataGridView11_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView11.CellContentClick

    End Sub


    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click
        Form78.Show()
    End Sub


    Private Sub ImportaAssenzeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportaAssenzeToolStripMenuItem.Click
        Dim output As String
        Try
            ' The dialog result is not checked. The import goes ahead only when the chosen file
            ' name contains ".csv" anywhere.
            OpenFileDialog1.ShowDialog()
            Dim nomefile As String = OpenFileDialog1.FileName
            If nomefile.IndexOf(".csv") = -1 Then
                MsgBox("Selezionato un file errato. Selezionare un file csv.")
            Else

                Using sr As New StreamReader(nomefile)
                Dim vuoto As String = ""
                ' Every line is collected into one string with "*" after each line. Whenever the
                ' collected text contains "Data Permesso", it is cleared, so the header line and
                ' everything before it are dropped.
                Do
                    If sr.EndOfStream Then
                        vuoto = ""

                    Else
                        vuoto = "1"
                        output = output + sr.ReadLine + "*"

                        If output.IndexOf("Data Permesso") <> -1 Then
                            output = ""
                        End If
                    End If

                Loop Until vuoto = ""
                End Using
                ' The final "*" leaves a trailing empty element. That element, like any line with
                ' fewer than eight fields, throws on arry(7) and is skipped by the inner Catch.
                Dim arrx() As String = output.ToString.Split("*")
                Dim i As Integer

                For i = 0 To arrx.Length - 1
                    Try
                        Dim total As Double

                        ' Fields used: 1 is "Nome Cognome", 3 is the cause, 4 and 5 are the start
                        ' and end dates as d/m/y, and 6 and 7 are the start and end times written
                        ' with dots.
                        Dim arry() As String = arrx(i).Split(";")

                        ' Times such as "9.30" become "9:30:00" before conversion. The total is
                        ' end minus start, so 09.00 to 13.30 gives 4.5.
                        total = Ore2Double(CType(arry(7).Replace(".", ":") + ":00", DateTime)) - Ore2Double(CType(arry(6).Replace(".", ":") + ":00", DateTime))

                        ' The first word is taken as Nome and the second as Cognome, with
                        ' underscores inside a word standing for spaces. Lines whose name matches
                        ' no employee are skipped.
                        Dim arryNom() As String = arry(1).Split(" ")

                        Dim sql As String = "Select * from Dipendenti where Cognome = '" + arryNom(1).ToString.Replace("_", " ").Replace("'", "''") + "' and Nome = '" + arryNom(0).ToString.Replace("_", " ").Replace("'", "''") + "'"
                        Dim ds As New DataSet
                        ds = GestioneDB.Seleziona(sql, PercorsoDatabase, "")

                        If ds.Tables(0).Rows.Count = 0 Then
                            Continue For
                        End If

                        Dim Coddip As String = ds.Tables(0).Rows(0)(0).ToString


                        ' The employee's column 8 selects the OrariLavoro row, and column 0 gives
                        ' the code used to update Cartellino.
                        Dim sqlOrario As String = "Select * from OrariLavoro where ID = '" + ds.Tables(0).Rows(0)(8).ToString + "'"

                        Dim dsOrario As New DataSet

                        dsOrario = GestioneDB.Seleziona(sqlOrario, PercorsoDatabase, "")

                        Dim arrdPart() As String = arry(4).Split("/")
                        Dim arrdFine() As String = arry(5).Split("/")

                        Dim causa As String = arry(3)

                        ' A cause containing ")" loses its first three characters, so "1) Ferie"
                        ' becomes "Ferie". Then only the text before the first "-" is kept, so
                        ' "Ferie - estive" becomes "Ferie " with its trailing space.
                        If causa.IndexOf(")") <> -1 Then
                            causa = causa.Substring(3)

                        End If
                        If causa.IndexOf("-") <> -1 Then
                            Dim arrcausa = causa.Split("-")
                            causa = arrcausa(0).ToString
                        End If

                        Dim vet(6) As String

                        ' OrariLavoro columns 5 to 11 give, per weekday index from
                        ' GiornoSettimana2, "x" for a full day, a number for fixed hours, or blank
                        ' for a day off.
                        For b = 0 To 6
                            vet(b) = dsOrario.Tables(0).Rows(0)(b + 5).ToString
                        Next

                        ' Different start and end dates mean every date in the range is handled,
                        ' both ends included, using Date built from the numeric parts.
                        If arry(4) <> arry(5) Then
                            Dim dInizio As New Date(CInt(arrdPart(2)), CInt(arrdPart(1)), CInt(arrdPart(0)))
                            Dim dFine As New Date(CInt(arrdFine(2)), CInt(arrdFine(1)), CInt(arrdFine(0)))
                            For off As Integer = 0 To (dFine - dInizio).Days
                                Dim datax As Date = dInizio.AddDays(off)
                                Dim a As Integer = datax.Day

                                Dim giorno As String = GiornoSettimana2(CInt(a), datax.Month, datax.Year)


                                ' On an "x" day the whole span is written. Only an existing
                                ' Cartellino row is changed, and no row is created.
                                If vet(CInt(giorno)) = "x" Then


                                    Dim sqlUp As String = "UPDATE Cartellino SET Assenza1 = '" + causa.Replace("'", "''") + "', OreAss1 = " + total.ToString.Replace(",", ".") + "  WHERE CodDip = '" + Coddip + "' AND Anno = " + datax.Year.ToString + " AND Mese = " + datax.Month.ToString + " AND Giorno = " + CInt(a).ToString
                                    GestioneDB.Aggiorna(sqlUp, PercorsoDatabase, "")


                                Else
                                    If vet(CInt(giorno)) = "" Then
                                        Continue For
                                    End If


                                    ' On fixed-hours days the span is capped at that day's hours,
                                    ' so a span of 8 against fixed hours of 6 writes 6. If the cap
                                    ' gives 0, the day is skipped.
                                    Dim ore As Double = vet(CInt(giorno))
                                    Dim oreGiorno As Double = total
                                    If oreGiorno > ore Then
                                        oreGiorno = ore
                                    End If
                                    If oreGiorno = 0 Then
                                        Continue For

                                    End If


                                    Dim sqlUp As String = "UPDATE Cartellino SET Assenza1 = '" + causa.Replace("'", "''") + "', OreAss1 = " + oreGiorno.ToString.Replace(",", ".") + "  WHERE CodDip = '" + Coddip + "' AND Anno = " + datax.Year.ToString + " AND Mese = " + datax.Month.ToString + " AND Giorno = " + CInt(a).ToString
                                    GestioneDB.Aggiorna(sqlUp, PercorsoDatabase, "")


                                End If


                            Next
                        Else

                            ' A single-day absence builds its Date from a "d/m/y" string, which
                            ' relies on a culture that reads the day first.
                            Dim datax As Date = arrdPart(0) + "/" + arrdPart(1) + "/" + arrdPart(2)

                            Dim giorno As String = GiornoSettimana2(CInt(arrdPart(0)), CInt(arrdPart(1)), CInt(arrdPart(2)))


                            If vet(CInt(giorno)) = "x" Then


                                Dim sqlUp As String = "UPDATE Cartellino SET Assenza1 = '" + causa.Replace("'", "''") + "', OreAss1 = " + total.ToString.Replace(",", ".") + "  WHERE CodDip = '" + Coddip + "' AND Anno = " + CInt(arrdPart(2)).ToString + " AND Mese = " + CInt(arrdPart(1)).ToString + " AND Giorno = " + CInt(arrdPart(0)).ToString
                                GestioneDB.Aggiorna(sqlUp, PercorsoDatabase, "")


                            Else

                                If vet(CInt(giorno)) = "" Then
                                    Continue For
                                End If

                                Try

                                    Dim ore As Double = vet(CInt(giorno))
                                    ' In this single-day branch total itself is capped, which is
                                    ' enough because each line covers only one date.
                                    If total > ore Then
                                        total = ore
                                    End If
                                    If total = 0 Then
                                        Continue For

                                    End If


                                    Dim sqlUp As String = "UPDATE Cartellino SET Assenza1 = '" + causa.Replace("'", "''") + "', OreAss1 = " + total.ToString.Replace(",", ".") + "  WHERE CodDip = '" + Coddip + "' AND Anno = " + CInt(arrdPart(2)).ToString + " AND Mese = " + CInt(arrdPart(1)).ToString + " AND Giorno = " + CInt(arrdPart(0)).ToString
                                    GestioneDB.Aggiorna(sqlUp, PercorsoDatabase, "")

                                Catch ex As Exception

                                End Try

                            End If

                        End If

                    Catch ex As Exception

                    End Try


                Next

                ' This message also appears when lines were skipped by the inner Catch blocks.
                MsgBox("Importazione Eseguita")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    Private Sub DataGridView8_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView8.CellContentClick

    End Sub

End Class
