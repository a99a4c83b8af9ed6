' Converts clock times to decimal hours, rounds them to a set fraction of an hour, and loads one
' month's attendance, summary, overtime, weekly-total and inconsistency tables from an SQLite
' database into the form's grids. Ricalcolamini turns an entry/exit pair into worked hours through
' Ore2Double and the arrotonda family, which read the shared frazor string that contrfrazora
' builds from FrazioneOraria. Picking a month in ComboBox3 (with a year already in ComboBox2), or
' a qualification in ComboBox4, runs aggiorna. aggiorna first deletes duplicate summary rows
' through ControllaRiepiloghi, then fills the grids, showing hours as hours and minutes when
' VediMinuti is set.
Imports System.Data.SQLite

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Computes worked hours from entry time ora1 and exit time ora2 and returns them in element 0
    ''' of a four-string array; the other three elements are always "0". Element 0 is also "0" when
    ''' the pair is not valid times and the six inputs are not all the blank pattern "  ." or "  :".
    ''' </summary>
    Public Function Ricalcolamini(ByVal ora1 As String, ByVal ora2 As String, ByVal ora3 As String, ByVal ora4 As String, ByVal ora5 As String, ByVal ora6 As String, ByVal oregiornaliere As Double, ByVal particolare As Boolean) As String()
        Dim Tot As Double
        Dim InizioOrario As Double
        Dim FineOrario As Double
        Dim risultato(3) As String
        risultato(0) = "0"
        risultato(1) = "0"
        risultato(2) = "0"
        risultato(3) = "0"
        ' Ore
        ora2 = ora2.Replace("24:00", "00:00")
        If IsDate(ora1) And IsDate(ora2) Then
            Dim ore() As String = ora1.Split(":")
            ' The tolerance test runs first. Entry minutes within minutitolleranzaentrata go back
            ' to the full hour. Minutes 15–20, 30–35 and 45–50 go back to their quarter, so 08:18
            ' counts as 08:15 and 08:33 as 08:30. Any other minute is kept as typed.
            If CInt(ore(1)) <= CInt(minutitolleranzaentrata) Then
                InizioOrario = Ore2Double(CDate(ore(0) & ":00"))
            ElseIf CInt(ore(1)) <= 20 And CInt(ore(1)) >= 15 Then
                InizioOrario = Ore2Double(CDate(ore(0) & ":15"))
            ElseIf CInt(ore(1)) <= 35 And CInt(ore(1)) >= 30 Then
                InizioOrario = Ore2Double(CDate(ore(0) & ":30"))
            ElseIf CInt(ore(1)) <= 50 And CInt(ore(1)) >= 45 Then
                InizioOrario = Ore2Double(CDate(ore(0) & ":45"))
            Else
                InizioOrario = Ore2Double(CDate(ora1))
            End If
            InizioOrario = arrotondaEcc(InizioOrario, "00:15")
            ' The exit is rounded down to the frazor step; with "00:15", 17:10 (17.1667) becomes
            ' 17.0.
            ora2 = arrotondaDif(Ore2Double(CDate(ora2)))

            ' An entry such as 23:55 can round up to 24.0; an earlier exit is then moved to the
            ' next day so the difference stays positive.
            If InizioOrario = 24.0# And ora2 < InizioOrario Then ora2 = ora2 + 24.0#
            Tot = ora2 - InizioOrario
        ElseIf ora1 = "  ." And ora2 = "  ." And ora3 = "  ." And ora4 = "  ." And ora5 = "  ." And ora6 = "  ." Then
            Tot = 0.0#
        ElseIf ora1 = "  :" And ora2 = "  :" And ora3 = "  :" And ora4 = "  :" And ora5 = "  :" And ora6 = "  :" Then
            Tot = 0.0#
        Else
            Return risultato
        End If

        If FrazioneOraria <> 1 Then
            Tot = arrotondaDif(Tot)
        End If
        ' MinutiDaTogliere is only taken from a nonzero total; 30 minutes turns 8.5 into 8.0.
        If Tot <> 0 Then Tot = Tot - (MinutiDaTogliere / 60)
        ' The offset of one millionth is far below the four-decimal resolution of arrotonda, so a
        ' correct total is unchanged and a zero total still comes back as 0.
        Tot = Tot + 0.000001

        ' A negative total is read as an overnight shift: 22:00 to 06:00 gives 6 − 22 = −16, and
        ' adding 24 gives 8.
        If Tot < 0 Then Tot = Tot + 24
        risultato(0) = arrotonda(Tot)

        risultato(1) = "0"
        risultato(2) = "0"
        risultato(3) = "0"
        Return risultato
    End Function

    ''' <summary>
    ''' Converting to Integer rounds to the nearest whole number, so 7.6 gives 8 and a fraction of
    ''' −0.4. Dividing and then multiplying by the frazor step cancel out, so the result is arr
    ''' rounded to four decimals, e.g. 7.333337 becomes 7.3333. Zero is returned untouched.
    ''' </summary>
    Public Function arrotonda(ByVal arr As Double) As Double
        If arr <> 0 Then
            Dim arroton As Integer = arr
            Dim arrot As Double = arr - arroton
            Dim arr2 As Double = (arrot) / Ore2Double(CDate(frazor & ":00"))
            arr = arroton + (arr2 * Ore2Double(CDate(frazor & ":00")))
            Dim calc As Double = Math.Round((arr * 10000), 0)
            arr = calc / 10000
        End If
        Return arr
    End Function
    ''' <summary>
    ''' Turns FrazioneOraria minutes into "HH:MM": 60 gives "01:00", 5 gives "00:05", 15 gives
    ''' "00:15". The rounding functions append ":00" to frazor and parse it, so frazor must hold
    ''' such a value before they run.
    ''' </summary>
    Public Sub contrfrazora()
        If FrazioneOraria = 60 Then
            frazor = "01:00"
        Else
            If FrazioneOraria.ToString.Length = 1 Then
                frazor = "00:0" & FrazioneOraria
            Else
                frazor = "00:" & FrazioneOraria
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rounds up to the next multiple of the frazor step inside the hour, then truncates to four
    ''' decimals. With step 0.25: 8.30 gives a fraction of 1.2 steps, which rises to 2 steps, so the
    ''' result is 8.5. For 8.25 the nudge gives 0.99999, which becomes 1 step, so 8.25 is kept. For
    ''' 8.0 it gives −0.00001, which rounds up to 0 steps, so 8.0 is kept.
    ''' </summary>
    Public Function arrotondaEcc(ByVal arr As Double) As Double
        Dim arroton As Integer = Math.Floor(arr)
        Dim arrot As Double = arr - arroton
        Dim arr2 As Double = (arrot) / Ore2Double(CDate(frazor & ":00"))
        ' Lowering the step count by 0.00001 stops an exact multiple that carries floating-point
        ' noise from jumping a whole step up. The nudge is skipped for one-minute steps.
        If frazor <> "00:01" Then arr2 = arr2 - 0.00001
        If arr2 = 0.0# Then
            arr = arroton
        ElseIf arr2 - Int(arr2) = 0.0# Then
            arr = arroton + (arr2 * Ore2Double(CDate(frazor & ":00")))
        Else
            arr = arroton + ((Math.Floor(arr2) + 1) * Ore2Double(CDate(frazor & ":00")))
        End If
        Dim calc As Double = Math.Floor((arr * 10000))
        arr = calc / 10000
        Return arr
    End Function
    ''' <summary>
    ''' Rounds down to the previous multiple of the frazor step, then truncates to four decimals.
    ''' With step 0.25, 8.74 is 2.96 steps, which floors to 2, giving 8.5. The +0.00001 nudge lets
    ''' 8.4999996 (1.9999984 steps) reach 2 steps and give 8.5 instead of 8.25.
    ''' </summary>
    Public Function arrotondaDif(ByVal arr As Double) As Double
        Dim arroton As Integer = Math.Floor(arr)
        Dim arrot As Double = arr - arroton
        Dim arr2 As Double = (arrot) / Ore2Double(CDate(frazor & ":00"))
        If frazor <> "00:01" Then arr2 = arr2 + 0.00001
        If arr2 = 0.0# Then
            arr = arroton
        ElseIf arr2 = 1.0# Then
            arr = arroton + (Ore2Double(CDate(frazor & ":00")))
        Else
            arr = arroton + (Math.Floor(arr2) * Ore2Double(CDate(frazor & ":00")))
        End If

        Dim calc As Double = Math.Floor((arr * 10000))
        arr = calc / 10000
        Return arr
    End Function
    ''' <summary>
    ''' Same downward rounding, but with the step taken from fraz: with "00:30", 8.74 becomes 8.5.
    ''' Whether the 0.00001 nudge is added is still decided by the shared frazor.
    ''' </summary>
    Public Function arrotondaDif(ByVal arr As Double, ByVal fraz As String) As Double
        Dim arroton As Integer = Math.Floor(arr)
        Dim arrot As Double = arr - arroton
        Dim arr2 As Double = (arrot) / Ore2Double(CDate(fraz & ":00"))
        If frazor <> "00:01" Then arr2 = arr2 + 0.00001
        If arr2 = 0.0# Then
            arr = arroton
        ElseIf arr2 = 1.0# Then
            arr = arroton + (Ore2Double(CDate(fraz & ":00")))
        Else
            arr = arroton + (Math.Floor(arr2) * Ore2Double(CDate(fraz & ":00")))
        End If
        Dim calc As Double = Math.Floor((arr * 10000))
        arr = calc / 10000
        Return arr
    End Function
    ''' <summary>
    ''' Only the time of day counts; the date part is ignored. 08:20:30 gives 8 + 0.3333 + 0.0083 =
    ''' 8.34166667 after rounding to eight decimals.
    ''' </summary>
    Public Function Ore2Double(ByVal tempo As Date) As Double
        Dim ore, minuti, secondi As Short
        Dim risultato As Double
        ore = tempo.Hour
        minuti = tempo.Minute
        secondi = tempo.Second
        risultato = ore + (minuti / 60) + (secondi / 3600)
        Return Math.Round(risultato, 8)
    End Function
    ''' <summary>
    ''' Loads the Incongruenze rows for the year in ComboBox2 and the month in ComboBox3 into
    ''' DataGridView2. Under option "zenvavo" the rows are limited to the employees of the chosen
    ''' company group.
    ''' </summary>
    Public Sub aggiornaIncongrui()
        Dim sql As String
        Dim percorso As String
        Dim myConnectionSqLite As SQLiteConnection
        Dim MySqLiteDataAdapter As SQLiteDataAdapter
        Dim MySqLiteCommand As SQLiteCommand
        Dim dsDB As DataSet
        If Opzione = "zenvavo" Then
            Try
                Dim stringa As String = ""
                Dim dsDipendente As DataSet
                Dim u As Integer
                ' Builds an OR list of the employee codes either in this company or in all other
                ' companies. The list starts from a false term, so no employees means no rows.
                If pivaSel = "123456789" Then
                    sql = "SELECT * FROM Dipendenti WHERE Azienda = '123456789'"
                    dsDipendente = GestioneDB.Seleziona(sql, PercorsoDatabase, "")
                    stringa = " 0 = 1"
                    For u = 0 To dsDipendente.Tables(0).Rows.Count - 1
                        ' Column 0 of each Dipendenti row is appended unquoted as the employee
                        ' code.
                        stringa = stringa + " OR CodDip = " & dsDipendente.Tables(0).Rows(u)(0)
                    Next
                Else
                    sql = "SELECT * FROM Dipendenti WHERE Azienda <> '123456789'"
                    dsDipendente = GestioneDB.Seleziona(sql, PercorsoDatabase, "")
                    stringa = "0 = 1"
                    For u = 0 To dsDipendente.Tables(0).Rows.Count - 1
                        stringa = stringa + " OR CodDip = " & dsDipendente.Tables(0).Rows(u)(0)
                    Next
                End If
                ' Year and month are compared here as quoted text.
                sql = "SELECT * FROM Incongruenze WHERE Anno = '" & Replace(ComboBox2.Text, "'", "''") & "' AND Mese = '" & Replace(ComboBox3.Text, "'", "''") & "' AND " & "(" & stringa & ") Order By CodDip"
            Catch ex As Exception
            End Try
        Else
            sql = "SELECT * FROM Incongruenze WHERE Anno = '" & Replace(ComboBox2.Text, "'", "''") & "' AND Mese = '" & Replace(ComboBox3.Text, "'", "''") & "' Order By CodDip"
        End If
        percorso = PercorsoDatabase

        ' The connection is closed in Finally even when the fill fails; the failure is shown in a
        ' message box prefixed "Errore1".
        myConnectionSqLite = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & percorso)
        MySqLiteDataAdapter = New SQLiteDataAdapter(sql, myConnectionSqLite)
        MySqLiteCommand = New SQLiteCommand(sql, myConnectionSqLite)
        dsDB = New DataSet
        Try
            myConnectionSqLite.Open()
            MySqLiteDataAdapter.Fill(dsDB, "Incongruenze")
            Dim oDataTable As DataTable = dsDB.Tables(0)
            DataGridView2.DataSource = oDataTable
            DataGridView2.AutoResizeColumns()
        Catch expnd As Exception
            MsgBox("Errore1: " & expnd.Message)
        Finally
            myConnectionSqLite.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Deletes duplicate summary rows for the selected year, month and company. Sorting by name and
    ''' total type puts duplicates next to each other. A row whose columns 1 and 4 both equal those
    ''' of the previous row is deleted by the ID in column 0. The comparison uses the in-memory
    ''' table, so in a run of three equal rows the second and third are deleted and the first is
    ''' kept.
    ''' </summary>
    Public Sub ControllaRiepiloghi()
        Dim i As Short
        Dim n As String
        Dim ds2 As DataSet
        Dim conSqLite As SQLiteConnection = Nothing
        Try
            n = "SELECT * FROM Riepiloghi WHERE  Anno = " & ComboBox2.Text & " AND Mese = " & CInt(ComboBox3.Text) & " AND Azienda = '" & Replace(pivaSel, "'", "''") & "' ORDER By CognomeNome, TipoTotale"
            ds2 = GestioneDB.Seleziona(n, PercorsoDatabase, "")
            Dim nAffRig As Short
            conSqLite = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PercorsoDatabase)
            Dim SqLiteAdapter As SQLiteDataAdapter = New SQLiteDataAdapter(n, conSqLite)
            Dim SqLiteCommand As SQLiteCommand = New SQLiteCommand(n, conSqLite)
            Dim SqLiteTransaction As SQLiteTransaction
            conSqLite.Open()
            ' All deletes run in one transaction that is committed after the loop. If a step
            ' throws, the connection is closed without a commit and nothing is reported.
            SqLiteTransaction = conSqLite.BeginTransaction

            ' Each row is compared with the one before it, so the loop starts at 1; with zero or
            ' one row nothing is deleted.
            For i = 1 To ds2.Tables(0).Rows.Count - 1
                If ds2.Tables(0).Rows(i - 1)(1) = ds2.Tables(0).Rows(i)(1) And _
                ds2.Tables(0).Rows(i - 1)(4) = ds2.Tables(0).Rows(i)(4) Then
                    n = "DELETE FROM Riepiloghi WHERE ID = " & ds2.Tables(0).Rows(i)(0)
                    SqLiteCommand = New SQLiteCommand(n, conSqLite)
                    nAffRig = SqLiteCommand.ExecuteNonQuery
                End If
            Next
            SqLiteTransaction.Commit()
            conSqLite.Close()
        Catch exp As Exception
            If conSqLite IsNot Nothing Then conSqLite.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Runs ControllaRiepiloghi first, so DataGridView3 is filled only after duplicate summaries
    ''' are gone.
    ''' </summary>
    Private Sub aggiorna()
        ControllaRiepiloghi()
        Dim sql, sql2, escludista As String
        ' Under option "gardario" the overtime attendance rows are left out of the attendance
        ' grid.
        If Opzione = "gardario" Then
            escludista = " AND RigaOre <> 'straordinarie' "
        Else
            escludista = ""
        End If
        ' When both combos hold text, the PosInail filter (ComboBox5) wins over the qualification.
        ' Only the unfiltered attendance query drops rows whose Tot is 0.
        If ComboBox5.Text = "" And ComboBox4.Text = "" Then
            sql = "SELECT * FROM Presenze WHERE Azienda = '" & Replace(pivaSel, "'", "''") & "' AND Anno = " & ComboBox2.Text & " AND Mese = " & ComboBox3.Text & " AND Tot <> 0" & escludista & " Order By CognomeNome"
            sql2 = "SELECT ID, CognomeNome, Qualifica, Anno, Mese, tipoTotale, Ore, maturato, residuo  FROM Riepiloghi WHERE Azienda = '" & Replace(pivaSel, "'", "''") & "' AND Anno = " & ComboBox2.Text & " AND Mese = " & ComboBox3.Text & " ORDER By CognomeNome"
        ElseIf ComboBox5.Text <> "" Then
            sql = "SELECT * FROM Presenze WHERE Azienda = '" & Replace(pivaSel, "'", "''") & "' AND PosInail = '" & Replace(ComboBox5.Text, "'", "''") & "' AND Anno = " & ComboBox2.Text & " AND Mese = " & ComboBox3.Text & escludista & "  ORDER By CognomeNome"
            sql2 = "SELECT ID, CognomeNome, Qualifica, Anno, Mese, tipoTotale, Ore, maturato, residuo FROM Riepiloghi WHERE Azienda = '" & Replace(pivaSel, "'", "''") & "' AND PosInail = '" & Replace(ComboBox5.Text, "'", "''") & "' AND Anno = " & ComboBox2.Text & " AND Mese = " & ComboBox3.Text & " ORDER By CognomeNome"
        Else
            sql = "SELECT * FROM Presenze WHERE Azienda = '" & Replace(pivaSel, "'", "''") & "' AND Qualifica = '" & Replace(ComboBox4.Text, "'", "''") & "' AND Anno = " & ComboBox2.Text & " AND Mese = " & ComboBox3.Text & escludista & " ORDER By CognomeNome"
            sql2 = "SELECT ID, CognomeNome, Qualifica, Anno, Mese, tipoTotale, Ore, maturato, residuo FROM Riepiloghi WHERE Azienda = '" & Replace(pivaSel, "'", "''") & "' AND Qualifica = '" & Replace(ComboBox4.Text, "'", "''") & "' AND Anno = " & ComboBox2.Text & " AND Mese = " & ComboBox3.Text & " ORDER By CognomeNome"
        End If
        Dim percorso As String
        percorso = PercorsoDatabase
        Dim myConnectionSqLite As SQLiteConnection
        Dim MySqLiteDataAdapter As SQLiteDataAdapter
        Dim MySqLiteCommand As SQLiteCommand
        Dim dsDB As DataSet

        myConnectionSqLite = New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & percorso)
        MySqLiteDataAdapter = New SQLiteDataAdapter(sql, myConnectionSqLite)
        MySqLiteCommand = New SQLiteCommand(sql, myConnectionSqLite)
        dsDB = New DataSet
        Dim i, ora As Integer
        Dim MySqLiteDataAdapter2 As SQLiteDataAdapter
        Dim dsDB2 As DataSet
        Dim codici As String
        Dim j As Integer
        Dim ds2 As DataSet
        Dim oDataTable, oDataTable2 As DataTable
        Dim testo As String
        Try
            myConnectionSqLite.Open()
            MySqLiteDataAdapter.Fill(dsDB, "Presenze")
            oDataTable = dsDB.Tables(0)
            DataGridView1.Columns.Clear()
            DataGridView1.DataSource = Nothing
            DataGridView1.DataSource = oDataTable
            dtFil1 = oDataTable
            testo = ""
            If ComboBox4.Text = "" And ComboBox5.Text = "" Then
                testo = "mese "
            ElseIf ComboBox5.Text = "" Then
                testo = "qual. " & ComboBox4.Text & " mese "
            ElseIf ComboBox4.Text = "" Then
                testo = "Pos. Inail " & ComboBox5.Text & " mese "
            End If
            ' Columns are hidden by position, so this depends on the column order of the Presenze
            ' table.
            DataGridView1.Columns(0).Visible = False
            DataGridView1.Columns(1).Visible = False
            DataGridView1.Columns(3).Visible = False
            DataGridView1.Columns(4).Visible = False
            DataGridView1.Columns(5).HeaderText = "Tipo di Ore"
            DataGridView1.Columns(38).Visible = False
            DataGridView1.Columns(39).Visible = False
            DataGridView1.Columns(40).Visible = False
            If VediMinuti Then
                For i = 0 To DataGridView1.Rows.Count - 1
                    ' Columns 6 to 37 are reformatted: a value containing a comma becomes hours
                    ' and minutes ("7,5" shows as 7 and 30 minutes), and "0" becomes blank.
                    ' Without VediMinuti only the zeros are blanked.
                    For ora = 6 To 37
                        If Not DataGridView1.Rows(i).Cells(ora).Value.ToString.IndexOf(",") = -1 Then
                            DataGridView1.Rows(i).Cells(ora).Value = convertiInMinuti(DataGridView1.Rows(i).Cells(ora).Value)
                        ElseIf DataGridView1.Rows(i).Cells(ora).Value.ToString = "0" Then
                            DataGridView1.Rows(i).Cells(ora).Value = ""
                        End If
                    Next
                Next
            Else
                For i = 0 To DataGridView1.Rows.Count - 1
                    For ora = 6 To 37
                        If DataGridView1.Rows(i).Cells(ora).Value.ToString = "0" Then DataGridView1.Rows(i).Cells(ora).Value = ""
                    Next
                Next
            End If
            With DataGridView1
            .Columns(2).HeaderText = testo & ComboBox3.Text & "-" & ComboBox2.Text & " CognomeNome"
            ' Day i sits in column i+5. Days past the month's last day get an empty header, so in
            ' a non-leap February columns 34 to 36 are blank.
            For i = 1 To 31
                If i > UltimoGiorno(ComboBox3.SelectedItem, ComboBox2.SelectedItem) Then
                    .Columns(i + 5).HeaderText = ""
                Else
                    .Columns(i + 5).HeaderText = GiornoSettimana(i, CInt(ComboBox3.Text), CInt(ComboBox2.Text)) & " " & i
                End If
            Next
            End With
            DataGridView1.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader)
        Catch ex As Exception
            MsgBox(ex.Message.ToString)
        Finally
            myConnectionSqLite.Close()
        End Try
        ' The connection closed by the previous Finally is opened again for the summary query.
        MySqLiteDataAdapter2 = New SQLiteDataAdapter(sql2, myConnectionSqLite)
        dsDB2 = New DataSet
        Try
            myConnectionSqLite.Open()
            MySqLiteDataAdapter2.Fill(dsDB2, "Riepiloghi")
            oDataTable2 = dsDB2.Tables(0)
            dtFil3 = oDataTable2
            DataGridView3.Columns.Clear()
            DataGridView3.DataSource = oDataTable2
            DataGridView3.AutoResizeColumns()
            If VediMinuti Then
                ' The OreMin column is only added here; it is not filled.
                DataGridView3.Columns.Add("OreMin", "OreMin")
            End If
        Catch expnd As Exception
            MsgBox(expnd.Message.ToString)
        Finally
            myConnectionSqLite.Close()
        End Try
        codici = ""
        j = 0
        ' Collects the employee codes from column 1 of the attendance rows. The rows are sorted by
        ' name, so each employee's rows are adjacent and a code is listed once per run: 12, 12, 15
        ' gives "12, 15". j starts at 0, so a code of 0 is never listed.
        For Each riga As DataRow In dsDB.Tables(0).Rows
            If j = riga(1) Then
            Else
                j = riga(1)
                codici = codici & ", " & j
            End If
        Next

        If codici.Length > 2 Then codici = codici.Substring(2)
        ' This step has no Try. Fill opens and closes the closed connection by itself, and any
        ' error here leaves aggiorna.
        sql = "SELECT * FROM DettaglioStraordinari WHERE CodDip IN (" & codici & ") AND Anno = " & ComboBox2.Text & " AND Mese = " & ComboBox3.Text & " ORDER By CognomeNome"
        MySqLiteDataAdapter = New SQLiteDataAdapter(sql, myConnectionSqLite)
        Dim dsDB3 As New DataSet
        Dim oDataTable3 As DataTable
        MySqLiteDataAdapter.Fill(dsDB3, "DettaglioStraordinari")
        oDataTable3 = dsDB3.Tables(0)
        DataGridView4.DataSource = oDataTable3
        dtFil4 = oDataTable3
        DataGridView4.AutoResizeColumns()

        'totali settimanali
        Try
            ' Weekly totals are filtered only by year and month, not by company; errors are
            ' ignored.
            sql = "SELECT * FROM TotaliSettimanali WHERE Anno = " & ComboBox2.Text & " AND Mese = " & ComboBox3.Text & " ORDER By CognomeNome"
            Dim dsts As DataSet = GestioneDB.Seleziona(sql, PercorsoDatabase, "")
            DataGridView6.DataSource = dsts.Tables(0)
            DataGridView6.AutoResizeColumns()
            dtFil6 = dsts.Tables(0)
        Catch ex As Exception

        End Try
        DataGridView1.ClearSelection()
    End Sub

    ''' <summary>
    ''' Turns decimal hours into hours, SeparatoreTempo and two-digit minutes: "7,25" gives 7 and
    ''' 15, "8" gives 8 and 00. CDbl on "0," plus the fraction relies on comma being the current
    ''' culture's decimal separator. The result is "00" if parsing fails.
    ''' </summary>
    Public Function convertiInMinuti(ByVal valore As String) As String
        Dim newval As String = "00"
        Try
            Dim s() As String = valore.Replace(".", ",").Split(","c)
            If UBound(s) = 0 Then
                newval = valore & SeparatoreTempo & "00"
            Else
                Dim calc As Double
                If s(1).Length = 1 Then
                    s(1) = s(1) & "0"
                End If
                calc = CDbl("0," & s(1))
                calc = CDbl(calc * 60)
                calc = Math.Round(calc, 0)
                ' Minutes below 10 get a leading zero: "7,05" gives 3 minutes, shown as 03.
                If calc < 10 Then
                    newval = s(0) & SeparatoreTempo & "0" & calc
                Else
                    newval = s(0) & SeparatoreTempo & calc
                End If
            End If
        Catch ex As Exception

        End Try
        Return newval
    End Function
    ''' <summary>
    ''' Reverses convertiInMinuti: "7:30" gives 7.5 and "1:20" gives 1.33333, rounded to five
    ''' decimals. A minus sign is removed before parsing and added back at the end. Text without the
    ''' separator is returned unchanged, and a parse failure gives "00" or "-00".
    ''' </summary>
    Public Function convertiDaMinuti(ByVal valore As String) As String
        Dim newval As String = "00"
        Dim segno As Boolean = False
        If Not valore.IndexOf("-") = -1 Then
            segno = True
            valore = valore.Replace("-", "")
        End If
        Try
            Dim s() As String = valore.Split(CChar(SeparatoreTempo))
            If UBound(s) = 0 Then
                newval = valore
            Else
                Dim calc As Double = CDbl(s(1))
                calc = calc / 60
                calc = calc + CDbl(s(0))
                newval = Math.Round(calc, 5)
            End If
        Catch ex As Exception

        End Try
        If segno Then
            Return "-" & newval
        Else
            Return newval
        End If
    End Function

    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged
        ' A refresh needs both year and month. ComboBox5 is cleared before the refresh runs.
        If Not ComboBox2.SelectedIndex = -1 And Not ComboBox3.SelectedIndex = -1 Then
            ComboBox5.Text = ""
            aggiorna()
            TabControl1.SelectedIndex = 1
        End If
    End Sub

    Friend Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged

        ' A year must be chosen first. The switch to tab 1 is skipped under options "valtato" and
        ' "skill". The inconsistencies are reloaded after aggiorna and aggiornatotali.
        If Not ComboBox2.SelectedIndex = -1 Then
            aggiorna()
            TextBox2.Text = ""
            If Opzione = "valtato" Or Opzione = "skill" Then
            Else
                TabControl1.SelectedIndex = 1
            End If
            aggiornatotali()
            aggiornaIncongrui()
        End If
    End Sub

End Class
