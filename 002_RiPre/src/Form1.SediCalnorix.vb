' Totals each employee's ordinary hours per work site for the year and month chosen in ComboBox2
' and ComboBox3, then writes the totals to SQLite. The single method reads timecard rows from
' Cartellino and builds two in-memory tables: one total per employee and site for the month, and
' one per employee, site and day. It then replaces the month's "Ordinarie" rows in SediMensili and
' SediMensiliGiornaliere with these tables. Last, it sets after-midnight values on daily rows for
' shifts running to 24:00 at sites listed in TimbraturaPersonalizzataSedeCalnorix. Form-level
' state ties the steps together: mydataset8 and dtFil8 feed the grid, and ModificatiCalnorix
' limits the run to listed employees and is cleared at the end.
Imports System.Data.SQLite
Imports System.Data.OleDb

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' An empty giorno computes the whole month and ends with a completion message. A non-empty
    ''' giorno limits the monthly totals to that day and shows them in DataGridView11 instead. Every
    ''' failure that the inner write blocks do not catch reaches the outer Catch, which closes the
    ''' progress form and shows the exception.
    ''' </summary>
    Public Sub caricasedicalnorix(ByVal giorno As String)
        Try


            ' mydataset8 is rebuilt from nothing on each call, so it holds only this run's monthly
            ' totals. Its table later becomes dtFil8, dtfilappoggio and the grid source.
            mydataset8.Tables.Clear()
            ComboBox11.Text = ""
            mydataset8.DataSetName = "Elenco"
            mydataset8.Tables.Add("Elenco")
            mydataset8.Tables("Elenco").Columns.Add("ID")
            mydataset8.Tables("Elenco").Columns.Add("Nominativo")
            mydataset8.Tables("Elenco").Columns.Add("Anno")
            mydataset8.Tables("Elenco").Columns.Add("Mese")
            mydataset8.Tables("Elenco").Columns.Add("Sede")
            mydataset8.Tables("Elenco").Columns.Add("Descrizione")
            mydataset8.Tables("Elenco").Columns.Add("Totale Ore")

            ' This local table holds the per-day totals. It has the extra Giorno column and is
            ' only written to SediMensiliGiornaliere, never shown.
            Dim mydataset As New DataSet
            mydataset.Tables.Clear()
            ComboBox11.Text = ""
            mydataset.DataSetName = "Elenco"
            mydataset.Tables.Add("Elenco")
            mydataset.Tables("Elenco").Columns.Add("ID")
            mydataset.Tables("Elenco").Columns.Add("Nominativo")
            mydataset.Tables("Elenco").Columns.Add("Anno")
            mydataset.Tables("Elenco").Columns.Add("Mese")
            mydataset.Tables("Elenco").Columns.Add("Giorno")
            mydataset.Tables("Elenco").Columns.Add("Sede")
            mydataset.Tables("Elenco").Columns.Add("Descrizione")
            mydataset.Tables("Elenco").Columns.Add("Totale Ore")


            Dim annoSelezionato As Integer
            Dim meseSelezionato As Integer
            ' The later SQL strings paste ComboBox2.Text and ComboBox3.Text in unquoted, so they
            ' must parse as integers first. A bad value throws here, before the progress form
            ' opens, and the outer Catch reports it.
            If Not Integer.TryParse(ComboBox2.Text, annoSelezionato) OrElse Not Integer.TryParse(ComboBox3.Text, meseSelezionato) Then
                Throw New FormatException("Anno o mese non valido.")
            End If

            ' The text "year/month/01" is parsed with the current culture.
            Dim datademese As Date = ComboBox2.Text & "/" & ComboBox3.Text & "/01"

            ' Sites come only from location rows dated within the chosen month. Location.Data is
            ' dd/MM/yyyy text, so the month is matched on its "/MM/yyyy" end.
            Dim queryinfo2 As String = "Select distinct descrizione from location where data like '%/" & datademese.ToString("MM/yyyy", Globalization.CultureInfo.InvariantCulture) & "' order by descrizione asc"
            Dim ds2 As New DataSet
            ds2 = GestioneDB.Seleziona(queryinfo2, PercorsoDatabase, "")
            Dim max As Integer = ds2.Tables(0).Rows.Count - 1

            Dim i As Integer
            Dim sedicaricare As String

            ' Builds "site1;site2;...;" with one entry per distinct location description.
            For i = 0 To ds2.Tables(0).Rows.Count - 1 Step 1
                sedicaricare = sedicaricare & ds2.Tables(0).Rows(i).Item(0).ToString & ";"
            Next

            Dim MyStringArray() As String
            ' The trailing ";" leaves one empty last element, which is why the site loops stop at
            ' Length - 2. With no sites, sedicaricare stays Nothing and this line throws, so the
            ' outer Catch closes the progress form and shows the error.
            MyStringArray = sedicaricare.ToString.Split(";")


            ' By default, the employees are every distinct coddip with a timecard row in the
            ' chosen month.
            Dim queryinfo As String = "SELECT distinct coddip FROM [Cartellino] WHERE ANNO = " & ComboBox2.Text & " AND Mese = " & ComboBox3.Text & ""

            Dim dslista As New DataSet
            dslista = GestioneDB.Seleziona(queryinfo, PercorsoDatabase, "")


            ' A non-empty ModificatiCalnorix replaces the queried employee list. Each
            ' "*"-terminated entry is split on ";", and its first two parts become the id and the
            ' name of a row in Tables(0). The last split element, after the final "*", is skipped.
            If ModificatiCalnorix = "" Then

            Else
                dslista.Clear()
                dslista.Tables.Add("Elenco")
                dslista.Tables(0).Columns.Add("Nome")
                Dim SolModificati() As String
                SolModificati = ModificatiCalnorix.Split("*")
                Dim i22 As Integer = 0
                For i22 = 0 To SolModificati.Length - 2
                    Dim soleinformazioni As String = SolModificati(i22)
                    Dim infoindividuale() As String
                    infoindividuale = soleinformazioni.Split(";")

                    dslista.Tables(0).Rows.Add(infoindividuale(0).ToString, infoindividuale(1).ToString)
                Next

            End If


            Dim queryinfo99 As String = "Select distinct descrizione from dettagliostraordinari2"
            Dim ds99 As New DataSet
            ds99 = GestioneDB.Seleziona(queryinfo99, PercorsoDatabase, "")
            Dim DescrizioneArray(ds99.Tables(0).Rows.Count - 1, 1) As String
            Dim j As Integer = 0
            For j = 0 To ds99.Tables(0).Rows.Count - 1 Step 1
                DescrizioneArray(j, 0) = ds99.Tables(0).Rows(j).Item(0).ToString
            Next

            ' The progress form is closed at once when there are no employees. The delete and
            ' commit steps below still run. Without a ModificatiCalnorix list, that removes the
            ' month's Ordinarie rows and inserts nothing.
            Form79.Show()
            Form79.TopMost = True
            If dslista.Tables(0).Rows.Count - 1 = -1 Then
                Form79.Close()
            Else

                ' The maximum is Count - 1 so that Value = x2 reaches it exactly on the last
                ' employee. For example, 5 employees give values 0 to 4.
                Form79.ProgressBar1.Maximum = dslista.Tables(0).Rows.Count - 1
            End If
            Dim x2 As Integer
            For x2 = 0 To dslista.Tables(0).Rows.Count - 1
                Form79.ProgressBar1.Value = x2
                Dim cognome22 As String
                Dim nome22 As String
                Dim nominativo22 As String
                If dslista.Tables(0).Rows(x2).Item(0).ToString = 3 Then
                    cognome22 = ""
                    nome22 = ""
                End If
                Dim queryinfo99999 As String = "Select * from dipendenti where id = '" & dslista.Tables(0).Rows(x2).Item(0).ToString & "'"
                Dim ds99999 As New DataSet
                ' An employee id with no dipendenti row jumps to 6699 and is skipped entirely, so
                ' it gets neither monthly nor daily rows.
                ds99999 = GestioneDB.Seleziona(queryinfo99999, PercorsoDatabase, "")
                If ds99999.Tables(0).Rows.Count = 0 Then GoTo 6699
                cognome22 = ds99999.Tables(0).Rows(0).Item(1).ToString
                nome22 = ds99999.Tables(0).Rows(0).Item(2).ToString
                ' The display name is column 1 and column 2 of the dipendenti row joined by a
                ' space. The name-based deletes and updates further down match rows on this same
                ' text.
                nominativo22 = cognome22 & " " & nome22

                Dim ilGiorno As Integer = 0
                ' Despite its name, ilGiorno indexes sites, not days. The loop stops at Length - 2
                ' to leave out the empty element after the trailing ";".
                For ilGiorno = 0 To MyStringArray.Length - 2
                    Dim dtlocation4 As New DataSet
                    ' The giorno filter applies only to these monthly totals. The daily loop
                    ' further down always covers every day of the month.
                    If giorno = "" Then

                        dtlocation4 = GestioneDB.Seleziona("SELECT * FROM [Cartellino] WHERE coddip = " & dslista.Tables(0).Rows(x2).Item(0).ToString & " and ANNO = " & ComboBox2.Text & " AND Mese = " & ComboBox3.Text & " AND (loc1 = '" & MyStringArray(ilGiorno).ToString.Replace("'", "''") & "' or loc2 = '" & MyStringArray(ilGiorno).ToString.Replace("'", "''") & "' or loc3 = '" & MyStringArray(ilGiorno).ToString.Replace("'", "''") & "')", PercorsoDatabase, "")
                    Else
                        dtlocation4 = GestioneDB.Seleziona("SELECT * FROM [Cartellino] WHERE coddip = " & dslista.Tables(0).Rows(x2).Item(0).ToString & " and ANNO = " & ComboBox2.Text & " AND Mese = " & ComboBox3.Text & " AND Giorno = '" & giorno.ToString.Replace("'", "''") & "' AND (loc1 = '" & MyStringArray(ilGiorno).ToString.Replace("'", "''") & "' or loc2 = '" & MyStringArray(ilGiorno).ToString.Replace("'", "''") & "' or loc3 = '" & MyStringArray(ilGiorno).ToString.Replace("'", "''") & "')", PercorsoDatabase, "")

                    End If
                    Dim totaleore As Double = 0
                    Dim LoopLock As Integer
                    For LoopLock = 0 To dtlocation4.Tables(0).Rows.Count - 1
                        ' When the site text is empty, rows that carry any location in items 22 to
                        ' 24 are skipped. The blank site therefore totals only rows with no
                        ' location at all.
                        If MyStringArray(ilGiorno) = "" And (dtlocation4.Tables(0).Rows(LoopLock).Item(22).ToString <> "" Or dtlocation4.Tables(0).Rows(LoopLock).Item(23).ToString <> "" Or dtlocation4.Tables(0).Rows(LoopLock).Item(24).ToString <> "") Then GoTo 13


                        ' A row counts as split when item 23 or item 24 is non-empty and differs
                        ' from item 22. Only then is the shift divided by site. Each time pair is
                        ' credited only to its own location: items 6 and 7 go with item 22, items
                        ' 8 and 9 with item 23, and items 10 and 11 with item 24. The hours come
                        ' from element 0 of Ricalcolamini.
                        If (dtlocation4.Tables(0).Rows(LoopLock).Item(22).ToString <> dtlocation4.Tables(0).Rows(LoopLock).Item(23).ToString And dtlocation4.Tables(0).Rows(LoopLock).Item(23).ToString <> "") Or (dtlocation4.Tables(0).Rows(LoopLock).Item(22).ToString <> dtlocation4.Tables(0).Rows(LoopLock).Item(24).ToString And dtlocation4.Tables(0).Rows(LoopLock).Item(24).ToString <> "") Then
                            ' Example: item 22 = "A" and item 23 = "B". For site "A", only the
                            ' span from item 6 to item 7 is added. For site "B", only the span
                            ' from item 8 to item 9 is added.
                            If dtlocation4.Tables(0).Rows(LoopLock).Item(22).ToString = MyStringArray(ilGiorno).ToString Then
                                Dim ritorno() As String = Ricalcolamini(dtlocation4.Tables(0).Rows(LoopLock).Item(6).ToString, dtlocation4.Tables(0).Rows(LoopLock).Item(7).ToString, "", "", "", "", 0, False)
                                totaleore += ritorno(0)
                            End If
                            If dtlocation4.Tables(0).Rows(LoopLock).Item(23).ToString = MyStringArray(ilGiorno).ToString Then
                                Dim ritorno() As String = Ricalcolamini(dtlocation4.Tables(0).Rows(LoopLock).Item(8).ToString, dtlocation4.Tables(0).Rows(LoopLock).Item(9).ToString, "", "", "", "", 0, False)
                                totaleore += ritorno(0)
                            End If
                            If dtlocation4.Tables(0).Rows(LoopLock).Item(24).ToString <> "" And dtlocation4.Tables(0).Rows(LoopLock).Item(24).ToString = MyStringArray(ilGiorno).ToString Then
                                Dim ritorno() As String = Ricalcolamini(dtlocation4.Tables(0).Rows(LoopLock).Item(10).ToString, dtlocation4.Tables(0).Rows(LoopLock).Item(11).ToString, "", "", "", "", 0, False)
                                totaleore += ritorno(0)
                            End If
                        Else
                            ' For a row with a single location, the whole stored total in item 12
                            ' is used. CDbl parses it with the current culture, and non-numeric
                            ' text throws to the outer Catch.
                            totaleore += CDbl(dtlocation4.Tables(0).Rows(LoopLock).Item(12).ToString)

                        End If

13:
                    Next


                    Dim stringaria(6) As String
                    stringaria(0) = dslista.Tables(0).Rows(x2).Item(0).ToString
                    stringaria(1) = nominativo22
                    stringaria(2) = ComboBox2.Text
                    stringaria(3) = ComboBox3.Text
                    stringaria(4) = MyStringArray(ilGiorno)
                    stringaria(5) = "Ordinarie"
                    stringaria(6) = totaleore
                    ' totaleore is converted to text with the current culture. Only an exact zero
                    ' gives "0", so site and employee pairs with no hours add no row.
                    If stringaria(6) <> "0" Then mydataset8.Tables("Elenco").Rows.Add(stringaria)
                    ' DataRowCollection.Add copies the array's values into the new row, so
                    ' clearing the array afterwards does not change the added row.
                    stringaria(0) = ""
                    stringaria(1) = ""
                    stringaria(2) = ""
                    stringaria(3) = ""
                    stringaria(4) = ""
                    stringaria(5) = ""
                    stringaria(6) = ""

                Next
                For ilGiorno = 0 To MyStringArray.Length - 2
                    ' Finds the last day of the month. For example, "01/02/2024" plus one month is
                    ' 01/03/2024, and minus one day is 29/02/2024. The text before the first "/"
                    ' then gives 29 under a day-first current culture.
                    Dim datademese99 As Date = "01/" & ComboBox3.SelectedItem & "/" & ComboBox2.SelectedItem

                    datademese99 = datademese99.AddMonths(1)
                    datademese99 = datademese99.AddDays(-1)

                    Dim StringaAppoggio999() As String
                    StringaAppoggio999 = datademese99.ToString.Split("/")
                    Dim ilGiorno22 As Integer = 0
                    ' Each day from 1 to the last day gets its own query. Giorno is compared as
                    ' unpadded text such as '1' or '2'.
                    For ilGiorno22 = 1 To StringaAppoggio999(0)
                        Dim dtlocation444 As New DataSet
                        dtlocation444 = GestioneDB.Seleziona("SELECT * FROM [Cartellino] WHERE coddip = " & dslista.Tables(0).Rows(x2).Item(0).ToString & " and ANNO = " & ComboBox2.Text & " AND Mese = " & ComboBox3.Text & " AND Giorno = '" & ilGiorno22.ToString & "' AND (loc1 = '" & MyStringArray(ilGiorno).ToString.Replace("'", "''") & "' or loc2 = '" & MyStringArray(ilGiorno).ToString.Replace("'", "''") & "' or loc3 = '" & MyStringArray(ilGiorno).ToString.Replace("'", "''") & "')", PercorsoDatabase, "")
                        Dim totaleore22 As Double = 0
                        Dim LoopLock2 As Integer
                        For LoopLock2 = 0 To dtlocation444.Tables(0).Rows.Count - 1
                            Dim ritorno() As String
                            ' The skip and split rules here are the same as in the monthly loop,
                            ' applied to one day's rows.
                            If MyStringArray(ilGiorno) = "" And (dtlocation444.Tables(0).Rows(LoopLock2).Item(22).ToString <> "" Or dtlocation444.Tables(0).Rows(LoopLock2).Item(23).ToString <> "" Or dtlocation444.Tables(0).Rows(LoopLock2).Item(24).ToString <> "") Then GoTo 14

                            If (dtlocation444.Tables(0).Rows(LoopLock2).Item(22).ToString <> dtlocation444.Tables(0).Rows(LoopLock2).Item(23).ToString And dtlocation444.Tables(0).Rows(LoopLock2).Item(23).ToString <> "") Or (dtlocation444.Tables(0).Rows(LoopLock2).Item(22).ToString <> dtlocation444.Tables(0).Rows(LoopLock2).Item(24).ToString And dtlocation444.Tables(0).Rows(LoopLock2).Item(24).ToString <> "") Then
                                If dtlocation444.Tables(0).Rows(LoopLock2).Item(22).ToString = MyStringArray(ilGiorno).ToString Then
                                    ritorno = Ricalcolamini(dtlocation444.Tables(0).Rows(LoopLock2).Item(6).ToString, dtlocation444.Tables(0).Rows(LoopLock2).Item(7).ToString, "", "", "", "", 0, False)
                                    totaleore22 += ritorno(0)
                                End If
                                If dtlocation444.Tables(0).Rows(LoopLock2).Item(23).ToString = MyStringArray(ilGiorno).ToString Then
                                    Dim ritorno2() As String = Ricalcolamini(dtlocation444.Tables(0).Rows(LoopLock2).Item(8).ToString, dtlocation444.Tables(0).Rows(LoopLock2).Item(9).ToString, "", "", "", "", 0, False)
                                    totaleore22 += ritorno2(0)
                                End If
                                If dtlocation444.Tables(0).Rows(LoopLock2).Item(24).ToString <> "" And dtlocation444.Tables(0).Rows(LoopLock2).Item(24).ToString = MyStringArray(ilGiorno).ToString Then
                                    Dim ritorno55() As String = Ricalcolamini(dtlocation444.Tables(0).Rows(LoopLock2).Item(10).ToString, dtlocation444.Tables(0).Rows(LoopLock2).Item(11).ToString, "", "", "", "", 0, False)
                                    totaleore22 += ritorno55(0)
                                End If
                            Else
                                totaleore22 += CDbl(dtlocation444.Tables(0).Rows(LoopLock2).Item(12).ToString)

                            End If
14:
                        Next

                        Dim StringaInserimento9(7) As String

                        StringaInserimento9(0) = dslista.Tables(0).Rows(x2).Item(0).ToString
                        StringaInserimento9(1) = nominativo22
                        StringaInserimento9(2) = ComboBox2.Text
                        StringaInserimento9(3) = ComboBox3.Text
                        StringaInserimento9(4) = ilGiorno22
                        StringaInserimento9(5) = MyStringArray(ilGiorno)
                        StringaInserimento9(6) = "Ordinarie"
                        StringaInserimento9(7) = totaleore22
                        ' As in the monthly table, only days with non-zero hours produce a row.
                        If StringaInserimento9(7) <> "0" Then mydataset.Tables("Elenco").Rows.Add(StringaInserimento9)
                        StringaInserimento9(0) = ""
                        StringaInserimento9(1) = ""
                        StringaInserimento9(2) = ""
                        StringaInserimento9(3) = ""
                        StringaInserimento9(4) = ""
                        StringaInserimento9(5) = ""
                        StringaInserimento9(6) = ""
                        StringaInserimento9(7) = ""
                    Next
                Next
6699:

            Next
            ' Both dtFil8 and dtfilappoggio point at the same monthly table object, not at copies
            ' of it.
            Form79.Close()
            dtFil8 = mydataset8.Tables(0)
            dtfilappoggio = mydataset8.Tables(0)

            Dim PathDB As String
            PathDB = PercorsoDatabase
            Dim cn As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PathDB)
            Dim queryCancella As String = ""
            Try

                If ModificatiCalnorix <> "" Then
                    Dim ripete12 As String = ""
                    Dim i33 As Integer = 0
                    ' Builds the name filter. For two names A and B, the result is "Nominativo =
                    ' 'A' or Nominativo = 'B'". Single quotes in a name are doubled to stay inside
                    ' the SQL literal.
                    For i33 = 0 To dslista.Tables(0).Rows.Count - 1
                        If i33 = dslista.Tables(0).Rows.Count - 1 Then
                            ripete12 = ripete12 & "Nominativo = '" & dslista.Tables(0).Rows(i33).Item(1).ToString.Replace("'", "''") & "'"
                        Else
                            ripete12 = ripete12 & "Nominativo = '" & dslista.Tables(0).Rows(i33).Item(1).ToString.Replace("'", "''") & "' or "
                        End If

                    Next
                    ' Only the listed employees' monthly Ordinarie rows are deleted, matched by
                    ' name. The delete runs in the same transaction as the inserts, so a failed
                    ' insert leaves these rows in place.
                    queryCancella = "Delete from SediMensili where anno = '" & ComboBox2.Text & "' and mese = '" & ComboBox3.Text & "' and Descrizione = 'Ordinarie' " & " AND (" & ripete12 & ")"
                Else
                    ' Without a ModificatiCalnorix list, every Ordinarie row for the month is
                    ' deleted, whatever the employee.
                    queryCancella = "Delete from SediMensili where anno = '" & ComboBox2.Text & "' and mese = '" & ComboBox3.Text & "' and Descrizione = 'Ordinarie' "
                End If


                cn.Open()

                ' The delete and inserts commit together. An exception skips Commit and goes to this block's
                ' Catch.
                Dim Transazione As SQLiteTransaction = cn.BeginTransaction()
                Dim cmdCancella As New SQLiteCommand(queryCancella, cn)
                cmdCancella.ExecuteNonQuery()

                For i = 0 To mydataset8.Tables(0).Rows.Count - 1
                    Dim query As String
                    query = "Insert into Sedimensili (Nominativo, Anno, Mese, Sede, Descrizione, TotaleOre) values (@nominativo, @anno, @mese, @sede, @descrizione, @totaleore)"

                    Dim myCommand As New SQLiteCommand(query, cn)
                    myCommand.Parameters.AddWithValue("@nominativo", mydataset8.Tables(0).Rows(i).Item(1).ToString)
                    myCommand.Parameters.AddWithValue("@anno", mydataset8.Tables(0).Rows(i).Item(2).ToString)
                    myCommand.Parameters.AddWithValue("@mese", mydataset8.Tables(0).Rows(i).Item(3).ToString)
                    myCommand.Parameters.AddWithValue("@sede", mydataset8.Tables(0).Rows(i).Item(4).ToString)
                    myCommand.Parameters.AddWithValue("@descrizione", mydataset8.Tables(0).Rows(i).Item(5).ToString)
                    ' Replacing "," with "." stores a comma-decimal total such as "7,5" as "7.5".
                    myCommand.Parameters.AddWithValue("@totaleore", mydataset8.Tables(0).Rows(i).Item(6).ToString.Replace(",", "."))
                    ' Each insert uses SediMensili's own columns. The ID column of mydataset8 is
                    ' not written.
                    Dim totalerighe As Integer = myCommand.ExecuteNonQuery

                Next
                Transazione.Commit()
                cn.Close()

            Catch ex As Exception
                If cn.State = ConnectionState.Open Then cn.Close()
                MsgBox("Errore nel controllo delle sedi, riprovare o contattare l'amministratore del programma.")
                MsgBox(ex.ToString)
            End Try

            ' Repeats the delete-then-insert step for the daily table. The delete is again limited
            ' by name when ModificatiCalnorix is set. Delete and inserts commit together, and a
            ' failure skips the Commit.
            Try

                If ModificatiCalnorix <> "" Then
                    Dim ripete12 As String = ""
                    Dim i33 As Integer = 0
                    For i33 = 0 To dslista.Tables(0).Rows.Count - 1
                        If i33 = dslista.Tables(0).Rows.Count - 1 Then
                            ripete12 = ripete12 & "Nominativo = '" & dslista.Tables(0).Rows(i33).Item(1).ToString.Replace("'", "''") & "'"
                        Else
                            ripete12 = ripete12 & "Nominativo = '" & dslista.Tables(0).Rows(i33).Item(1).ToString.Replace("'", "''") & "' or "
                        End If
                    Next
                    queryCancella = "Delete from SediMensiliGiornaliere where anno = '" & ComboBox2.Text & "' and mese = '" & ComboBox3.Text & "' and Descrizione = 'Ordinarie' " & " AND (" & ripete12 & ")"
                Else
                    queryCancella = "Delete from SediMensiliGiornaliere where anno = '" & ComboBox2.Text & "' and mese = '" & ComboBox3.Text & "' and Descrizione = 'Ordinarie' "
                End If


                ' The connection was closed after the monthly write and is reopened here.
                cn.Open()

                Dim Transazione As SQLiteTransaction = cn.BeginTransaction()
                Dim cmdCancella As New SQLiteCommand(queryCancella, cn)
                cmdCancella.ExecuteNonQuery()

                For i = 0 To mydataset.Tables(0).Rows.Count - 1
                    Dim trovatomod As Boolean
                    If mydataset.Tables(0).Rows(i).Item(5).ToString = "" Then trovatomod = True
                    Dim query As String
                    query = "Insert into SediMensiliGiornaliere (Nominativo, Anno, Mese, Giorno, Sede, Descrizione, TotaleOre) values (@nominativo, @anno, @mese, @giorno, @sede, @descrizione, @totaleore)"

                    Dim myCommand As New SQLiteCommand(query, cn)
                    myCommand.Parameters.AddWithValue("@nominativo", mydataset.Tables(0).Rows(i).Item(1).ToString)
                    myCommand.Parameters.AddWithValue("@anno", mydataset.Tables(0).Rows(i).Item(2).ToString)
                    myCommand.Parameters.AddWithValue("@mese", mydataset.Tables(0).Rows(i).Item(3).ToString)
                    myCommand.Parameters.AddWithValue("@giorno", mydataset.Tables(0).Rows(i).Item(4).ToString)
                    myCommand.Parameters.AddWithValue("@sede", mydataset.Tables(0).Rows(i).Item(5).ToString)
                    myCommand.Parameters.AddWithValue("@descrizione", mydataset.Tables(0).Rows(i).Item(6).ToString)
                    ' As in the monthly insert, the decimal comma becomes a dot.
                    myCommand.Parameters.AddWithValue("@totaleore", mydataset.Tables(0).Rows(i).Item(7).ToString.Replace(",", "."))
                    Dim totalerighe As Integer = myCommand.ExecuteNonQuery

                Next
                ' The daily rows are committed before the after-midnight updates begin. A failure
                ' in those updates therefore leaves the new daily rows in place.
                Transazione.Commit()
                cn.Close()
                Dim gstr As String

                gstr = "Select sede from TimbraturaPersonalizzataSedeCalnorix"

                Dim dsSediPersonalizzate As New DataSet
                dsSediPersonalizzate = GestioneDB.Seleziona(gstr, PercorsoDatabase, "")
                ' The list starts and ends with ";" so that IndexOf(";" & site & ";") matches
                ' whole names only. With ";X;Y;", site "X" is found, but a site "X2" is not.
                Dim scelta22 As String = ";"
                Dim myInt2 As Integer = 0
                For myInt2 = 0 To dsSediPersonalizzate.Tables(0).Rows.Count - 1
                    scelta22 = scelta22 & dsSediPersonalizzate.Tables(0).Rows(myInt2).Item(0).ToString & ";"
                Next

                Dim ds11 As New DataSet
                ' This query covers every employee's timecards for the month, not only those in
                ' dslista.
                ds11 = GestioneDB.Seleziona("SELECT * FROM [Cartellino] WHERE ANNO = " & ComboBox2.Text & " AND Mese = " & ComboBox3.Text, PercorsoDatabase, "")
                cn.Open()
                ' All the CompGioDopo updates share one transaction, so they are applied together
                ' or not at all.
                Dim Transazione2 As SQLiteTransaction = cn.BeginTransaction()
                For i = 0 To ds11.Tables(0).Rows.Count - 1
                    Dim nottedopo As Double = 0
                    Dim nottedopo2 As Double = 0
                    Dim ORA22 As String = ""
                    Dim orarif As Double
                    ' The three time slots are checked in order. Slot 1 is items 6 and 7 at site
                    ' item 22, slot 2 is items 8 and 9 at item 23, and slot 3 is items 10 and 11
                    ' at item 24. The first slot that starts at hour 21 or later, ends at "24:00"
                    ' and is at a listed site decides, and GoTo vaiqua skips the rest.
                    If ds11.Tables(0).Rows(i).Item(6).ToString <> "" And scelta22.IndexOf(";" & ds11.Tables(0).Rows(i).Item(22).ToString & ";") <> -1 Then
                        Dim stringorinizio() As String = ds11.Tables(0).Rows(i).Item(6).ToString.Split(":")
                        ORA22 = ds11.Tables(0).Rows(i).Item(22).ToString
                        ' The hour check reads only the text before ":". For example, "21:30"
                        ' gives 21 and qualifies, while "20:45" gives 20 and does not.
                        If CInt(stringorinizio(0)) >= 21 And ds11.Tables(0).Rows(i).Item(7).ToString = "24:00" Then
                            ' orarif is the start time passed through Ore2Double and then
                            ' arrotondaEcc with "00:15". It decides the Notturna value below.
                            orarif = arrotondaEcc(Ore2Double(ds11.Tables(0).Rows(i).Item(6).ToString), "00:15")
                            Dim quantotraore() As String = Ricalcolamini(ds11.Tables(0).Rows(i).Item(6).ToString, "24:00", "", "", "", "", 0, False)
                            ' nottedopo is the span from the slot's start to 24:00, as returned in
                            ' element 0 of Ricalcolamini.
                            nottedopo = quantotraore(0)
                            ' A rounded start above 22 copies the same span to the Notturna value.
                            ' Any later value up to 22 gives a fixed 2 instead.
                            If orarif > 22 Then
                                nottedopo2 = nottedopo
                            Else
                                nottedopo2 = 2
                            End If
                            GoTo vaiqua
                        End If
                    End If
                    If ds11.Tables(0).Rows(i).Item(8).ToString <> "" And scelta22.IndexOf(";" & ds11.Tables(0).Rows(i).Item(23).ToString & ";") <> -1 Then
                        Dim stringorinizio() As String = ds11.Tables(0).Rows(i).Item(8).ToString.Split(":")
                        ORA22 = ds11.Tables(0).Rows(i).Item(23).ToString
                        If CInt(stringorinizio(0)) >= 21 And ds11.Tables(0).Rows(i).Item(9).ToString = "24:00" Then
                            orarif = arrotondaEcc(Ore2Double(ds11.Tables(0).Rows(i).Item(8).ToString), "00:15")
                            Dim quantotraore() As String = Ricalcolamini(ds11.Tables(0).Rows(i).Item(8).ToString, "24:00", "", "", "", "", 0, False)
                            nottedopo = quantotraore(0)
                            If orarif > 22 Then
                                nottedopo2 = nottedopo
                            Else
                                nottedopo2 = 2
                            End If
                            GoTo vaiqua
                        End If
                    End If
                    ' The third slot has no GoTo because control falls through to vaiqua anyway.
                    If ds11.Tables(0).Rows(i).Item(10).ToString <> "" And scelta22.IndexOf(";" & ds11.Tables(0).Rows(i).Item(24).ToString & ";") <> -1 Then
                        Dim stringorinizio() As String = ds11.Tables(0).Rows(i).Item(10).ToString.Split(":")
                        ORA22 = ds11.Tables(0).Rows(i).Item(24).ToString
                        If CInt(stringorinizio(0)) >= 21 And ds11.Tables(0).Rows(i).Item(11).ToString = "24:00" Then
                            orarif = arrotondaEcc(Ore2Double(ds11.Tables(0).Rows(i).Item(10).ToString), "00:15")
                            Dim quantotraore() As String = Ricalcolamini(ds11.Tables(0).Rows(i).Item(10).ToString, "24:00", "", "", "", "", 0, False)
                            nottedopo = quantotraore(0)
                            If orarif > 22 Then
                                nottedopo2 = nottedopo
                            Else
                                nottedopo2 = 2
                            End If
                        Else
                        End If
                    Else
                    End If
vaiqua:
33:
                    ' A row with no qualifying slot keeps nottedopo at 0 and is skipped. So is a
                    ' row whose employee id has no dipendenti entry.
                    If nottedopo = 0 Then GoTo saforse
                    Dim descrizioneFor As String = ""
                    Dim Queryinfo11 As String = "Select * from dipendenti where id = '" & ds11.Tables(0).Rows(i).Item(1).ToString & "'"

                    Dim ds2013 As New DataSet
                    ds2013 = GestioneDB.Seleziona(Queryinfo11, PercorsoDatabase, "")
                    If ds2013.Tables(0).Rows.Count = 0 Then GoTo 9966

                    ' The name is built the same way as the Nominativo stored in the daily rows,
                    ' which is what lets the updates below find them.
                    descrizioneFor = ds2013.Tables(0).Rows(0).Item(1).ToString & " " & ds2013.Tables(0).Rows(0).Item(2).ToString

                    Dim Query33 As String
                    ' Sets the after-midnight value on the matching daily Ordinarie row. The row
                    ' is matched on year, month, day (item 4), site and name. When no row matches,
                    ' nothing changes.
                    Query33 = "UPDATE SediMensiliGiornaliere SET CompGioDopo = @compgiodopo where anno = @anno and mese = @mese and giorno = @giorno and sede = @sede AND Nominativo = @nominativo AND Descrizione = 'Ordinarie'"
                    Dim myCommand6 As New SQLiteCommand(Query33, cn)
                    myCommand6.Parameters.AddWithValue("@compgiodopo", nottedopo.ToString.Replace(",", "."))
                    myCommand6.Parameters.AddWithValue("@anno", ComboBox2.Text)
                    myCommand6.Parameters.AddWithValue("@mese", ComboBox3.Text)
                    myCommand6.Parameters.AddWithValue("@giorno", ds11.Tables(0).Rows(i).Item(4).ToString)
                    myCommand6.Parameters.AddWithValue("@sede", ORA22)
                    myCommand6.Parameters.AddWithValue("@nominativo", descrizioneFor)
                    Dim totalerighe9 As Integer = myCommand6.ExecuteNonQuery

                    ' Notturna rows are not inserted by this method, so this only changes ones
                    ' that already exist.
                    Query33 = "UPDATE SediMensiliGiornaliere SET CompGioDopo = @compgiodopo where anno = @anno and mese = @mese and giorno = @giorno and sede = @sede AND Nominativo = @nominativo AND Descrizione = 'Notturna'"
                    Dim myCommand7 As New SQLiteCommand(Query33, cn)
                    myCommand7.Parameters.AddWithValue("@compgiodopo", nottedopo2.ToString.Replace(",", "."))
                    myCommand7.Parameters.AddWithValue("@anno", ComboBox2.Text)
                    myCommand7.Parameters.AddWithValue("@mese", ComboBox3.Text)
                    myCommand7.Parameters.AddWithValue("@giorno", ds11.Tables(0).Rows(i).Item(4).ToString)
                    myCommand7.Parameters.AddWithValue("@sede", ORA22)
                    myCommand7.Parameters.AddWithValue("@nominativo", descrizioneFor)
                    Dim totalerighe8 As Integer = myCommand7.ExecuteNonQuery

9966:
saforse:
                Next
                Transazione2.Commit()
                cn.Close()

            Catch ex As Exception
                If cn.State = ConnectionState.Open Then cn.Close()
                MsgBox("Errore nel controllo delle sedi, riprovare o contattare l'amministratore del programma.")
                MsgBox(ex.ToString)
            End Try
            ' ModificatiCalnorix is cleared after both write stages, even when one failed, so the
            ' next call works on all employees again.
            ModificatiCalnorix = ""
            If giorno = "" Then
                MsgBox("Caricamento Completato")
            Else
                ' When a day was given, the grid shows the monthly table sorted by column 1, the
                ' name.
                DataGridView11.DataSource = mydataset8.Tables(0)
                DataGridView11.Sort(DataGridView11.Columns(1), System.ComponentModel.ListSortDirection.Ascending)
                DataGridView11.AutoResizeColumns()
                ' A site choice other than empty or "Tutti" filters the grid to sites containing
                ' that text. Single quotes are doubled to keep the RowFilter valid.
                If ComboBox10.Text <> "" And ComboBox10.Text <> "Tutti" Then
                    Dim dvBA = New DataView()
                    dvBA.Table = dtFil8
                    Dim rowfilter As String = "Sede Like '%" & ComboBox10.Text.Replace("'", "''") & "%'"
                    dvBA.RowFilter = rowfilter
                    DataGridView11.DataSource = dvBA
                    DataGridView11.AutoResizeRows()
                End If
                ' Hides ID, Anno, Mese and Sede, leaving the name, description and total visible.
                DataGridView11.Columns(0).Visible = False
                DataGridView11.Columns(2).Visible = False
                DataGridView11.Columns(3).Visible = False
                DataGridView11.Columns(4).Visible = False

            End If


        Catch ex As Exception
            ' Closing the progress form here also covers failures that happen after it was opened,
            ' such as an unparsable item 12.
            Form79.Close()
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
