' Loads one day of attendance into DataGridView7 when Button11 is clicked, by one of two paths
' chosen by Opzione. For "welleromessina" it starts from the company's employees and looks up each
' one's Cartellino record for the day. For every other option it starts from the day's Cartellino
' records, looks up each record's employee, and then adds placeholder rows for in-service
' employees who have no record. Both paths skip employees whose Item(6) and Item(7) dates do not
' include the day, drive the Form79 progress bar and bind a hand-built table of text columns. For
' "skill" and "valtato" with a site chosen, it recomputes Totcomp in SediMensiliGiornaliere from
' the previous day's values, writes it back through GestioneDB.Aggiorna, and reloads the table to
' build totals per description.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the chosen day's attendance into DataGridView7. The layout and filtering depend on
    ''' Opzione. For "skill" and "valtato" with a site chosen in ComboBox10, it also writes
    ''' per-person compensation totals for that site and adds yellow "Totale" rows to
    ''' DataGridView11.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' This path is driven by the employee list, so each employee in range gets a row even
        ' without a Cartellino record; the other path is driven by Cartellino records.
        If Opzione = "welleromessina" Then
            ' ComboBox6 holds the day, ComboBox2 the year and ComboBox3 the month; if any is
            ' empty, the message below is shown and nothing is loaded.
            If ComboBox6.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" Then
                Try
                    ' The partitaiva of the company named in ComboBox1 is the key matched against
                    ' Dipendenti.azienda; if no company matches, Rows(0) below throws and the
                    ' outer Catch shows "Nessun".
                    Dim ds11 As System.Data.DataSet = GestioneDB.Seleziona("SELECT partitaiva FROM [Aziende] WHERE denominazione = '" & ComboBox1.Text.Replace("'", "''") & "'", PercorsoDatabase, "")
                    Dim dsASS As System.Data.DataSet
                    ' Columns added without a type hold text, so times and hours are stored and
                    ' sorted as strings; the column order fixes the array slots filled below.
                    Dim ds3 As System.Data.DataSet = New DataSet
                    ds3.DataSetName = "Elenco"
                    ds3.Tables.Add("Elenco")
                    ds3.Tables("Elenco").Columns.Add("Codice")
                    ds3.Tables("Elenco").Columns.Add("Nominativo")
                    ds3.Tables("Elenco").Columns.Add("Anno")
                    ds3.Tables("Elenco").Columns.Add("Mese")
                    ds3.Tables("Elenco").Columns.Add("Giorno")
                    ds3.Tables("Elenco").Columns.Add("Entr_1")
                    ds3.Tables("Elenco").Columns.Add("Usci_1")
                    ds3.Tables("Elenco").Columns.Add("Entr_2")
                    ds3.Tables("Elenco").Columns.Add("Usci_2")
                    ds3.Tables("Elenco").Columns.Add("Assenza1")
                    ds3.Tables("Elenco").Columns.Add("OreA1")
                    ds3.Tables("Elenco").Columns.Add("Ordinarie")
                    ds3.Tables("Elenco").Columns.Add("Straordinarie")
                    ds3.Tables("Elenco").Columns.Add("Entr_3")
                    ds3.Tables("Elenco").Columns.Add("Usci_3")
                    ds3.Tables("Elenco").Columns.Add("Assenza2")
                    ds3.Tables("Elenco").Columns.Add("OreA2")
                    ' An empty or "Tutte" selection lists all of the company's employees; any
                    ' other value is matched against the employee's email column.
                    If ComboBox10.Text = "Tutte" Or ComboBox10.Text = "" Then
                        dsASS = GestioneDB.Seleziona("SELECT * FROM [Dipendenti] WHERE azienda = '" & ds11.Tables(0).Rows(0).Item(0).ToString.Replace("'", "''") & "'", PercorsoDatabase, "")
                    Else
                        dsASS = GestioneDB.Seleziona("SELECT * FROM [Dipendenti] WHERE azienda = '" & ds11.Tables(0).Rows(0).Item(0).ToString.Replace("'", "''") & "' and email = '" & ComboBox10.Text.Replace("'", "''") & "'", PercorsoDatabase, "")
                    End If

                    Dim dsCart2 As DataSet
                    Dim contat2 As Integer
                    ' Form79 is closed at once when there are no employees; otherwise it stays
                    ' open until the Close at the end of the method.
                    Form79.Show()
                    Form79.TopMost = True
                    If dsASS.Tables(0).Rows.Count - 1 = -1 Then
                        Form79.Close()
                    Else
                        ' Maximum is the last row index so that Value = contat2 stays in range on
                        ' every pass; one employee gives Maximum 0.
                        Form79.ProgressBar1.Maximum = dsASS.Tables(0).Rows.Count - 1
                    End If
                    For contat2 = 0 To dsASS.Tables(0).Rows.Count - 1
                        Form79.ProgressBar1.Value = contat2
                        ' The day/month/year string is parsed with the current culture.
                        ' Employees are skipped when Item(6) is after the day or Item(7) is
                        ' before it. A null date in Item(6) throws, and in Item(7) when Item(6)
                        ' does not already skip the employee.
                        If CDate(dsASS.Tables(0).Rows(contat2).Item(6)) > CDate(ComboBox6.Text & "/" & ComboBox3.Text & "/" & ComboBox2.Text) OrElse CDate(dsASS.Tables(0).Rows(contat2).Item(7)) < CDate(ComboBox6.Text & "/" & ComboBox3.Text & "/" & ComboBox2.Text) Then
                            Continue For
                        End If
                        ' The record is matched by year, month, day and the employee's Item(0); a
                        ' failed date conversion above leaves the loop through the outer Catch, so
                        ' one bad employee row stops the whole load with "Nessun".
                        dsCart2 = GestioneDB.Seleziona("SELECT * FROM [Cartellino] WHERE ANNO = " & CInt(ComboBox2.Text) & " AND Mese = " & CInt(ComboBox3.Text) & " AND Giorno = " & CInt(ComboBox6.Text) & " AND CodDip = " & dsASS.Tables(0).Rows(contat2).Item(0), PercorsoDatabase, "")
                        Dim meseInt As String = ComboBox3.Text
                        Dim annoInt As String = ComboBox2.Text
                        ' The implicit conversion turns the day text into a number, so "07" shows
                        ' as "7" in Giorno while year and month keep their text as chosen.
                        Dim giornoInt As Int16 = ComboBox6.Text
                        Dim nomeCogn As String
                        Try
                            Dim array(16) As String
                            array(0) = dsASS.Tables(0).Rows(contat2).Item(11).ToString
                            nomeCogn = dsASS.Tables(0).Rows(contat2).Item(1).ToString & " " & dsASS.Tables(0).Rows(contat2).Item(2).ToString
                            array(1) = nomeCogn
                            array(2) = annoInt
                            array(3) = meseInt
                            array(4) = giornoInt
                            ' Rows(0) throws when the employee has no Cartellino record for the
                            ' day, sending control to the Catch that adds a row with only code,
                            ' name and date; only the first matching record is read.
                            array(5) = dsCart2.Tables(0).Rows(0).Item(6).ToString
                            array(6) = dsCart2.Tables(0).Rows(0).Item(7).ToString
                            array(7) = dsCart2.Tables(0).Rows(0).Item(8).ToString
                            array(8) = dsCart2.Tables(0).Rows(0).Item(9).ToString
                            ' Cartellino columns are not read in order: 15 and 16 fill Assenza1
                            ' and OreA1, 12 and 14 Ordinarie and Straordinarie, 10 and 11 the
                            ' third entry and exit, 17 and 18 Assenza2 and OreA2.
                            array(9) = dsCart2.Tables(0).Rows(0).Item(15).ToString
                            array(10) = dsCart2.Tables(0).Rows(0).Item(16).ToString
                            array(11) = dsCart2.Tables(0).Rows(0).Item(12).ToString
                            array(12) = dsCart2.Tables(0).Rows(0).Item(14).ToString
                            array(13) = dsCart2.Tables(0).Rows(0).Item(10).ToString
                            array(14) = dsCart2.Tables(0).Rows(0).Item(11).ToString
                            array(15) = dsCart2.Tables(0).Rows(0).Item(17).ToString
                            array(16) = dsCart2.Tables(0).Rows(0).Item(18).ToString
                            ds3.Tables("Elenco").Rows.Add(array)
                        Catch ex As Exception
                            ' Fallback row with code, name and date; the other slots stay Nothing,
                            ' so the employee still appears in the list.
                            Dim array(16) As String
                            array(0) = dsASS.Tables(0).Rows(contat2).Item(11).ToString
                            nomeCogn = dsASS.Tables(0).Rows(contat2).Item(1).ToString & " " & dsASS.Tables(0).Rows(contat2).Item(2).ToString
                            array(1) = nomeCogn
                            array(2) = annoInt
                            array(3) = meseInt
                            array(4) = giornoInt
                            ds3.Tables("Elenco").Rows.Add(array)
                        End Try
                    Next
                    DataGridView7.DataSource = ds3.Tables(0)
                    DataGridView7.AutoResizeColumns()
                    ' Sorting Entr_1 descending compares text, and the empty entries of employees
                    ' with no record end up after filled ones.
                    DataGridView7.Sort(DataGridView7.Columns(5), ComponentModel.ListSortDirection.Descending)

                Catch ex As Exception
                    ' Any failure before the grid is bound, such as a missing company or an
                    ' unparsable date, ends here and leaves the grid unchanged.
                    MsgBox("Nessun")
                End Try
            Else
                MsgBox("Selezionare giorno, mese e anno")
            End If

        Else

            If ComboBox6.Text <> "" And ComboBox2.Text <> "" And ComboBox3.Text <> "" Then
                Dim dsASS As System.Data.DataSet
                ' For "skill" and "valtato", "Tutti" shows all records. Any other value
                ' matches a record when any of its three locations equals it.
                If Opzione = "valnevia" Then
                    ' "valnevia" gets every record of the day, ordered by first location.
                    dsASS = GestioneDB.Seleziona("SELECT * FROM [Cartellino] WHERE ANNO = " & CInt(ComboBox2.Text) & " AND Mese = " & CInt(ComboBox3.Text) & " AND Giorno = " & CInt(ComboBox6.Text) & " ORDER by Loc1", PercorsoDatabase, "")
                ElseIf Opzione = "skill" Or Opzione = "valtato" Then
                    If ComboBox10.Text = "Tutti" Then
                        dsASS = GestioneDB.Seleziona("SELECT * FROM [Cartellino] WHERE ANNO = " & CInt(ComboBox2.Text) & " AND Mese = " & CInt(ComboBox3.Text) & " AND Giorno = " & CInt(ComboBox6.Text), PercorsoDatabase, "")
                    Else
                        dsASS = GestioneDB.Seleziona("SELECT * FROM [Cartellino] WHERE ANNO = " & CInt(ComboBox2.Text) & " AND Mese = " & CInt(ComboBox3.Text) & " AND Giorno = " & CInt(ComboBox6.Text) & " and (Loc1 = '" & ComboBox10.Text.Replace("'", "''") & "' or Loc2 = '" & ComboBox10.Text.Replace("'", "''") & "' or Loc3 = '" & ComboBox10.Text.Replace("'", "''") & "')", PercorsoDatabase, "")
                    End If
                Else
                    dsASS = GestioneDB.Seleziona("SELECT * FROM [Cartellino] WHERE ANNO = " & CInt(ComboBox2.Text) & " AND Mese = " & CInt(ComboBox3.Text) & " AND Giorno = " & CInt(ComboBox6.Text), PercorsoDatabase, "")
                End If

                Dim contat2 As Integer
                ' Column order here fixes the 23 slots of the array below (indices 0 to 22) and
                ' the column indices used for widths under "valnevia".
                Dim ds3 As System.Data.DataSet = New DataSet
                ds3.DataSetName = "Elenco"
                ds3.Tables.Add("Elenco")
                ds3.Tables("Elenco").Columns.Add("Codice")
                ds3.Tables("Elenco").Columns.Add("Nominativo")
                ds3.Tables("Elenco").Columns.Add("Anno")
                ds3.Tables("Elenco").Columns.Add("Mese")
                ds3.Tables("Elenco").Columns.Add("Giorno")
                ds3.Tables("Elenco").Columns.Add("Entr_1")
                ds3.Tables("Elenco").Columns.Add("Usci_1")
                ds3.Tables("Elenco").Columns.Add("Entr_2")
                ds3.Tables("Elenco").Columns.Add("Usci_2")
                ds3.Tables("Elenco").Columns.Add("Entr_3")
                ds3.Tables("Elenco").Columns.Add("Usci_3")
                ds3.Tables("Elenco").Columns.Add("Ordinarie")
                ds3.Tables("Elenco").Columns.Add("TipoStraord")
                ds3.Tables("Elenco").Columns.Add("Straordinarie")
                ds3.Tables("Elenco").Columns.Add("Assenza1")
                ds3.Tables("Elenco").Columns.Add("OreA1")
                ds3.Tables("Elenco").Columns.Add("Assenza2")
                ds3.Tables("Elenco").Columns.Add("OreA2")
                ds3.Tables("Elenco").Columns.Add("Note")
                ds3.Tables("Elenco").Columns.Add("Modificato")
                ds3.Tables("Elenco").Columns.Add("Sede1")
                ds3.Tables("Elenco").Columns.Add("Sede2")
                ds3.Tables("Elenco").Columns.Add("Sede3")

                Dim meseInt As String = ComboBox3.Text
                Dim annoInt As String = ComboBox2.Text
                Dim giornoInt As Int16 = ComboBox6.Text
                Dim CodDipNome As String
                ' The list starts with ";" so that each stored name sits between two semicolons;
                ' searching for ";name;" then matches whole names only, e.g. ";X Y;" is not found
                ' inside ";X YZ;".
                Dim elencoCodDip As String = ";"
                Form79.Show()
                Form79.TopMost = True
                If dsASS.Tables(0).Rows.Count - 1 = -1 Then
                    Form79.Close()
                Else
                    Form79.ProgressBar1.Maximum = dsASS.Tables(0).Rows.Count - 1
                End If
                For contat2 = 0 To dsASS.Tables(0).Rows.Count - 1
                    Form79.ProgressBar1.Value = contat2
                    Try
                        Dim array(22) As String
                        ' Each Cartellino record's Item(1) is the Dipendenti id; if no employee
                        ' matches, Rows(0) throws and the outer Catch below drops the record
                        ' silently.
                        Dim dsDipendente As DataSet = GestioneDB.Seleziona("SELECT * FROM [Dipendenti] WHERE id = " & dsASS.Tables(0).Rows(contat2).Item(1).ToString, PercorsoDatabase, "")
                        ' Or evaluates both conversions, so a null in either date column throws
                        ' even when the other side would already skip, and the record is dropped
                        ' through the outer Catch.
                        If CDate(dsDipendente.Tables(0).Rows(0).Item(6)) > CDate(ComboBox6.Text & "/" & meseInt & "/" & annoInt) Or CDate(dsDipendente.Tables(0).Rows(0).Item(7)) < CDate(ComboBox6.Text & "/" & meseInt & "/" & annoInt) Then
                            Continue For
                        End If
                        array(0) = dsDipendente.Tables(0).Rows(0).Item(11).ToString
                        CodDipNome = dsDipendente.Tables(0).Rows(0).Item(1).ToString & " " & dsDipendente.Tables(0).Rows(0).Item(2).ToString
                        ' Names, not ids, are collected, so two employees with the same first and
                        ' last name count as one when placeholders are added below.
                        elencoCodDip = elencoCodDip + CodDipNome + ";"
                        array(1) = CodDipNome
                        array(2) = annoInt
                        array(3) = meseInt
                        array(4) = giornoInt
                        Try
                            ' Substring(0, 5) keeps the first five characters, e.g. a text like
                            ' "08:30:00" becomes "08:30"; an empty or shorter value throws and the
                            ' slot becomes "".
                            array(5) = dsASS.Tables(0).Rows(contat2).Item(6).ToString.Substring(0, 5) 'e1
                        Catch ex As Exception
                            array(5) = ""
                        End Try
                        Try
                            array(6) = dsASS.Tables(0).Rows(contat2).Item(7).ToString.Substring(0, 5) 'u1
                        Catch ex As Exception
                            array(6) = ""
                        End Try

                        Try
                            array(7) = dsASS.Tables(0).Rows(contat2).Item(8).ToString.Substring(0, 5) 'e2
                        Catch ex As Exception
                            array(7) = ""
                        End Try
                        Try
                            array(8) = dsASS.Tables(0).Rows(contat2).Item(9).ToString.Substring(0, 5) 'u2   'starta dalla prima colonna e conta 5 posizioni
                        Catch ex As Exception
                            array(8) = ""
                        End Try
                        Try
                            array(9) = dsASS.Tables(0).Rows(contat2).Item(10).ToString.Substring(0, 5) 'e3
                        Catch ex As Exception
                            array(9) = ""
                        End Try
                        Try
                            array(10) = dsASS.Tables(0).Rows(contat2).Item(11).ToString.Substring(0, 5) 'u3   'starta dalla prima colonna e conta 5 posizioni
                        Catch ex As Exception
                            array(10) = ""
                        End Try
                        ' From here Cartellino columns 12 to 18 map in order into slots 11 to 17,
                        ' untrimmed.
                        array(11) = dsASS.Tables(0).Rows(contat2).Item(12).ToString 'ord
                        array(12) = dsASS.Tables(0).Rows(contat2).Item(13).ToString 'tipostr
                        array(13) = dsASS.Tables(0).Rows(contat2).Item(14).ToString 'str
                        array(14) = dsASS.Tables(0).Rows(contat2).Item(15).ToString 'ass1
                        array(15) = dsASS.Tables(0).Rows(contat2).Item(16).ToString 'assore1
                        array(16) = dsASS.Tables(0).Rows(contat2).Item(17).ToString 'ass2
                        array(17) = dsASS.Tables(0).Rows(contat2).Item(18).ToString 'assore2
                        Try
                            ' Note takes Item(21) and Modificato takes Item(20), in reverse of the
                            ' column order; a failure here leaves the slot Nothing rather than "".
                            array(18) = dsASS.Tables(0).Rows(contat2).Item(21).ToString
                        Catch ex As Exception
                        End Try
                        Try
                            array(19) = dsASS.Tables(0).Rows(contat2).Item(20).ToString
                        Catch ex As Exception
                            array(19) = ""
                        End Try

                        Try
                            array(20) = dsASS.Tables(0).Rows(contat2).Item(22).ToString
                        Catch ex As Exception
                            array(20) = ""
                        End Try
                        Try
                            array(21) = dsASS.Tables(0).Rows(contat2).Item(23).ToString
                        Catch ex As Exception
                            array(21) = ""
                        End Try
                        Try
                            ' Sede1 to Sede3 come from Items 22 to 24.
                            array(22) = dsASS.Tables(0).Rows(contat2).Item(24).ToString
                        Catch ex As Exception
                            array(22) = ""
                        End Try
                        ' For "welleromalta", records without a first entry time are not
                        ' shown.
                        If array(5) = "" And Opzione = "welleromalta" Then
                        Else
                            ds3.Tables("Elenco").Rows.Add(array)
                        End If


                    Catch ex As Exception

                    End Try
                Next

                ' The date is rebuilt from text and parsed with the current culture, e.g. day 5,
                ' month "3" and year "2024" give "5/3/2024".
                Dim DataCorrente As DateTime = giornoInt & "/" & meseInt & "/" & annoInt
                ' Employees of the company in pivaSel whose two dates strictly enclose the day;
                ' someone whose Assunzione or Dimissione falls on that very day is not in this
                ' list.
                Dim dsDipendentiDimessiAssunti As DataSet = GestioneDB.Seleziona("SELECT * FROM Dipendenti WHERE Azienda = '" & pivaSel & "' AND Dimissione > date('" &
                                                                                 Form86.convertidata(DataCorrente) & "') AND Assunzione < date('" & Form86.convertidata(DataCorrente) & "')", PercorsoDatabase, "")

                Try
                    For contat3 As Integer = 0 To dsDipendentiDimessiAssunti.Tables(0).Rows.Count - 1

                        ' The name is wrapped in semicolons to match the format of elencoCodDip,
                        ' e.g. ";X Y;".
                        CodDipNome = ";" + dsDipendentiDimessiAssunti.Tables(0).Rows(contat3).Item(1).ToString + " " + dsDipendentiDimessiAssunti.Tables(0).Rows(contat3).Item(2).ToString + ";"

                        ' A match means the employee already has a row built from a Cartellino
                        ' record, so no placeholder is added.
                        If elencoCodDip.IndexOf(CodDipNome) <> -1 Then 'il dipendente fa parte di quelli già stampati e nn devi stamparlo
                        Else ' il dipendente nn è presente, lo stampa
                            Dim array(22) As String
                            array(0) = dsDipendentiDimessiAssunti.Tables(0).Rows(contat3).Item(11).ToString
                            CodDipNome = dsDipendentiDimessiAssunti.Tables(0).Rows(contat3).Item(1).ToString + " " + dsDipendentiDimessiAssunti.Tables(0).Rows(contat3).Item(2).ToString
                            ' Adding the name stops a second placeholder if the same name appears
                            ' twice in this result.
                            elencoCodDip = elencoCodDip + CodDipNome + ";"
                            array(1) = CodDipNome
                            array(2) = annoInt
                            array(3) = meseInt
                            array(4) = giornoInt
                            ' For these three options employees with no record for the day are not
                            ' listed; for the others they get a row with only code, name and date.
                            If Opzione = "welleromalta" Or Opzione = "skill" Or Opzione = "valtato" Then
                            Else
                                ds3.Tables("Elenco").Rows.Add(array)
                            End If

                        End If
                    Next
                Catch ex As Exception

                End Try

                ' AutoResizeColumns runs before the fixed widths below, so those widths take
                ' effect for "valnevia".
                DataGridView7.DataSource = ds3.Tables(0)
                DataGridView7.AutoResizeColumns()

                If Opzione = "valnevia" Then
                    ' Indices follow ds3's column order: 18 (Note) is widened, 16, 17 (Assenza2,
                    ' OreA2) and 22 (Sede3) get width 0, and 2 to 4 (year, month, day) and 19
                    ' (Modificato) are narrowed.
                    DataGridView7.Columns(18).Width = 100
                    DataGridView7.Columns(16).Width = 0
                    DataGridView7.Columns(17).Width = 0
                    DataGridView7.Columns(2).Width = 40
                    DataGridView7.Columns(3).Width = 25
                    DataGridView7.Columns(4).Width = 25
                    DataGridView7.Columns(19).Width = 25
                    DataGridView7.Columns(22).Width = 0
                End If

                nascondisedicalnorix()
                ' dtFil7 refers to the same table bound to DataGridView7, so changes made through
                ' either are seen by the other.
                dtFil7 = ds3.Tables(0)
                Form79.Close()

                ' Compensation work runs only for these two options, after the attendance grid is
                ' filled and Form79 is closed.
                If Opzione = "skill" Or Opzione = "valtato" Then
                    Dim qry3, qry4 As String
                    Dim dstot2 As New DataSet
                    ' With no site chosen, the day's rows for all sites are shown as stored, with
                    ' no recomputation and no totals; "Tutti" is not empty and takes the per-site
                    ' path.
                    If ComboBox10.Text = "" Then
                        qry3 = "Select * from SediMensiliGiornaliere where anno = '" & ComboBox2.Text.Replace("'", "''") & "' and mese = '" & ComboBox3.Text.Replace("'", "''") & "' and giorno = '" & ComboBox6.Text.Replace("'", "''") & "'"
                        dstot2 = GestioneDB.Seleziona(qry3, PercorsoDatabase, "")
                        DataGridView11.DataSource = dstot2.Tables(0)
                        DataGridView11.Columns(0).Visible = False
                        DataGridView11.Columns(2).Visible = False
                        DataGridView11.Columns(3).Visible = False
                        DataGridView11.Columns(4).Visible = False
                    Else
                        Dim sqlSede As String = "Select sede from TimbraturaPersonalizzataSedeCalnorix WHERE sede = '" & ComboBox10.Text.Replace("'", "''") & "'"
                        Dim ds88 As New DataSet
                        ds88 = GestioneDB.Seleziona(sqlSede, PercorsoDatabase, "")

                        ' totalizzatore
                        qry3 = "Select * from SediMensiliGiornaliere where anno = '" & ComboBox2.Text.Replace("'", "''") & "' and mese = '" & ComboBox3.Text.Replace("'", "''") & "' and giorno = '" & ComboBox6.Text.Replace("'", "''") & "' and sede = '" & ComboBox10.Text.Replace("'", "''") & "' order by nominativo asc"
                        ' dstot2 holds the day's rows for the site sorted by name; Item(1) is the
                        ' name, Item(6) the description and Items 7 to 10 the values summed below.
                        dstot2 = GestioneDB.Seleziona(qry3, PercorsoDatabase, "")
                        ' The distinct descriptions give the categories the totals are grouped by.
                        qry4 = "Select distinct descrizione from dettagliostraordinari2"
                        Dim dsDistDesc As New DataSet
                        dsDistDesc = GestioneDB.Seleziona(qry4, PercorsoDatabase, "")
                        Dim cont1 As Integer
                        ' Without an As clause the array holds Object with upper bounds N and 4,
                        ' so it has N + 1 rows of 5 slots: slot 0 a description, slots 1 to 4 sums
                        ' that stay Nothing until a row matches; three descriptions give rows 0 to
                        ' 3.
                        Dim elencoOreStraord(dsDistDesc.Tables(0).Rows.Count, 4)
                        For cont1 = 0 To dsDistDesc.Tables(0).Rows.Count - 1
                            elencoOreStraord(cont1, 0) = dsDistDesc.Tables(0).Rows(cont1).Item(0).ToString
                        Next
                        ' After the loop cont1 equals the description count, so "Ordinarie" fills
                        ' the extra last row; with no descriptions it goes into row 0.
                        elencoOreStraord(cont1, 0) = "Ordinarie"
                        Dim ordavution As Double = 0
                        Dim cont As Integer
                        ' Each row's Totcomp is its Item(7), plus the previous day's Item(9) for
                        ' the same site, name and description, minus its own Item(9); e.g. 8 + 2 -
                        ' 1.5 = 8.5.
                        For cont = 0 To dstot2.Tables(0).Rows.Count - 1
                            ' Day "1" needs date arithmetic because the previous day falls in the
                            ' previous month or year; other days subtract 1 within the month.
                            If ComboBox6.Text = "1" Then
                                Dim d1 As DateTime = ComboBox6.Text + "/" & ComboBox3.Text & "/" & ComboBox2.Text
                                d1 = d1.AddDays(-1)
                                ' The previous date is split from its culture-formatted text, so
                                ' the parts keep that form; under a dd/MM/yyyy culture, 1/3/2024
                                ' gives "29", "02", "2024" as day, month and year.
                                Dim arrd1() As String = d1.ToString.Substring(0, 10).Split("/")
                                Dim qry2 As String = "Select * from SediMensiliGiornaliere where anno = '" & arrd1(2) & "' and mese = '" & arrd1(1) & "' and giorno = '" & arrd1(0) & "' and sede = '" & ComboBox10.Text.Replace("'", "''") & "' and Nominativo = '" & dstot2.Tables(0).Rows(cont).Item(1).ToString.Replace("'", "''") & "' and Descrizione = '" & dstot2.Tables(0).Rows(cont).Item(6).ToString.Replace("'", "''") & "'"

                                Dim dsOraPregr2 As New DataSet
                                dsOraPregr2 = GestioneDB.Seleziona(qry2, PercorsoDatabase, "")
                                Dim OreTotComp As Double
                                Dim valore7 As Double
                                ' An empty value counts as 0; otherwise the text is converted to
                                ' Double with the current culture.
                                If dstot2.Tables(0).Rows(cont).Item(9).ToString = "" Then
                                    valore7 = 0
                                Else
                                    valore7 = dstot2.Tables(0).Rows(cont).Item(9).ToString
                                End If
                                Dim Assore As Double
                                Dim ordavutiori As String = dstot2.Tables(0).Rows(cont).Item(7).ToString
                                If ordavutiori = "" Then
                                    ordavution = 0
                                Else
                                    ordavution = dstot2.Tables(0).Rows(cont).Item(7).ToString
                                End If
                                ' With no previous-day row, or an empty value in it, the
                                ' carried-over amount is 0.
                                If dsOraPregr2.Tables(0).Rows.Count = 0 Then
                                    Assore = 0
                                Else
                                    Dim valore8 As String = dsOraPregr2.Tables(0).Rows(0).Item(9).ToString
                                    If valore8 = "" Then
                                        Assore = 0
                                    Else
                                        Assore = dsOraPregr2.Tables(0).Rows(0).Item(9).ToString
                                    End If
                                End If
                                OreTotComp = ordavution + Assore - valore7
                                ' Both values are written with "." as decimal separator, e.g. 8,5
                                ' becomes "8.5" under a comma culture; the row is identified by
                                ' date, site, name and description.
                                Dim qry23 As String = "Update SediMensiliGiornaliere set CompGioPrima = '" & Assore.ToString.Replace(",", ".") & "', Totcomp = '" & OreTotComp.ToString.Replace(",", ".") & "' where anno = '" & ComboBox2.Text.Replace("'", "''") & "' and mese = '" & ComboBox3.Text.Replace("'", "''") & "' and giorno = '" & ComboBox6.Text.Replace("'", "''") & "' and sede = '" & ComboBox10.Text.Replace("'", "''") & "' and Nominativo = '" & dstot2.Tables(0).Rows(cont).Item(1).ToString.Replace("'", "''") & "' and Descrizione = '" & dstot2.Tables(0).Rows(cont).Item(6).ToString.Replace("'", "''") & "'"
                                GestioneDB.Aggiorna(qry23, PercorsoDatabase, "")
                            Else
                                ' The day text minus 1, e.g. "15" gives 14, compared with the
                                ' stored giorno as text.
                                Dim d2 As Double = ComboBox6.Text - 1
                                Dim qry2 As String
                                qry2 = "Select * from SediMensiliGiornaliere where anno = '" & ComboBox2.Text.Replace("'", "''") & "' and mese = '" & ComboBox3.Text.Replace("'", "''") & "' and giorno = '" & d2 & "' and sede = '" & ComboBox10.Text.Replace("'", "''") & "' and Nominativo = '" & dstot2.Tables(0).Rows(cont).Item(1).ToString.Replace("'", "''") & "' and Descrizione = '" & dstot2.Tables(0).Rows(cont).Item(6).ToString.Replace("'", "''") & "'"
                                Dim dsOraPregr2 As New DataSet
                                dsOraPregr2 = GestioneDB.Seleziona(qry2, PercorsoDatabase, "")
                                Dim OreTotComp As Double
                                Dim valore7 As Double
                                If dstot2.Tables(0).Rows(cont).Item(9).ToString = "" Then
                                    valore7 = 0
                                Else
                                    valore7 = dstot2.Tables(0).Rows(cont).Item(9).ToString
                                End If
                                Dim Assore As Double
                                Dim ordavutiori As String = dstot2.Tables(0).Rows(cont).Item(7).ToString
                                If ordavutiori = "" Then
                                    ordavution = 0
                                Else
                                    ordavution = dstot2.Tables(0).Rows(cont).Item(7).ToString
                                End If
                                If dsOraPregr2.Tables(0).Rows.Count = 0 Then
                                    Assore = 0
                                Else
                                    Dim valore8 As String = dsOraPregr2.Tables(0).Rows(0).Item(9).ToString
                                    If valore8 = "" Then
                                        Assore = 0
                                    Else
                                        Assore = dsOraPregr2.Tables(0).Rows(0).Item(9).ToString
                                    End If
                                End If
                                ' Same formula as in the day-1 branch, with the previous day taken
                                ' from the same month.
                                OreTotComp = ordavution + Assore - valore7
                                Dim qry23 As String = "Update SediMensiliGiornaliere set CompGioPrima = '" & Assore.ToString.Replace(",", ".") & "', Totcomp = '" & OreTotComp.ToString.Replace(",", ".") & "' where anno = '" & ComboBox2.Text.Replace("'", "''") & "' and mese = '" & ComboBox3.Text.Replace("'", "''") & "' and giorno = '" & ComboBox6.Text.Replace("'", "''") & "' and sede = '" & ComboBox10.Text.Replace("'", "''") & "' and Nominativo = '" & dstot2.Tables(0).Rows(cont).Item(1).ToString.Replace("'", "''") & "' and Descrizione = '" & dstot2.Tables(0).Rows(cont).Item(6).ToString.Replace("'", "''") & "'"
                                GestioneDB.Aggiorna(qry23, PercorsoDatabase, "")

                            End If
                        Next
                        ' -----------ore stradinarie--------------
                        Try
                            ' The table is reloaded so the totals and the grid include the
                            ' CompGioPrima and Totcomp values just written.
                            qry3 = "Select * from SediMensiliGiornaliere where anno = '" & ComboBox2.Text.Replace("'", "''") & "' and mese = '" & ComboBox3.Text.Replace("'", "''") & "' and giorno = '" & ComboBox6.Text.Replace("'", "''") & "' and sede = '" & ComboBox10.Text.Replace("'", "''") & "' order by nominativo asc"
                            dstot2 = GestioneDB.Seleziona(qry3, PercorsoDatabase, "")
                            'occorre ciclare il DS per ore stradinarie come descrizione
                            For j As Integer = 0 To dstot2.Tables(0).Rows.Count - 1
                                ' The upper bound is the description count, not count - 1, so the
                                ' "Ordinarie" slot is included; Exit For stops at the first
                                ' case-insensitive match, and a row matching no description adds
                                ' nothing.
                                For l As Integer = 0 To dsDistDesc.Tables(0).Rows.Count
                                    If dstot2.Tables(0).Rows(j).Item(6).ToString.ToLower = elencoOreStraord(l, 0).ToString.ToLower Then
                                        Try
                                            ' CDbl throws on empty or non-numeric text; the Catch
                                            ' adds 0, which still turns a Nothing slot into a
                                            ' number, so the description gets a total row.
                                            elencoOreStraord(l, 1) += CDbl(dstot2.Tables(0).Rows(j).Item(7).ToString)
                                        Catch ex As Exception
                                            elencoOreStraord(l, 1) += 0
                                        End Try
                                        Try
                                            elencoOreStraord(l, 2) += CDbl(dstot2.Tables(0).Rows(j).Item(8).ToString)
                                        Catch ex As Exception
                                            elencoOreStraord(l, 2) += 0
                                        End Try
                                        Try
                                            elencoOreStraord(l, 3) += CDbl(dstot2.Tables(0).Rows(j).Item(9).ToString)
                                        Catch ex As Exception
                                            elencoOreStraord(l, 3) += 0
                                        End Try
                                        Try
                                            elencoOreStraord(l, 4) += CDbl(dstot2.Tables(0).Rows(j).Item(10).ToString)
                                        Catch ex As Exception
                                            elencoOreStraord(l, 4) += 0
                                        End Try
                                        Exit For
                                    End If
                                Next
                            Next
                        Catch ex As Exception

                        End Try
                        ' Only descriptions that matched at least one row have a non-Nothing sum
                        ' and get a "Totale" row.
                        For cont2 As Integer = 0 To dsDistDesc.Tables(0).Rows.Count
                            If elencoOreStraord(cont2, 1) IsNot Nothing Then
                                ' The first value is a fixed prefix joined with the slot index,
                                ' e.g. slot 2 gives "10000000002"; the eleven values fill the
                                ' table's first eleven columns in order.
                                dstot2.Tables(0).Rows.Add("1000000000" & cont2, "Totale", "", "", "", "", elencoOreStraord(cont2, 0).ToString, elencoOreStraord(cont2, 1), elencoOreStraord(cont2, 2), elencoOreStraord(cont2, 3), elencoOreStraord(cont2, 4))
                            End If
                        Next

                        ' Column 0 (the id) and columns 2 to 5 are hidden, leaving name,
                        ' description and the summed values visible.
                        DataGridView11.DataSource = dstot2.Tables(0)
                        DataGridView11.Columns(0).Visible = False
                        DataGridView11.Columns(2).Visible = False
                        DataGridView11.Columns(3).Visible = False
                        DataGridView11.Columns(4).Visible = False
                        DataGridView11.Columns(5).Visible = False
                        ' Total rows are recognised by "Totale" in cell 1 and painted yellow.
                        For Conta As Integer = 0 To DataGridView11.Rows.Count - 1
                            If DataGridView11.Rows(Conta).Cells(1).Value.ToString = "Totale" Then
                                DataGridView11.Rows(Conta).DefaultCellStyle.BackColor = Color.Yellow
                            End If
                        Next
                    End If
                End If
            Else
                MsgBox("Selezionare giorno, mese e anno")
            End If


        End If

        ' The valnevia alert check runs after either branch.
        If Opzione = "valnevia" Then
            controlloalertvalnevia()
            DataGridView7.Focus()
        End If
        Try
            ' Form79 is closed here on every path, including "welleromessina", which does not
            ' close it after its loop; the Try ignores any failure of Close.
            Form79.Close()
        Catch ex As Exception

        End Try
    End Sub

End Class
