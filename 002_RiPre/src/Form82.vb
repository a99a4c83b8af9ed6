''' <summary>
''' Lists a company's current employees in DataGridView1 and turns the selected ones into printable
''' monthly timesheets. Form82_Load and the combo handlers call carica to refill the grid; under one
''' Opzione value, extra filters on work schedule or Nota1 are also offered. Button1_Click reads
''' each selected row's id, name and schedule code and pulls that employee's Cartellino rows for the
''' year and month picked in Form10's ComboBox5 and ComboBox4. It writes them as HTML tables,
''' optionally headed by calcolaPreviste's hours summary or by SediMensili lines. sbagliata lays the
''' same data out in a grid on SampleForm instead, and both rely on the column order that carica's
''' queries give the grid.
''' </summary>
Public Class Form82
    Private Sub Form82_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Any error while loading is shown in a message, leaving the form as far as it got.
        Try
            carica()
            ' Only under this Opzione value do the schedule and Nota1 filters appear and the two
            ' summary check boxes get hidden; otherwise the grid filled by carica is all the form
            ' shows.
            If Form1.Opzione = "dorlelia" Then
                Dim query As String = ""

                query = "SELECT * FROM OrariLavoro order by descrizione asc"
                Dim ds As New DataSet

                ds = GestioneDB.Seleziona(query, Form1.PercorsoDatabase, "")
                ComboBox1.Items.Clear()
                ' The leading empty item lets the user clear the filter, since carica treats empty
                ' combo text as no filter.
                ComboBox1.Items.Add("")
                For i = 0 To ds.Tables(0).Rows.Count - 1
                    ' Each item is "<column 13> -<ID>", so a schedule with ID 4 and column 13
                    ' "Morning" reads "Morning -4", and splitting on "-" gives the ID back as the
                    ' last piece even if the description itself contains a "-".
                    ComboBox1.Items.Add(ds.Tables(0).Rows(i)(13).ToString & " -" & ds.Tables(0).Rows(i)(0).ToString)
                Next
                ComboBox1.Visible = True
                Label1.Visible = True
                CheckBox1.Visible = False
                CheckBox2.Visible = False
                ComboBox2.Visible = True

                Dim rs As New DataSet
                rs = GestioneDB.Seleziona("Select distinct Nota1 from DIPENDENTI order by nota1 asc", Form1.PercorsoDatabase, "")
                ComboBox2.Items.Clear()
                ComboBox2.Items.Add("")
                For i = 0 To rs.Tables(0).Rows.Count - 1
                    ' Nota1 values that are empty or made only of spaces are skipped, so they
                    ' never become filter choices.
                    If rs.Tables(0).Rows(i)(0).ToString.Replace(" ", "") = "" Then Continue For
                    ComboBox2.Items.Add(rs.Tables(0).Rows(i)(0).ToString)
                Next
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds DataGridView1 from Dipendenti for the company in Form1.pivaSel, keeping only
    ''' employees whose Dimissione is after today. Button1_Click and sbagliata read cells by
    ''' position, so every select list here must keep id, Cognome and Nome at 0 to 2 and
    ''' CodiceOrario at 5.
    ''' </summary>
    Public Sub carica()

        Dim dt As Date = Today.Date

        ' Every text placed in a literal has its single quotes doubled so it stays one SQL string;
        ' today's date goes through convertidata so SQLite's date() can read it.
        Dim query As String = "SELECT id, Cognome, Nome, matricola, codrilvir, CodiceOrario  FROM Dipendenti WHERE Azienda = '" & Replace(Form1.pivaSel, "'", "''") & "' AND Dimissione > date('" & convertidata(dt) & "') Order by Cognome"
        If Form1.Opzione = "dorlelia" Then
            If ComboBox1.Text <> "" Then
                ' The last "-"-separated piece of the item is the CodiceOrario, matching how
                ' Form82_Load builds the items.
                Dim ricavacod() As String = ComboBox1.Text.Split("-"c)
                query = "SELECT id, Cognome, Nome, matricola, codrilvir, CodiceOrario, Nota1  FROM Dipendenti WHERE Azienda = '" & Replace(Form1.pivaSel, "'", "''") & "' AND Dimissione > date('" & convertidata(dt) & "') and codiceorario = '" & Replace(ricavacod(ricavacod.Length - 1), "'", "''") & "' Order by Cognome"

            End If
            ' Both filters assign the whole query, so when both combos hold text the Nota1 filter
            ' replaces the schedule filter rather than narrowing it.
            If ComboBox2.Text <> "" Then
                query = "SELECT id, Cognome, Nome, matricola, codrilvir, CodiceOrario, Nota1  FROM Dipendenti WHERE Azienda = '" & Replace(Form1.pivaSel, "'", "''") & "' AND Dimissione > date('" & convertidata(dt) & "') and nota1 = '" & Replace(ComboBox2.Text, "'", "''") & "' Order by Cognome"
            End If

        End If

        Dim ds As New DataSet
        ds = GestioneDB.Seleziona(query, Form1.PercorsoDatabase, "")

        DataGridView1.DataSource = (ds.Tables(0))
        DataGridView1.AutoResizeColumns()
    End Sub
    ''' <summary>
    ''' Builds a year-month-day string by hand: month 3 and day 7 are padded to "03" and "07",
    ''' giving "&lt;year&gt;-03-07", the shape SQLite's date() accepts. The year is used as its
    ''' plain digits.
    ''' </summary>
    Public Function convertidata(data As Date) As String
        Dim anno As String = CType(data.Year, String)
        Dim mes As String = CType(data.Month, String)
        Dim giorno As String = CType(data.Day, String)
        If mes.Length = 1 Then mes = "0" + mes
        If giorno.Length = 1 Then giorno = "0" + giorno
        Dim ris As String = anno & "-" & mes & "-" & giorno
        Return ris
    End Function

    ''' <summary>
    ''' Writes Stampaselezione.html in the startup folder, overwriting the previous export, then
    ''' opens it with the default handler, and the page prints itself on load. An error anywhere
    ''' ends the export and is shown in a message.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' For the Opzione value handled in Form82_Load, printing is handed to
        ' stampersonalizzatadorlelia and none of the HTML below is written.
        If Form1.Opzione = "dorlelia" Then
            stampersonalizzatadorlelia()
            Exit Sub
        End If
        ' Declared outside the Try so the Finally block can close the writer even when an error is
        ' raised halfway through the page.
        Dim sw As IO.StreamWriter = Nothing
        Try
            sw = New IO.StreamWriter(Application.StartupPath & "\Stampaselezione.html")
            sw.WriteLine("<!DOCTYPE html>")
            sw.WriteLine("<html>")
            sw.WriteLine("<head>")
            sw.WriteLine("<meta charset = ""utf-8""/>")
            sw.WriteLine("<title></title>")
            sw.WriteLine("<style>")
            sw.WriteLine("table {  width:100%; }")
            sw.WriteLine("table, th, td {  border: 1px solid black;   border-collapse: collapse; }")
            sw.WriteLine("th, td {  padding: 4px;  text-align: left; }")
            sw.WriteLine("#t01 tr:nth-child(even) {  background-color: #eee; }")
            sw.WriteLine("#t01 tr:nth-child(odd) { background-color: #fff; }")
            sw.WriteLine("#t01 th { background-color: black;  color: white; }")
            ' Page-break divs are hidden on screen and, when printed, force a new page before each
            ' following employee.
            sw.WriteLine("@media all {")
            sw.WriteLine(".page-break { display: none; }")
            sw.WriteLine("}")
            sw.WriteLine("@media print {")
            sw.WriteLine(".page-break { display: block; page-break-before: always; }")
            sw.WriteLine("}")
            sw.WriteLine("</style>")
            sw.WriteLine("</head>")
            ' The onload handler makes the browser open its print dialog as soon as the file is
            ' shown.
            sw.WriteLine("<body onload=""window.print()"">")

            Dim righe As String
            ' Collects each selected row as "id;Cognome Nome;CodiceOrario*" in grid order, e.g.
            ' two rows give "7;A B;2*9;C D;1*".
            For r = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(r).Selected Then
                    righe = righe & DataGridView1.Rows(r).Cells(0).Value.ToString & ";" & DataGridView1.Rows(r).Cells(1).Value.ToString & " " & DataGridView1.Rows(r).Cells(2).Value.ToString & ";" & DataGridView1.Rows(r).Cells(5).Value.ToString & "*"

                End If
            Next
            ' Splitting on "*" leaves one empty piece after the final "*" (three pieces for two
            ' rows); that piece has no ";" and is passed over by the Length = 1 test below.
            Dim nom() As String = righe.Split("*"c)
            Dim query As String = "Select distinct Descrizione from SediMensili where anno = '" & Replace(Form10.ComboBox5.Text.ToString, "'", "''") & "' and mese = '" & Replace(Form10.ComboBox4.Text.ToString, "'", "''") & "'"
            Dim ds As New DataSet
            ds = GestioneDB.Seleziona(query, Form1.PercorsoDatabase, "")
            Dim sedi(ds.Tables(0).Rows.Count - 1, 1) As String
            For k = 0 To ds.Tables(0).Rows.Count - 1
                sedi(k, 0) = ds.Tables(0).Rows(k)(0).ToString
            Next

            For r = 0 To nom.Length - 1

                Dim ss() As String = nom(r).Split(";"c)
                If ss.Length = 1 Then Continue For 'continue for fa ripassare l'indice del for al ciclo successivo
                Dim cod As String = ss(0)
                Dim nome As String = ss(1)
                Dim sql As String
                ' Under one Opzione value the table leaves out the overtime, absence and note
                ' columns. The HTML header row is built from whatever columns the query returns,
                ' so editing these select lists changes the printed headings.
                If Form1.Opzione = "valtato" Then
                    sql = "Select giorno, entrata1, uscita1, entrata2, uscita2, entrata3, uscita3, Ordinarie, Loc1, Loc2, Loc3 From Cartellino where anno = '" & Replace(Form10.ComboBox5.Text, "'", "''") & "' and mese = '" & Replace(Form10.ComboBox4.Text, "'", "''") & "' and coddip = '" & Replace(cod.ToString, "'", "''") & "' order by giorno"
                Else
                    sql = "Select giorno, entrata1, uscita1, entrata2, uscita2, entrata3, uscita3, Ordinarie, TipoStraord, Straordinarie, Assenza1, Oreass1, Note, Loc1, Loc2, Loc3 From Cartellino where anno = '" & Replace(Form10.ComboBox5.Text, "'", "''") & "' and mese = '" & Replace(Form10.ComboBox4.Text, "'", "''") & "' and coddip = '" & Replace(cod.ToString, "'", "''") & "' order by giorno"

                End If

                Dim pathDatabase = Form1.PercorsoDatabase
                ' A new SQLite connection is opened and closed around each employee's Fill, so
                ' nothing is held open between employees.
                Dim myConn As New SQLite.SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & pathDatabase)
                Dim cmdAdapter As New SQLite.SQLiteDataAdapter(sql, myConn)
                Dim sqlCmd As New SQLite.SQLiteCommand(sql, myConn)

                Dim cartellino As New DataSet
                myConn.Open()

                cmdAdapter.Fill(cartellino, "Cartellino")
                myConn.Close()
                sw.WriteLine("<h2>" & cod & " - " & nome & "</h2>")
                Dim rRows, rCols As Integer
                Dim ss2 As String
                ' The summary needs ss(2), the CodiceOrario, as an Int16; an empty or non-numeric
                ' code raises on conversion and the empty Catch simply leaves the heading out,
                ' while an error inside calcolaPreviste gives an empty h4 because it returns an
                ' empty string.
                If CheckBox1.Checked Then
                    Try
                        ss2 = calcolaPreviste(ss(0), ss(2))

                        sw.WriteLine("<h4>" & ss2 & "</h4>")
                    Catch ex As Exception

                    End Try
                    For k = 0 To ds.Tables(0).Rows.Count - 1
                        sedi(k, 0) = ""
                    Next

                End If
                ' Sites are matched on Nominativo against the "Cognome Nome" text built above.
                ' Columns 4, 5 and 6 of each SediMensili row are joined into one h5, separated by
                ' " ; ", and the tag is closed on the last row, or at once when there is only one
                ' row. With no rows no h5 is written.
                If CheckBox2.Checked Then
                    Dim rs4 As DataSet
                    rs4 = GestioneDB.Seleziona("Select * from SediMensili where anno = '" & Replace(Form10.ComboBox5.Text.ToString, "'", "''") & "' and mese = '" & Replace(Form10.ComboBox4.Text.ToString, "'", "''") & "' and Nominativo = '" & Replace(nome.ToString, "'", "''") & "' order by sede asc", Form1.PercorsoDatabase, "")
                    For k = 0 To rs4.Tables(0).Rows.Count - 1
                        If k = 0 Then
                            sw.WriteLine("<h5>" & rs4.Tables(0).Rows(k)(4).ToString & " " & rs4.Tables(0).Rows(k)(5).ToString & " " & rs4.Tables(0).Rows(k)(6).ToString & " ore ; ")
                            If rs4.Tables(0).Rows.Count = 1 Then sw.WriteLine("</h5>")
                        Else
                            If k = rs4.Tables(0).Rows.Count - 1 Then
                                sw.WriteLine(" " & rs4.Tables(0).Rows(k)(4).ToString & " " & rs4.Tables(0).Rows(k)(5).ToString & " " & rs4.Tables(0).Rows(k)(6).ToString & " ore </h5>")
                            Else
                                sw.WriteLine(" " & rs4.Tables(0).Rows(k)(4).ToString & " " & rs4.Tables(0).Rows(k)(5).ToString & " " & rs4.Tables(0).Rows(k)(6).ToString & " ore ; ")
                            End If
                        End If

                    Next
                End If
                sw.WriteLine("<table id=""t01"" style=""width: 80%"">")
                sw.WriteLine("<tr>")
                For rCols = 0 To cartellino.Tables(0).Columns.Count - 1
                    sw.WriteLine("<th>")
                    sw.WriteLine(cartellino.Tables(0).Columns(rCols).ColumnName.ToString)
                    sw.WriteLine("</th>")
                Next
                sw.WriteLine("</tr>")
                ' Each cell goes into the page as its ToString text, one td per column in the
                ' order the query returned them.
                For rRows = 0 To cartellino.Tables(0).Rows.Count - 1
                    sw.WriteLine("<tr>")
                    For rCols = 0 To cartellino.Tables(0).Columns.Count - 1
                        sw.WriteLine("<td>")
                        sw.WriteLine(cartellino.Tables(0).Rows(rRows).ItemArray(rCols).ToString)
                        sw.WriteLine("</td>")
                    Next

                    sw.WriteLine("</tr>")
                Next
                sw.WriteLine("</table>")

                ' The piece at index SelectedRows.Count - 1 is the last employee, with only the
                ' empty trailing piece after it, so every table but the last is followed by a page
                ' break.
                If r <> DataGridView1.SelectedRows.Count - 1 Then sw.WriteLine("<div class=""page-break""></div>")

13:         Next
            sw.WriteLine("</body>")
            sw.WriteLine("</html>")

            ' Closing here flushes the file before Process.Start hands it to the default HTML
            ' handler; the Close in Finally then has nothing left to do on an already closed
            ' writer.
            sw.Close()
            Process.Start(Application.StartupPath & "\Stampaselezione.html")
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            If sw IsNot Nothing Then sw.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Builds the selected employees' timesheets into one Elenco table shown in DataGridView2, then
    ''' copies it into SampleForm.dataGridView. Each employee adds one row per Cartellino day, with
    ''' Codice and Nominativo only on the first, then one all-empty row as a separator. Any error is
    ''' shown with its full ToString text.
    ''' </summary>
    Public Sub sbagliata()
        Try
            DataGridView2.AutoResizeColumns()
            Dim i2 As Integer
            Dim dSet As New DataSet

            dSet.DataSetName = "Elenco"
            dSet.Tables.Add("Elenco")
            dSet.Tables("Elenco").Columns.Add("Codice")
            dSet.Tables("Elenco").Columns.Add("Nominativo")
            dSet.Tables("Elenco").Columns.Add("Giorno")
            dSet.Tables("Elenco").Columns.Add("Entr_1")
            dSet.Tables("Elenco").Columns.Add("Usci_1")
            dSet.Tables("Elenco").Columns.Add("Entr_2")
            dSet.Tables("Elenco").Columns.Add("Usci_2")
            dSet.Tables("Elenco").Columns.Add("Entr_3")
            dSet.Tables("Elenco").Columns.Add("Usci_3")
            dSet.Tables("Elenco").Columns.Add("Ordinarie")
            dSet.Tables("Elenco").Columns.Add("TipoStraord")
            dSet.Tables("Elenco").Columns.Add("Straordinarie")
            dSet.Tables("Elenco").Columns.Add("Assenza1")
            dSet.Tables("Elenco").Columns.Add("OreA1")
            dSet.Tables("Elenco").Columns.Add("Assenza2")
            dSet.Tables("Elenco").Columns.Add("OreA2")
            dSet.Tables("Elenco").Columns.Add("BuoniPasto")
            dSet.Tables("Elenco").Columns.Add("Modificato")
            dSet.Tables("Elenco").Columns.Add("Note")
            dSet.Tables("Elenco").Columns.Add("Sede1")
            dSet.Tables("Elenco").Columns.Add("Sede2")
            dSet.Tables("Elenco").Columns.Add("Sede3")
            ' Cells 0, 1 and 2 are id, Cognome and Nome, as carica lays out the grid.
            For i = 0 To DataGridView1.SelectedRows.Count - 1
                Dim cod As String = DataGridView1.SelectedRows(i).Cells(0).Value.ToString
                Dim nome As String = DataGridView1.SelectedRows(i).Cells(1).Value.ToString & " " & DataGridView1.SelectedRows(i).Cells(2).Value.ToString

                Dim sql As String
                ' The 20 selected columns map one to one onto Elenco's columns from Giorno to
                ' Sede3, so adding or moving one here needs the same change in the Columns.Add
                ' list and in both Rows.Add calls.
                sql = "Select giorno, entrata1, uscita1, entrata2, uscita2, entrata3, uscita3, Ordinarie, TipoStraord, Straordinarie, Assenza1, Oreass1, Assenza2, OreAss2, BuoniPasto, Modif, Note, Loc1, Loc2, Loc3 From Cartellino where anno = '" & Replace(Form10.ComboBox5.Text, "'", "''") & "' and mese = '" & Replace(Form10.ComboBox4.Text, "'", "''") & "' and coddip = '" & Replace(cod.ToString, "'", "''") & "' order by giorno"
                Dim pathDatabase = Form1.PercorsoDatabase
                Dim myConn As New SQLite.SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & pathDatabase)
                Dim cmdAdapter As New SQLite.SQLiteDataAdapter(sql, myConn)
                Dim sqlCmd As New SQLite.SQLiteCommand(sql, myConn)

                Dim cartellino As New DataSet
                myConn.Open()

                cmdAdapter.Fill(cartellino, "Cartellino")
                myConn.Close()

                For rRows = 0 To cartellino.Tables(0).Rows.Count - 1
                    If rRows = 0 Then
                        dSet.Tables(0).Rows.Add(cod, nome, cartellino.Tables(0).Rows(rRows)(0).ToString, cartellino.Tables(0).Rows(rRows)(1).ToString, cartellino.Tables(0).Rows(rRows)(2).ToString, cartellino.Tables(0).Rows(rRows)(3).ToString, cartellino.Tables(0).Rows(rRows)(4).ToString, cartellino.Tables(0).Rows(rRows)(5).ToString, cartellino.Tables(0).Rows(rRows)(6).ToString, cartellino.Tables(0).Rows(rRows)(7).ToString, cartellino.Tables(0).Rows(rRows)(8).ToString, cartellino.Tables(0).Rows(rRows)(9).ToString, cartellino.Tables(0).Rows(rRows)(10).ToString, cartellino.Tables(0).Rows(rRows)(11).ToString, cartellino.Tables(0).Rows(rRows)(12).ToString, cartellino.Tables(0).Rows(rRows)(13).ToString, cartellino.Tables(0).Rows(rRows)(14).ToString, cartellino.Tables(0).Rows(rRows)(15).ToString, cartellino.Tables(0).Rows(rRows)(16).ToString, cartellino.Tables(0).Rows(rRows)(17).ToString, cartellino.Tables(0).Rows(rRows)(18).ToString, cartellino.Tables(0).Rows(rRows)(19).ToString)
                    Else
                        dSet.Tables(0).Rows.Add("", "", cartellino.Tables(0).Rows(rRows)(0).ToString, cartellino.Tables(0).Rows(rRows)(1).ToString, cartellino.Tables(0).Rows(rRows)(2).ToString, cartellino.Tables(0).Rows(rRows)(3).ToString, cartellino.Tables(0).Rows(rRows)(4).ToString, cartellino.Tables(0).Rows(rRows)(5).ToString, cartellino.Tables(0).Rows(rRows)(6).ToString, cartellino.Tables(0).Rows(rRows)(7).ToString, cartellino.Tables(0).Rows(rRows)(8).ToString, cartellino.Tables(0).Rows(rRows)(9).ToString, cartellino.Tables(0).Rows(rRows)(10).ToString, cartellino.Tables(0).Rows(rRows)(11).ToString, cartellino.Tables(0).Rows(rRows)(12).ToString, cartellino.Tables(0).Rows(rRows)(13).ToString, cartellino.Tables(0).Rows(rRows)(14).ToString, cartellino.Tables(0).Rows(rRows)(15).ToString, cartellino.Tables(0).Rows(rRows)(16).ToString, cartellino.Tables(0).Rows(rRows)(17).ToString, cartellino.Tables(0).Rows(rRows)(18).ToString, cartellino.Tables(0).Rows(rRows)(19).ToString)
                    End If

                Next
                ' Twenty-two empty values, one per Elenco column, make the separator row between
                ' employees.
                dSet.Tables(0).Rows.Add("", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            Next
            DataGridView2.DataSource = (dSet.Tables(0))
            'trasferisci tutto su un datagrid che serve come appoggio

            SampleForm.Show()
            ' SampleForm is shown first and its grid emptied of rows and columns, so each call
            ' replaces whatever it held before.
            SampleForm.dataGridView.Rows.Clear()
            SampleForm.dataGridView.Columns.Clear()
            For r = 0 To DataGridView2.ColumnCount - 1
                SampleForm.dataGridView.Columns.Add(DataGridView2.Columns(r).Name, DataGridView2.Columns(r).HeaderText)
                'forza il numero di lettere della colonna giorni
                If r > 1 And r < 8 Then
                    i2 = 6
                Else
                    i2 = 0
                End If

                ' The width is DataGridView2's width plus 6 for columns 2 to 7 (Giorno through
                ' Entr_3), then capped at 50: a 48-pixel time column becomes 54 and is cut back to
                ' 50.
                SampleForm.dataGridView.Columns(r).Width = DataGridView2.Columns(r).Width + i2

                If SampleForm.dataGridView.Columns(r).Width > 50 Then
                    SampleForm.dataGridView.Columns(r).Width = 50
                End If

                SampleForm.dataGridView.Columns(r).SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            ' Columns 9 and 11 (Ordinarie and Straordinarie) size to their content, which
            ' overrides the 50 cap set above.
            SampleForm.dataGridView.Columns(9).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            SampleForm.dataGridView.Columns(11).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

            For r = 0 To DataGridView2.RowCount - 1
                SampleForm.dataGridView.Rows.Add(1)
                ' Cells up to Count - 3 are copied, and values IsNumeric accepts get commas turned
                ' into dots, so "7,5" becomes "7.5". The cell at Count - 2 (Sede2 of the 22
                ' columns) is then copied as is, and the last one, Sede3, stays empty.
                For c = 0 To DataGridView2.Rows(r).Cells.Count - 3
                    If IsNumeric(DataGridView2.Rows(r).Cells(c).Value) Then
                        SampleForm.dataGridView.Rows(r).Cells(c).Value = DataGridView2.Rows(r).Cells(c).Value.ToString.Replace(",", ".")
                    Else
                        SampleForm.dataGridView.Rows(r).Cells(c).Value = DataGridView2.Rows(r).Cells(c).Value
                    End If
                Next
                SampleForm.dataGridView.Rows(r).Cells(DataGridView2.Rows(r).Cells.Count - 2).Value = DataGridView2.Rows(r).Cells(DataGridView2.Rows(r).Cells.Count - 2).Value
                ' Nominativo's text colour is carried over as well.
                SampleForm.dataGridView.Rows(r).Cells(1).Style.ForeColor = DataGridView2.Rows(r).Cells(1).Style.ForeColor
            Next

        Catch ex As Exception
            MsgBox(ex.ToString)

        End Try
    End Sub
#Region "Calcola ore previste"
    ''' <summary>
    ''' Builds the monthly hours summary for employee id on work schedule orariolav, using
    ''' Cartellino, OrariLavoro, FESTIVI and DettaglioStraordinari2 for the year and month in
    ''' Form10's ComboBox5 and ComboBox4. Returns "Ordinarie = x, Straordinarie = y, Assenze = z, "
    ''' followed by per-code totals; any error returns an empty string instead.
    ''' </summary>
    Public Function calcolaPreviste(id As String, orariolav As Int16) As String

        Dim risp As String
        Try

            'il risultato prevede il totale utile alla lire mi serve dettagliare le ore di strardinario

            'devo estrarre le entrate e escite del cartellino, calcolare le ole totali e dalle ore totalie trovare gli strardinari
            Dim giorno As String
            Dim iRows As Int16
            Dim dateEntrata, dateUscita, entr2, usci2 As String
            Dim nomeDip, tipoStraordinario, assenze, giustificativo, straordInteraAss As String
            Dim ordinarie, straordinari, vaccatotale As Double
            Dim reperibilita, reperibilitaseries As Double
            'creo comunque 7 elementi per contenere per ogni giorno l' orario lavorativo cessando dal lunedi=1  a domenca =7
            Dim totali(6) As Double
            'flag
            Dim giornoSet(6) As Boolean
            Dim giornoValido(6) As Boolean
            Dim dateOLD(31, 5) As String

            Dim val_strd As Double
            ordinarie = 0
            straordinari = 0
            reperibilita = 0
            reperibilitaseries = 0
            val_strd = 0

            Dim rs As New DataSet
            ' The loop below reads fields by position, whatever the local names suggest: 0 Giorno,
            ' 8 Ordinarie, 10 Straordinarie, 11 Assenza1, 12 OreAss1, 13 Assenza2, 14 OreAss2.
            ' Check those indexes before changing this select list.
            rs = GestioneDB.Seleziona("SELECT Giorno, [giornoSet], entrata1, uscita1, entrata2, uscita2, entrata3, uscita3, Ordinarie, TipoStraord, Straordinarie, Assenza1, OreAss1, Assenza2, OreAss2, BuoniPasto, Modif, Note, Loc1, Loc2, Loc3, Orepausa " & " FROM Cartellino where anno = '" & Replace(Form10.ComboBox5.Text.ToString, "'", "''") & "' and mese = '" & Replace(Form10.ComboBox4.Text.ToString, "'", "''") & "' and CodDip = " & id, Form1.PercorsoDatabase, "")

            'adesso carico l' orario dell' utente appena per comodita
            Dim query2 As String = ""
            query2 = "SELECT * FROM OrariLavoro WHERE ID = " & CStr(orariolav)
            Dim Adapter As New SQLite.SQLiteDataAdapter(query2, New SQLite.SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & Form1.PercorsoDatabase))
            Dim orario As New DataSet

            ' Row 0 of the schedule is read without a count check; an unknown ID leaves the table
            ' empty, and the error ends in the outer Catch with an empty result.
            Adapter.Fill(orario, "OrariLavoro")

            'In Base all' orario della persona orario contrattuale che comprende anche le pause mensa se sono segnate li ho messi nell' orario lavorativo quindi pause =0

            For w = 0 To 6
                giornoSet(w) = False
                giornoValido(w) = False
            Next
            ' With a second shift (columns 3 and 4 both dates) the daily total is (col4 - col3) +
            ' (col2 - col1), so 08:00 to 12:00 and 13:00 to 17:00 give 4 + 4 = 8 hours. With only
            ' columns 1 and 2 it is col2 - col1, and with neither it is 0.
            If IsDate(orario.Tables(0).Rows(0)(3).ToString) And IsDate(orario.Tables(0).Rows(0)(4).ToString) Then
                totali(0) = Ore2Double(CDate(orario.Tables(0).Rows(0)(4).ToString)) - Ore2Double(CDate(orario.Tables(0).Rows(0)(3).ToString)) + Ore2Double(CDate(orario.Tables(0).Rows(0)(2).ToString)) - Ore2Double(CDate(orario.Tables(0).Rows(0)(1).ToString))
                Dim ppz() = orario.Tables(0).Rows(0)(1).ToString.Split(" "c)
                Dim ppz4() = orario.Tables(0).Rows(0)(2).ToString.Split(" "c)
                dateEntrata = ppz(1)
                Dim ppz2() = orario.Tables(0).Rows(0)(3).ToString.Split(" "c)
                dateUscita = ppz2(1)
                'aggiongo lo zero antecedente
                If dateEntrata.Length = 7 Then
                    dateEntrata = "0" + dateEntrata
                End If
                If dateUscita.Length = 7 Then
                    dateUscita = "0" + dateUscita
                End If
                entr2 = ppz4(1)
                If entr2.Length = 7 Then
                    entr2 = "0" + entr2
                End If
                totali(0) = Math.Round(totali(0), 2)

                totali(0) = arrotonda(totali(0))

                'devo controllare se ci sono pause mensa
                Dim Query As String = "Select * from Pausapranzo where ID = '" & Replace(orario.Tables(0).Rows(0)(0).ToString, "'", "''") & "'"
                Dim ds4 As New DataSet
                ds4 = GestioneDB.Seleziona(Query, Form1.PercorsoDatabase, "")

                'calcolare le ore lavorative dal' orario cottrattuale 
            ElseIf IsDate(orario.Tables(0).Rows(0)(2).ToString) And IsDate(orario.Tables(0).Rows(0)(1).ToString) Then
                Dim ppz() As String = orario.Tables(0).Rows(0)(1).ToString.Split(" "c)
                dateEntrata = ppz(1)
                If dateEntrata.Length = 7 Then
                    dateEntrata = "0" + dateEntrata
                End If

                totali(0) = Ore2Double(CDate(orario.Tables(0).Rows(0)(2).ToString)) - Ore2Double(CDate(orario.Tables(0).Rows(0)(1).ToString))
                totali(0) = Math.Round(totali(0), 2)

                totali(0) = arrotonda(totali(0))

            Else
                totali(0) = 0
            End If
            ' A negative total means the shift crosses midnight: 22:00 to 06:00 gives 6 - 22 =
            ' -16, which becomes 8.
            If totali(0) < 0 Then totali(0) = totali(0) + 24
            'qui  invece cerco se ci hanno impostato degli orari differenziati particolari
            vaccatotale = totali(0)
            ' Columns 5 to 11 hold one entry per weekday. An "x" makes that day use the computed
            ' daily total, a number gives the day its own hours, and an empty cell leaves the day
            ' at 0 expected hours.
            For i = 0 To 6
                If orario.Tables(0).Rows(0)(i + 5).ToString = "x" Then
                    'se c'è la x vuol dire che è un giorno non lavorativo
                    giornoSet(i) = True
                ElseIf orario.Tables(0).Rows(0)(i + 5).ToString <> "" Then
                    giornoValido(i) = True
                    totali(i) = CDbl(orario.Tables(0).Rows(0)(i + 5).ToString)
                End If
            Next
            For iRows = 0 To rs.Tables(0).Rows.Count - 1
                giorno = rs.Tables(0).Rows(iRows)(0)
                dateEntrata = rs.Tables(0).Rows(iRows)(1)
                assenze = rs.Tables(0).Rows(iRows)(8)
                val_strd = val_strd + CDbl(rs.Tables(0).Rows(iRows)(10))
                giustificativo = rs.Tables(0).Rows(iRows)(11)
                tipoStraordinario = rs.Tables(0).Rows(iRows)(12)
                nomeDip = rs.Tables(0).Rows(iRows)(13)
                straordInteraAss = rs.Tables(0).Rows(iRows)(14)
                Dim ricavaore(3) As String
                Dim oreTotali As Double = vaccatotale
                'comunque vada dobbiamo individuare in che giorno della settimana è e quali orari ha in quel giorno
                Dim index As Int16 = Form1.GiornoSettimana2(CInt(giorno), CInt(Form10.ComboBox4.Text), CInt(Form10.ComboBox5.Text))
                If giornoSet(index) = True Then
                    oreTotali = vaccatotale
                ElseIf giornoValido(index) = True Then
                    oreTotali = totali(index)
                Else
                    oreTotali = 0
                End If
                If dateOLD(iRows + 1, 4) <> "" Then
                    oreTotali = dateOLD(iRows + 1, 4)

                ElseIf dateOLD(iRows + 1, 5) <> "" Then
                    oreTotali = dateOLD(iRows + 1, 5)

                End If
                'introduco elemento di controllo per vedere se fa presa l' orario almeno stabile
                Dim rs2 As New DataSet
                ' A day found exactly once in FESTIVI for this month counts no expected hours, no
                ' recorded Ordinarie and no OreAss1.
                rs2 = GestioneDB.Seleziona("SELECT * FROM FESTIVI WHERE Giorno = " & giorno & " AND Mese = " & Form10.ComboBox4.Text, Form1.PercorsoDatabase, "")
                Try

                    If rs2.Tables(0).Rows.Count = 1 Then
                        tipoStraordinario = 0
                        oreTotali = 0
                        assenze = 0
                    End If

                Catch ex As Exception

                End Try

                ' Per day, straordinari sums the recorded Ordinarie, ordinarie sums the expected
                ' hours, reperibilita sums OreAss1 + OreAss2, and reperibilitaseries sums only
                ' those absence hours whose Assenza1 or Assenza2 code is empty.
                straordinari += assenze
                ordinarie += oreTotali
                reperibilita += CDbl(tipoStraordinario) + CDbl(straordInteraAss)
                If tipoStraordinario <> "0" And giustificativo = "" Then reperibilitaseries += tipoStraordinario
                If straordInteraAss <> "0" And nomeDip = "" Then reperibilitaseries += straordInteraAss
            Next
            'gli elementi che mi servono
            'Tre elementi  oridinari e strarari , retriebilita e assenze
            Dim ordinarie_2, ordinarie_3 As Double
            ordinarie_2 = ordinarie - straordinari - reperibilita
            ordinarie_2 = Math.Round(ordinarie_2, 2)
            ordinarie_3 = 0
            ' ordinarie_3 is the smaller of recorded and expected hours, so 150 recorded against
            ' 160 expected reports 150.
            If straordinari > ordinarie Then
                ordinarie_3 = ordinarie
            Else
                ordinarie_3 = straordinari
            End If
            ' Overtime is recorded minus expected plus the absence hours with no code, floored at
            ' 0: 170 - 160 + 2 = 12. A nonzero Straordinarie column total replaces it outright, so
            ' a total of 5 reports 5.
            Dim strardx As Double = straordinari - ordinarie + reperibilitaseries
            If strardx < 0 Then strardx = 0
            If val_strd <> 0 Then strardx = val_strd

            Dim rs3 As New DataSet
            Dim elencostraord As String
            Dim completo As String
            Dim query3 As String = "SELECT * FROM DettaglioStraordinari2 WHERE Anno = " & Form10.ComboBox5.Text & " AND Mese = " & Form10.ComboBox4.Text & " AND CodDip = " & id & " ORDER BY Descrizione"
            rs3 = GestioneDB.Seleziona(query3, Form1.PercorsoDatabase, "")
            ' Up to 11 distinct codes from column 6 are collected, each with its column 8 hours
            ' summed; a code that first appears after all 11 slots are taken is dropped.
            Dim elenco(10, 1) As String
            elencostraord = ""

            If rs3.Tables.Count <> 0 Then
                If rs3.Tables(0).Rows.Count <> 0 Then

                    For Each row As DataRow In rs3.Tables(0).Rows
                        For iRows = 0 To 10
                            If row(6) = elenco(iRows, 0) Then
                                'un elemento dell codici degli straordinari è uguale al campo C dell' elenco dei straordinari registrati
                                'quindi gli sommo il nuovo valore
                                elenco(iRows, 1) = CDbl(elenco(iRows, 1)) + CDbl(row(8))
                                Exit For
                            ElseIf elenco(iRows, 0) = Nothing Then
                                elenco(iRows, 0) = row(6)
                                elenco(iRows, 1) = row(8)
                                Exit For
                            End If
                        Next
                    Next
                    For iRows = 0 To 10
                        If elenco(iRows, 0) <> "" Then
                            ' Under one Opzione value only the text before the first "-" of a code
                            ' is printed.
                            If Form1.Opzione = "MarioRossi" Then
                                Dim pezzi() As String = elenco(iRows, 0).Split("-"c)
                                elenco(iRows, 0) = pezzi(0)
                            End If
                            elencostraord = elencostraord & " " & elenco(iRows, 0) & " = " & elenco(iRows, 1) & ","
                        End If
                    Next
                End If
            End If
            ' The Assenze figure is reperibilitaseries, and the code list keeps a trailing comma.
            completo = "Ordinarie =  " & CStr(ordinarie_3) & ", Straordinarie = " & CStr(strardx) & ", Assenze = " & CStr(reperibilitaseries) & ", " & elencostraord
            risp = completo
        Catch ex As Exception
            risp = ""
        End Try
        Return risp
    End Function
    ''' <summary>
    ''' Turns the time of day into decimal hours, ignoring the date part: 13:45:36 gives 13 + 45/60
    ''' + 36/3600 = 13.76.
    ''' </summary>
    Function Ore2Double(tempo As Date) As Double
        'trasforma una datetime in doppia ore decimali
        Dim risp As Double = Val(DatePart("h", tempo))
        risp = risp + (Val(DatePart("n", tempo)) / 60)
        risp = risp + (Val(DatePart("s", tempo)) / 3600)
        Return risp
    End Function
    ''' <summary>
    ''' Delegates to Form1.arrotonda; calcolaPreviste applies it after rounding each daily total to
    ''' two decimals.
    ''' </summary>
    Public Function arrotonda(arr As Double) As Double
        arr = Form1.arrotonda(arr)
        Return (arr)
    End Function

#End Region

    ''' <summary>
    ''' The two check boxes stay mutually exclusive with exactly one checked. Changing one sets the
    ''' other to the opposite, and that handler then assigns the first the value it already has,
    ''' which raises no further event and so ends the chain.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked Then
            CheckBox1.Checked = False
        Else
            CheckBox1.Checked = True
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            CheckBox2.Checked = False
        Else
            CheckBox2.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Every text change, whether typed or picked from the list, reruns carica's query.
    ''' </summary>
    Private Sub ComboBox1_TextChanged(sender As Object, e As EventArgs) Handles ComboBox1.TextChanged
        carica()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' ComboBox2 reloads only on a selection change; carica still reads its current text whenever
    ''' another handler triggers a reload.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        carica()
    End Sub
    Public Sub stampersonalizzatadorlelia()

    End Sub

End Class
