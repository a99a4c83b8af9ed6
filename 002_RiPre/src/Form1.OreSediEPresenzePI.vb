' Shows monthly hours per site, a per-day breakdown, and a monthly absence grid. It syncs the
' employee list with a networked device and opens the export and utility forms. Every query goes
' through GestioneDB.Seleziona or GestioneDB.Aggiorna against PercorsoDatabase, and the results
' are built into DataSets bound to the grids. ComboBox2 and ComboBox3 (year and month) pick the
' period for every report query here. The aggiornamentoautomatico field is raised only around
' calls to Button8's handler, both from the nightly timer and from Button27. The timer runs
' Button8's handler first, then caricasedicalnorix, then caricadettagliosedi.
Imports System.IO
Imports System.Net

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills DataGridView8 with monthly site totals. When ComboBox11 names a site, it also fills
    ''' DataGridView10 with that site's hours per day. The outer Try swallows any error, so a
    ''' failure leaves the grids as they were and shows no message.
    ''' </summary>
    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click
        Try
            Dim insexcel As New DataSet
            Dim TotOrdinarie, TotStraordinarie, TotGiorno, Straordinarie, TotOrdGiorno, Ordinarie As Double

            ' Reimport runs only when edited timecards are pending, the user agrees, and Opzione
            ' is skill or valtato. Otherwise stored data is shown as is.
            If ModificatiCalnorix <> "" Then
                ' The reimport runs before the queries below, so they read the reloaded rows.
                If MsgBox("Sono stati modificati dei cartellini, vuoi reimportare i dati per questi nomi? L'operazione potrebbe essere lunga.", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    If Opzione = "skill" Or Opzione = "valtato" Then
                        ComboBox11.Enabled = True
                        caricasedicalnorix("")
                        caricadettagliosedi()
                    End If
                End If
            End If

            Dim VisualizzaOreSede As New DataSet
            Dim VisualizzaOreSedeGiorno As New DataSet
            ' With no site chosen, all sites are listed and commas in TotaleOre become dots. No
            ' daily table is built here, so insexcel gets no table at all.
            If ComboBox11.Text = "" Then
                VisualizzaOreSede = GestioneDB.Seleziona("Select Nominativo, Anno, Mese, Sede, Descrizione, REPLACE(TotaleOre, ',','.') from SediMensili where Anno = '" & ComboBox2.Text.Replace("'", "''") & "' and mese = '" & ComboBox3.Text.Replace("'", "''") & "' and TotaleOre <> '0' order by nominativo", PercorsoDatabase, "")
            Else
                VisualizzaOreSede = GestioneDB.Seleziona("Select Nominativo, Anno, Mese, Sede, Descrizione, TotaleOre from SediMensili where Anno = '" & ComboBox2.Text.Replace("'", "''") & "' and mese = '" & ComboBox3.Text.Replace("'", "''") & "' and Sede = '" & ComboBox11.Text.Replace("'", "''") & "' and TotaleOre <> '0' order by nominativo", PercorsoDatabase, "")
                ' Daily rows come sorted by day and then description, so the rows of one day are
                ' adjacent; the grouping loop relies on this. Column 4 holds the day, column 6 the
                ' hour type and column 7 the hours.
                VisualizzaOreSedeGiorno = GestioneDB.Seleziona("Select * from SediMensiliGiornaliere where anno = '" & ComboBox2.Text.Replace("'", "''") & "' and mese = '" & ComboBox3.Text.Replace("'", "''") & "' and sede = '" & ComboBox11.Text.Replace("'", "''") & "' order by giorno asc, Descrizione asc", PercorsoDatabase, "")
                Dim azzeraGiorno As Boolean = False
                Dim Nominativo1 As String = ""
                insexcel.DataSetName = "Elenco"
                insexcel.Tables.Add("Elenco")
                insexcel.Tables("Elenco").Columns.Add("Giorno")
                insexcel.Tables("Elenco").Columns.Add("Ordinarie")
                insexcel.Tables("Elenco").Columns.Add("Straordinarie 25%")
                insexcel.Tables("Elenco").Columns.Add("Totale")
                ' TotGiorno sums only "ordinarie" rows. TotStraordinarie, the same variable as
                ' TotStraOrdinarie because names are case-insensitive, sums "straordinari 25%"
                ' rows. TotOrdGiorno sums both. Rows of any other type add nothing but still make
                ' their day appear. A day's row is written when the next row has another day, or
                ' at the last row.
                For o = 0 To VisualizzaOreSedeGiorno.Tables(0).Rows.Count - 1
                    ' At the last row, a row continuing the previous day joins the totals already
                    ' running. A row starting a new day is totalled alone after a reset. A result
                    ' with one row lands here with o = 0 and takes the reset path.
                    If o = VisualizzaOreSedeGiorno.Tables(0).Rows.Count - 1 Then
                        ' quando è l'ultima riga
                        If o > 0 AndAlso VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(4).ToString = VisualizzaOreSedeGiorno.Tables(0).Rows(o - 1).Item(4).ToString Then
                            If VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(6).ToString.ToLower = "ordinarie" Then
                                TotGiorno += VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(7)
                                TotOrdGiorno += VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(7)
                            End If
                            If VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(6).ToString.ToLower = "straordinari 25%" Then
                                TotStraOrdinarie += VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(7)
                                TotOrdGiorno += VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(7)
                            End If
                            ' The new table's columns are untyped strings, so a one-digit day gets
                            ' a leading zero to keep the grid's text sort in day order. For
                            ' example, day 5 becomes "05" and sorts before "12"; without it, "5"
                            ' would follow "12".
                            If VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(4).ToString.Length = 1 Then
                                insexcel.Tables(0).Rows.Add("0" & VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(4).ToString, TotGiorno, TotStraOrdinarie, TotOrdGiorno)
                            Else
                                insexcel.Tables(0).Rows.Add(VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(4).ToString, TotGiorno, TotStraOrdinarie, TotOrdGiorno)
                            End If
                        Else
                            TotGiorno = 0 : Straordinarie = 0 : Ordinarie = 0 : TotStraOrdinarie = 0 : TotOrdGiorno = 0
                            If VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(6).ToString.ToLower = "ordinarie" Then
                                TotGiorno += VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(7)
                                TotOrdGiorno += VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(7)
                            End If
                            If VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(6).ToString.ToLower = "straordinari 25%" Then
                                TotStraOrdinarie += VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(7)
                                TotOrdGiorno += VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(7)
                            End If
                            If VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(4).ToString.Length = 1 Then
                                insexcel.Tables(0).Rows.Add("0" & VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(4).ToString, TotGiorno, TotStraOrdinarie, TotOrdGiorno)
                            Else
                                insexcel.Tables(0).Rows.Add(VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(4).ToString, TotGiorno, TotStraOrdinarie, TotOrdGiorno)
                            End If
                        End If
                    ElseIf o = 0 AndAlso VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(4).ToString = VisualizzaOreSedeGiorno.Tables(0).Rows(o + 1).Item(4).ToString Then
                        ' riga iniziale
                        If VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(6).ToString.ToLower = "ordinarie" Then
                            ' A first row whose day matches the next row only accumulates. The
                            ' totals start at zero because the locals are initialised on
                            ' declaration.
                            TotGiorno += VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(7)
                            TotOrdGiorno += VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(7)
                        End If
                        If VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(6).ToString.ToLower = "straordinari 25%" Then
                            TotStraOrdinarie += VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(7)
                            TotOrdGiorno += VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(7)
                        End If
                    Else
                        ' riga successiva
                        If VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(4).ToString = VisualizzaOreSedeGiorno.Tables(0).Rows(o + 1).Item(4).ToString Then
                            ' Middle rows, and a first row whose next row has another day, arrive
                            ' here. When the next row shares the day, nothing is written yet.
                            If VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(6).ToString.ToLower = "ordinarie" Then
                                TotGiorno += VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(7)
                                TotOrdGiorno += VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(7)
                            End If
                            If VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(6).ToString.ToLower = "straordinari 25%" Then
                                TotStraOrdinarie += VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(7)
                                TotOrdGiorno += VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(7)
                            End If
                        Else
                            ' The day ends at this row, so it is added, the day is written and the
                            ' totals reset. For example, day 3 "ordinarie" 6 followed by day 3
                            ' "straordinari 25%" 2 writes "03", 6, 2, 8 when day 4 follows.
                            If VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(6).ToString.ToLower = "ordinarie" Then
                                TotGiorno += VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(7)
                                TotOrdGiorno += VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(7)
                            End If
                            If VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(6).ToString.ToLower = "straordinari 25%" Then
                                TotStraOrdinarie += VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(7)
                                TotOrdGiorno += VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(7)
                            End If
                            If VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(4).ToString.Length = 1 Then
                                insexcel.Tables(0).Rows.Add("0" & VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(4).ToString, TotGiorno, TotStraOrdinarie, TotOrdGiorno)
                            Else
                                insexcel.Tables(0).Rows.Add(VisualizzaOreSedeGiorno.Tables(0).Rows(o).Item(4).ToString, TotGiorno, TotStraOrdinarie, TotOrdGiorno)
                            End If
                            TotGiorno = 0 : Straordinarie = 0 : Ordinarie = 0 : TotStraOrdinarie = 0 : TotOrdGiorno = 0
                        End If
                    End If
                Next

                Dim TotOrdginarie1, TotStraordinarie1, TotGiorno1, TotOrdinarie1 As Double
                ' Cells hold text and are converted to Double implicitly as they are summed. The
                ' grand totals are appended as a final row.
                For o = 0 To insexcel.Tables(0).Rows.Count - 1
                    TotOrdinarie1 += insexcel.Tables(0).Rows(o).Item(1)
                    TotStraordinarie1 += insexcel.Tables(0).Rows(o).Item(2)
                    TotGiorno1 += insexcel.Tables(0).Rows(o).Item(3)
                Next
                insexcel.Tables(0).Rows.Add("Totale Complessivo", TotOrdinarie1, TotStraordinarie1, TotGiorno1)


            End If
            ' Index 5 is the sixth selected value. The rename gives the REPLACE expression of the
            ' all-sites query a readable header.
            VisualizzaOreSede.Tables(0).Columns(5).ColumnName = "Totale Ore"

            DataGridView8.DataSource = VisualizzaOreSede.Tables(0)
            DataGridView8.Sort(DataGridView8.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
            DataGridView8.AutoResizeColumns()

            ' With no site chosen, insexcel has no table and Tables(0) throws. This catch then
            ' clears DataGridView10 instead of skipping the colouring calls below.
            Try
                DataGridView10.DataSource = insexcel.Tables(0)
                DataGridView10.Sort(DataGridView10.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
                DataGridView10.AutoResizeColumns()
            Catch ex As Exception
                DataGridView10.DataSource = Nothing
            End Try

            coloriamosedi()
            coloriamosedigiorno()
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Button25_Click_2 also handles Button25.Click, so one click both reloads the details and
    ''' opens Form80.
    ''' </summary>
    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        caricadettagliosedi()
    End Sub

    Private Sub TabPage7_Click(sender As Object, e As EventArgs) Handles TabPage7.Click

    End Sub

    ''' <summary>
    ''' Only the hour is checked, so every tick falling within the 4 o'clock hour repeats the whole
    ''' update. The timer is stopped while the work runs and restarted afterwards.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        If Now.Hour = 4 Then
            Timer2.Stop()
            aggiornamentoautomatico = True
            Button8.PerformClick()
            caricasedicalnorix("")
            caricadettagliosedi()
            aggiornamentoautomatico = False
            Timer2.Start()
        End If
    End Sub

    ''' <summary>
    ''' Asks the same confirmation as Button24 and runs the same reimport, without checking for
    ''' edited timecards. It has no Handles clause, so a click on Button25 does not reach it.
    ''' </summary>
    Private Sub Button25_Click_1(sender As Object, e As EventArgs)
        If MsgBox("La reimportazione dei dati è molto lenta, continuare?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            If Opzione = "skill" Or Opzione = "valtato" Then
                ComboBox11.Enabled = True
                caricasedicalnorix("")
                caricadettagliosedi()
            End If
        End If
    End Sub

    Private Sub TextBox7_TextChanged(sender As Object, e As EventArgs) Handles TextBox7.TextChanged

    End Sub

    Private Sub Button25_Click_2(sender As Object, e As EventArgs) Handles Button25.Click
        Form80.Show()
    End Sub

    Private Sub TabControl1_GiveFeedback(ByVal sender As System.Object, e As System.Windows.Forms.GiveFeedbackEventArgs) Handles TabControl1.GiveFeedback
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            ' Selecting tab index 7 reapplies the site colouring each time.
            If TabControl1.SelectedIndex = 7 Then
                coloriamosedi()
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub GestioneOPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GestioneOPToolStripMenuItem.Click
        Form85.Show()
    End Sub

    Private Sub Button27_Click(sender As Object, e As EventArgs) Handles Button27.Click
        ' Runs Button8's handler with the same flag the nightly timer raises, without the reimport
        ' that follows it there.
        aggiornamentoautomatico = True
        Button8.PerformClick()
        aggiornamentoautomatico = False
    End Sub

    Private Sub Button28_Click(sender As Object, e As EventArgs) Handles Button28.Click
        Form86.Show()
    End Sub

    ''' <summary>
    ''' Builds a grid with one row per current employee who has absences of the type in ComboBox12
    ''' in the chosen month. Each day's absence hours go in their day column, with a total at the
    ''' end. Nothing happens when no type is chosen, and errors are swallowed.
    ''' </summary>
    Private Sub Button29_Click(sender As Object, e As EventArgs) Handles Button29.Click
        Try
            If ComboBox12.Text = "" Then
                Exit Sub
            End If
            Dim Oggi As Date = Today.Date
            ' Only employees whose Dimissione falls after today are included, in surname order,
            ' with today formatted by Form86.convertidata.
            Dim query As String = "Select * from Dipendenti where Dimissione > date('" & Form86.convertidata(Oggi) & "') order by cognome asc"
            Dim VisualizzaDip As New DataSet
            VisualizzaDip = GestioneDB.Seleziona(query, PercorsoDatabase, "")

            Dim insexcel As New DataSet
            Dim azzeraGiorno As Boolean = False
            Dim Nominativo1 As String = ""
            insexcel.DataSetName = "Elenco"
            insexcel.Tables.Add("Elenco")
            insexcel.Tables("Elenco").Columns.Add("Nominativo")
            ' The integer a becomes the column names "1" to "31", so a timecard's day value can
            ' address its column by name. Index 0 is Nominativo and index 32 is Totale.
            For a = 1 To 31
                insexcel.Tables("Elenco").Columns.Add(a)
            Next
            insexcel.Tables("Elenco").Columns.Add("Totale")
            For a = 0 To VisualizzaDip.Tables(0).Rows.Count - 1

                ' One query per employee, limited to the month, a non-zero oreAss1 and the chosen
                ' absence type. Employees with no matching rows get no row.
                Dim query2 As String = "Select * from Cartellino where anno = '" & ComboBox2.Text.Replace("'", "''") & "' and mese = '" & ComboBox3.Text.Replace("'", "''") & "' and oreAss1 <> 0 and Assenza1 = '" & ComboBox12.Text.Replace("'", "''") & "' and coddip = '" & VisualizzaDip.Tables(0).Rows(a).Item(0).ToString.Replace("'", "''") & "'"
                Dim VisualizzaAssenze As New DataSet
                VisualizzaAssenze = GestioneDB.Seleziona(query2, PercorsoDatabase, "")
                If VisualizzaAssenze.Tables(0).Rows.Count = 0 Then
                    Continue For
                End If
                Dim Tot As Double = 0
                insexcel.Tables(0).Rows.Add(VisualizzaDip.Tables(0).Rows(a).Item(1).ToString & " " & VisualizzaDip.Tables(0).Rows(a).Item(2).ToString)
                For b = 0 To VisualizzaAssenze.Tables(0).Rows.Count - 1
                    ' Item(16) holds the absence hours and Item(4) the day; zero or empty hours
                    ' leave the day blank. For example, 4 on day 3 and 8 on day 10 fill columns
                    ' "3" and "10" and give a Totale of 12.
                    If VisualizzaAssenze.Tables(0).Rows(b).Item(16).ToString = "0" Or VisualizzaAssenze.Tables(0).Rows(b).Item(16).ToString = "" Or VisualizzaAssenze.Tables(0).Rows(b).Item(16).ToString Is Nothing Then
                        'exiti
                    Else
                        ' The day text must match a column name exactly. A value such as "03"
                        ' names no column, so the throw reaches the outer catch and the grid is
                        ' never rebound. Two records for one day keep the later value in the cell
                        ' while Tot counts both.
                        insexcel.Tables(0).Rows(insexcel.Tables(0).Rows.Count - 1).Item(VisualizzaAssenze.Tables(0).Rows(b).Item(4).ToString) = VisualizzaAssenze.Tables(0).Rows(b).Item(16).ToString
                        Tot += CDbl(VisualizzaAssenze.Tables(0).Rows(b).Item(16).ToString)
                    End If
                    ' Totale is written only when the last record is reached. An employee whose
                    ' records all have zero hours still gets Totale 0.
                    If b = VisualizzaAssenze.Tables(0).Rows.Count - 1 Then
                        insexcel.Tables(0).Rows(insexcel.Tables(0).Rows.Count - 1).Item(32) = Tot
                    End If
                Next
            Next
            DataGridView12.DataSource = insexcel.Tables(0)

            DataGridView12.AutoResizeColumns()
            ' Day columns are narrowed after the auto-resize so the 31 columns fit.
            For i As Integer = 1 To 31
                DataGridView12.Columns(i).Width = 30
            Next

            ' Colore alternates on each row, banding the grid Honeydew and white.
            Dim Colore As Object
            Colore = "Giallo"
            For Each riga As DataGridViewRow In DataGridView12.Rows
                If Colore = "Giallo" Then
                    Colore = "Marron"
                    riga.DefaultCellStyle.BackColor = Color.Honeydew
                Else
                    Colore = "Giallo"
                    riga.DefaultCellStyle.BackColor = Color.White
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Copies DataGridView10's columns, names, headers, widths and cell values into SampleForm's
    ''' grid. Cells are matched by index, so the source grid's column order is kept.
    ''' </summary>
    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click
        SampleForm.Show()
        SampleForm.dataGridView.Columns.Clear()
        Dim ColumnsIndex As Integer
        For ColumnsIndex = 0 To DataGridView10.ColumnCount - 1
            SampleForm.dataGridView.Columns.Add(DataGridView10.Columns(ColumnsIndex).Name, DataGridView10.Columns(ColumnsIndex).HeaderText)
            SampleForm.dataGridView.Columns(ColumnsIndex).Width = DataGridView10.Columns(ColumnsIndex).Width
        Next

        Dim RowsIndex, CellsIndex As Integer
        For RowsIndex = 0 To DataGridView10.RowCount - 1
            ' Adds one empty row per source row, then fills it cell by cell. The value is copied
            ' unchanged whether or not it is numeric.
            SampleForm.dataGridView.Rows.Add(1)
            For CellsIndex = 0 To DataGridView10.Rows(RowsIndex).Cells.Count - 1
                If IsNumeric(DataGridView10.Rows(RowsIndex).Cells(CellsIndex).Value) Then
                    SampleForm.dataGridView.Rows(RowsIndex).Cells(CellsIndex).Value = DataGridView10.Rows(RowsIndex).Cells(CellsIndex).Value
                Else
                    SampleForm.dataGridView.Rows(RowsIndex).Cells(CellsIndex).Value = DataGridView10.Rows(RowsIndex).Cells(CellsIndex).Value
                End If
            Next
        Next
        SampleForm.dataGridView.ColumnHeadersHeight = DataGridView10.ColumnHeadersHeight
    End Sub

    Private Sub SediCalnorixOpzioneTimbraturaMenuItem_Click(sender As Object, e As EventArgs) Handles SediCalnorixOpzioneTimbraturaMenuItem.Click
        Form83.Show()
    End Sub

    Private Sub DataGridView11_Sorted(sender As Object, e As EventArgs) Handles DataGridView11.Sorted
        ' Rows with "Totale" in the second cell are painted yellow again after every sort. A cell
        ' whose value is Nothing throws, ending the loop with the later rows left unpainted.
        Try
            For a = 0 To DataGridView11.Rows.Count - 1
                If DataGridView11.Rows(a).Cells(1).Value.ToString = "Totale" Then
                    DataGridView11.Rows(a).DefaultCellStyle.BackColor = Color.Yellow
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ScaricaElencoDaPresenzePIToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ScaricaElencoDaPresenzePIToolStripMenuItem.Click
        Try
            ' Port 8082 is used unless portaa.txt in the startup folder exists. In that case its
            ' first line replaces the port, and read errors keep the default.
            Dim porta As String = "8082"
            Try
                If IO.File.Exists(Application.StartupPath & "\portaa.txt") Then
                    Dim objReader As New System.IO.StreamReader(Application.StartupPath & "\portaa.txt")
                    porta = objReader.ReadLine
                    objReader.Close()
                End If
            Catch ex As Exception
            End Try

            ' The list is fetched with a GET to /elencobadge on the device address in indirizzopi.
            Dim url As String = "http://" + indirizzopi + ":" + porta + "/elencobadge"
            Dim request As WebRequest = WebRequest.Create(url)
            request.Method = "GET"

            Dim response As WebResponse = Nothing
            Try
                response = request.GetResponse()
            Catch ex As WebException
                ' A network failure is shown and ends the handler before any database change.
                MsgBox(ex.ToString)
                Exit Sub
            End Try

            Try
                ' The whole body is read and the stream and response are closed before parsing. If
                ' parsing fails, the catch closes the response again and shows the error.
                Dim responseStream As Stream = response.GetResponseStream
                Dim sr As StreamReader = New StreamReader(responseStream)
                Dim risultato As String = sr.ReadToEnd()
                sr.Close()
                responseStream.Close()
                response.Close()
                Dim nomi = risultato

                popolatabella(nomi)
                MsgBox("Elenco Scaricato")
            Catch ex As Exception
                response.Close()
                MsgBox(ex.ToString)
            End Try
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Parses the device list and, for each record, inserts an unknown employee or updates the
    ''' badge of a known one. Records are separated by "*" and fields by ";": field 0 is the code,
    ''' field 1 the name and field 3 the badge.
    ''' </summary>
    Public Sub popolatabella(nomi As String)
        Try
            Dim split As String() = nomi.Split("*")
            ' The piece after the final "*" is never processed. For example, "Elenco81=12;A
            ' B;x;456*" splits into "Elenco81=12;A B;x;456" and an empty tail.
            For i As Integer = 0 To split.Length - 2
                Dim split2 As String() = split(i).Split(";")

                Dim query As String
                ' "Elenco81=" is stripped wherever it appears in field 0, then the code is matched
                ' against codrilvir.
                query = "Select * from dipendenti where codrilvir = '" & split2(0).Replace("Elenco81=", "").Replace("'", "''") & "' order by ID desc"
                Dim VisualizzaDip As DataSet = GestioneDB.Seleziona(query, PercorsoDatabase, "")

                ' The highest ID is re-read for each record, so employees inserted earlier in the
                ' same loop push the next ID up. An empty table starts at 1.
                query = "Select * from dipendenti order by id desc"
                Dim VisualizzaDip2 As DataSet = GestioneDB.Seleziona(query, PercorsoDatabase, "")
                Dim nuovaposizione As Integer
                If VisualizzaDip2.Tables(0).Rows.Count = 0 Then
                    nuovaposizione = 1
                Else
                    nuovaposizione = VisualizzaDip2.Tables(0).Rows(0).Item(0) + 1
                End If

                ' The name is split on spaces, and only the first two words are kept. For example,
                ' "A B" gives nome "A" and cognome "B"; a single word "C" gives nome "C" and an
                ' empty cognome.
                Dim split3 As String() = split2(1).Split(" ")
                Dim cognome As String = ""
                Dim nome As String = ""
                If split3.Length = 1 Then
                    nome = split2(1).ToString
                    cognome = ""
                Else
                    nome = split3(0).ToString
                    cognome = split3(1).ToString
                End If
                If VisualizzaDip.Tables(0).Rows.Count = 0 Then
                    Dim esque As String = ""
                    ' The INSERT lists Cognome before Nome but supplies nome first, so the first
                    ' word is stored as Cognome. Azienda comes from pivaSel; the other fields get
                    ' fixed defaults, including hiring and leaving dates.
                    esque = "INSERT INTO [Dipendenti] (Codrilvir, Cognome, Nome, Badge, Azienda, ID, Qualifica, Livello, CodiceOrario, Assunzione, Dimissione, Matricola) VALUES ('" & split2(0).Replace("Elenco81=", "").Replace("'", "''") & "', '" & nome.ToString.Replace("'", "''") & "','" & cognome.ToString.Replace("'", "''") & "', '" & split2(3).Replace("'", "''") & "', '" & pivaSel.Replace("'", "''") & "', '" & nuovaposizione & "', 'Operaio', '1', '1', '2020-01-01', '2028-12-31', '00')"
                    GestioneDB.Aggiorna(esque, PercorsoDatabase, "")
                Else
                    ' An empty badge never overwrites a stored one; the record is skipped. When
                    ' the code already exists, every row with it gets the new badge.
                    If split2(3) = "" Then
                        Continue For
                    End If
                    Dim esque3 As String = ""
                    esque3 = "Update [Dipendenti] set Badge = '" & split2(3).Replace("'", "''") & "' where Codrilvir = '" & split2(0).Replace("Elenco81=", "").Replace("'", "''") & "'"
                    GestioneDB.Aggiorna(esque3, PercorsoDatabase, "")
                End If
            Next
        Catch ex As Exception
            ' A record with fewer than four fields throws here, which shows the error and stops
            ' the loop. Records already processed stay written.
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Both menu items run the upload after confirmation. Form77 is shown, caricaelenco runs on
    ''' that instance, and the form is closed right after.
    ''' </summary>
    Private Sub CaricaElencoNominativiSuPresenzePIToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CaricaElencoNominativiSuPresenzePIToolStripMenuItem.Click, InvioDatiUtilityPresenzePIToolStripMenuItem.Click
        Try
            If MsgBox("Caricare l'elenco sul dispositivo?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Form77.Show()
                Form77.caricaelenco()
                Form77.Close()
            Else

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub RipristinaMeseArchiviatoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RipristinaMeseArchiviatoToolStripMenuItem.Click
        Form89.Show()
    End Sub

    Private Sub EsportazioneTRIPPADToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EsportazioneTRIPPADToolStripMenuItem.Click
        Try
            ' Cancelling the folder dialog exits. A year and month are required before the export
            ' form opens.
            If Folder1.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim SelectedPath As String = Folder1.SelectedPath

            If SelectedPath = "" Then
                MsgBox("Selezionare una cartella di destinazione del file")
                Exit Sub
            End If

            If ComboBox2.Text = "" Or ComboBox3.Text = "" Then
                MsgBox("Selezionare mese e anno")
                Exit Sub
            End If

            ' The destination path reaches Form28 through its TextBox1, which is set before the
            ' form is shown.
            Dim DestinazioneSceltaImportExport As String = SelectedPath & "\TRRIPA.D"
            Form28.TextBox1.Text = DestinazioneSceltaImportExport
            Form28.Show()

        Catch ex As Exception

        End Try
    End Sub

    Private Sub EsportazioneTeamSystemToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EsportazioneTeamSystemToolStripMenuItem.Click
        Try
            ' Follows the same steps as the export above, but the path ends in rilpre.txt; both
            ' open Form28.
            If Folder1.ShowDialog() <> DialogResult.OK Then Exit Sub
            Dim SelectedPath As String = Folder1.SelectedPath

            If SelectedPath = "" Then
                MsgBox("Selezionare una cartella di destinazione del file")
                Exit Sub
            End If

            If ComboBox2.Text = "" Or ComboBox3.Text = "" Then
                MsgBox("Selezionare mese e anno")
                Exit Sub
            End If

            Dim DestinazioneSceltaImportExport As String = SelectedPath & "\rilpre.txt"
            Form28.TextBox1.Text = DestinazioneSceltaImportExport
            Form28.Show()

        Catch ex As Exception

        End Try
    End Sub

End Class
