Imports RiPre.Form1
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Data.SQLite
Imports System.Drawing.Color
Imports DGVEExcelExporting
Imports System.Data.DataTable


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    'variabili varie

    'variabili varie


    Public Sub coloriamosedi()
        ' Paints DataGridView8 rows in alternating colours: the first row Linen, the second White,
        ' and so on. The string in weekday is only a toggle between two states. If a row's cell 1
        ' has no value, reading it throws. The empty Catch then ends the loop silently, so that
        ' row and every later row keep their old colour.
        Try
            Dim CodDip As String
            Dim weekday As Object


            CodDip = ""
            ' Starting the toggle at "Giallo" makes the first row Linen, so row 0, 2, 4… are Linen
            ' and row 1, 3, 5… are White.
            weekday = "Giallo"


            For Each r As DataGridViewRow In DataGridView8.Rows

                Dim txtId As String = r.Cells(1).Value.ToString()


                ' weekday is an Object, so this comparison is a late-bound string comparison.
                ' After each row it flips to the other value.
                If weekday = "Giallo" Then


                    weekday = "Marron"
                    r.DefaultCellStyle.BackColor = Color.Linen

                Else


                    weekday = "Giallo"
                    r.DefaultCellStyle.BackColor = Color.White

                End If

            Next


        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Does the same alternating Linen/White painting on DataGridView10, then paints the last row
    ''' Yellow. For example, four rows become Linen, White, Linen, then Yellow instead of White.
    ''' </summary>
    Public Sub coloriamosedigiorno()
        Try
            Dim CodDip As String
            Dim weekday As Object


            CodDip = ""
            weekday = "Giallo"


            ' As in coloriamosedi, a row with an empty cell 1 throws. That stops the loop, and the
            ' Yellow step after it is skipped too.
            For Each r As DataGridViewRow In DataGridView10.Rows

                Dim txtId As String = r.Cells(1).Value.ToString()


                If weekday = "Giallo" Then


                    weekday = "Marron"
                    r.DefaultCellStyle.BackColor = Color.Linen

                Else


                    weekday = "Giallo"
                    r.DefaultCellStyle.BackColor = Color.White

                End If

            Next

            ' The last index is Count - 1. On an empty grid this is -1, so Rows(-1) throws and the
            ' empty Catch swallows it. When the grid lets users add rows, the new-row placeholder
            ' is counted in Rows, and it is the row that turns Yellow.
            Dim mynumber As Integer = DataGridView10.Rows.Count
            mynumber = mynumber - 1

            DataGridView10.Rows(mynumber).DefaultCellStyle.BackColor = Color.Yellow




        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Leaves only the row at iRowIndex selected in DataGridView7, then runs Button18's click
    ''' handler. evita is set True before any selection changes and is not reset here, so handlers
    ''' that read it see True during the reselection and afterwards.
    ''' </summary>
    Public Sub cambiaselezione()
        evita = True
        Dim mylen As Integer
        Dim mya As Integer

        mylen = DataGridView7.Rows.Count
        Dim z As Integer = mylen - 1
        ' On an empty grid z is -1 and the loop does not run. If iRowIndex is outside 0..Count-1,
        ' every row ends up deselected.
        For mya = 0 To z
            If mya = iRowIndex Then
                DataGridView7.Rows(mya).Selected = True
            Else
                DataGridView7.Rows(mya).Selected = False
            End If
        Next
        ' PerformClick runs Button18's Click handler right away. It runs after the loop, so the
        ' handler sees exactly the one selected row.
        Button18.PerformClick()



    End Sub

    Public Sub straordinarimese()
        ' For every employee in dipendenti, compares the hours of the month chosen in ComboBox3
        ' and year chosen in ComboBox2 with the hours their OrariLavoro schedule expects. If the
        ' employee's schedule adds up to under 35 hours, any excess is written as 'Maggiorazione
        ' 28%'. Otherwise it is written as 'Straordinari 25%', and the Riepiloghi rows are also
        ' adjusted. aggiorna runs once at the end.
        Try
            Dim sql As String
            sql = "Select * from dipendenti"
            Dim ds As New DataSet
            ds = GestioneDB.Seleziona(sql, PercorsoDatabase, "")
            Dim i As Integer
            Dim x As Integer
            Dim w As Integer
            Dim sql2 As String
            Dim ds2 As DataSet
            For i = 0 To ds.Tables(0).Rows.Count - 1
                ' The Try is per employee, so an error skips only that employee and the loop goes
                ' on. The Delete statements come after all the reading and summing. If an error
                ' happens before them, that employee's old overtime rows stay untouched.
                Try
                'controllo cartellino
                sql2 = "Select * from cartellino where coddip = '" & ds.Tables(0).Rows(i).Item(0).ToString & "' and anno = '" & ComboBox2.Text & "' and mese = '" & ComboBox3.Text & "'"
                ds2 = New DataSet
                ds2 = GestioneDB.Seleziona(sql2, PercorsoDatabase, "")
                Dim orline1 As Double
                Dim orline2 As Double
                Dim tot As Double
                Dim festivi2 As Double
                orline1 = 0
                orline2 = 0
                tot = 0
                festivi2 = 0

                'qui calcolo le ore orarie totale settimanali e tutte le ore lavorabili normali
                Dim oresettimanali As Double
                Dim arrx(6) As Boolean
                Dim arrx2(6) As Boolean
                Dim arr(6) As Double
                ' Column 8 of the employee row picks the employee's OrariLavoro row. If no row
                ' matches, Rows(0) below throws and the employee is skipped.
                Dim sql4 As String = "Select * from OrariLavoro where id = '" & ds.Tables(0).Rows(i).Item(8).ToString & "'"
                Dim ds4 As New DataSet
                ds4 = GestioneDB.Seleziona(sql4, PercorsoDatabase, "")
                Dim xx As Integer
                For xx = 0 To 6
                    arrx(xx) = False
                    arrx2(xx) = False
                Next
                ' Schedule columns 5 to 11 hold one value per weekday, indexed 0..6. "x" marks the
                ' day in arrx. Any other non-empty text marks it in arrx2 and is stored as that
                ' day's hours in arr. Storing the text into a Double converts it implicitly, so
                ' non-numeric text throws and the employee is skipped. An empty column leaves the
                ' day at 0 in both arrays.
                For xx = 0 To 6
                    If ds4.Tables(0).Rows(0).Item(xx + 5).ToString = "x" Then
                        'segna festivo
                        arrx(xx) = True
                    ElseIf Not ds4.Tables(0).Rows(0).Item(xx + 5).ToString = "" Then
                        arrx2(xx) = True
                        arr(xx) = ds4.Tables(0).Rows(0).Item(xx + 5).ToString
                    End If
                Next
                Dim trentacinque As Boolean
                trentacinque = False

                Dim somma As Double
                somma = 0
                ' A Double's ToString is never empty, so all seven entries are added, and unset
                ' days count as 0. For example, five days of 8 give 40, which is not under 35, so
                ' the 25% branch is used. Five days of 6 give 30, so the employee gets the 28%
                ' branch.
                For xx = 0 To 6
                    If Not arr(xx).ToString = "" Then
                        Try
                            somma = somma + arr(xx)
                        Catch ex As Exception

                        End Try
                    End If
                Next
                If somma < 35 Then
                    trentacinque = True
                End If

                Dim x6 As Int16
                If arrx(6) Then
                    x6 = 6
                Else
                    x6 = 5
                End If
                ' Each cartellino row adds one day. The expected hours go into orline1, the values
                ' from item 12 go into festivi2, and the worked hours (items 16 and 18) go into
                ' orline2.
                For x = 0 To ds2.Tables(0).Rows.Count - 1
                    'qui assegno le totali ore da straordinario a ore e minuti che devono essere decimalidicembre

                    Dim giorno As String
                    Dim mese2 As String
                    Dim anno2 As String
                    Dim tot2 As String
                    Dim tempo1 As String
                    Dim tempo2 As String
                    Dim festivi As String


                    ' Only the day number is taken from column 4. The weekday and the holiday
                    ' check use the ComboBox month and year, not the row's own columns.
                    giorno = ds2.Tables(0).Rows(x).Item(4).ToString
                    mese2 = ds2.Tables(0).Rows(x).Item(5).ToString

                    tot2 = ds2.Tables(0).Rows(x).Item(12).ToString
                    tempo1 = ds2.Tables(0).Rows(x).Item(15).ToString
                    tempo2 = ds2.Tables(0).Rows(x).Item(16).ToString
                    festivi = ds2.Tables(0).Rows(x).Item(17).ToString
                    anno2 = ds2.Tables(0).Rows(x).Item(18).ToString

                    'qui faccio il check topatenoi per capire se fa piu di 35 o meno
                    Dim nonuno(3) As String
                    Dim orelavorline As Double = oresettimanali

                    ' GiornoSettimana2's result is used directly as an index into the seven-entry
                    ' arrays, so it must fall in 0..6. Otherwise the employee is skipped.
                    Dim weekday As Int16 = GiornoSettimana2(giorno, ComboBox3.Text, ComboBox2.Text)
                    ' A day marked "x" takes oresettimanali. A day with hours takes that day's
                    ' hours. A day with neither expects 0.
                    If arrx(weekday) Then
                        'e' festivo
                        orelavorline = oresettimanali
                    ElseIf arrx2(weekday) Then
                        'prende la media h che segua di conseguenza
                        orelavorline = arr(weekday)
                    Else
                        'è gia di suo vuoto
                        orelavorline = 0
                    End If


                    'qui VERIFICO SE è FESTIVO IL GIORNO DI RIFERIMENTO 
                    Dim ds3 As New DataSet
                    ' Looks the day up in FESTIVI by day number and ComboBox3 month only, with no
                    ' year, so a listed holiday applies in every year. Exactly one match zeroes
                    ' that day's expected hours, tempo2 and tot2. With zero matches, or two or
                    ' more, the day is counted normally.
                    ds3 = GestioneDB.Seleziona("SELECT * FROM FESTIVI WHERE Giorno = " & giorno & " AND Mese = " & ComboBox3.Text, PercorsoDatabase, "")
                    Try

                        If ds3.Tables(0).Rows.Count = 1 Then
                            tempo2 = 0
                            orelavorline = 0
                            tot2 = 0
                        End If
                    Catch ex As Exception

                    End Try


                    'qui faccio le ore 150 che poi gli altri ridurranno
                    festivi2 = festivi2 + tot2


                    'qui inizio a fare la somma
                    orline1 = orline1 + orelavorline

                    ' CDbl needs both columns numeric. An empty column throws here, and the
                    ' employee's row is skipped before any delete or insert.
                    orline2 = orline2 + (CDbl(tempo2) + CDbl(anno2))
                Next
                ' A negative result means worked hours plus festivi2 went over the expected hours.
                ' For example, 160 expected, 0 in festivi2 and 168 worked give -8, which means 8
                ' hours of excess.
                tot = orline1 - festivi2 - orline2
                tot = Math.Round(tot, 2)

                ' The flag is reset right after the test, although it is declared again for each
                ' employee anyway. The existing 28% rows for this employee, year and month are
                ' deleted from both detail tables first. So a rerun replaces them rather than
                ' adding to them, and when tot is 0 or positive the old rows are simply removed.
                If trentacinque = True Then
                    trentacinque = False
                    Dim stringaq As String
                    stringaq = "Delete from DettaglioStraordinari where Coddip = '" & ds.Tables(0).Rows(i).Item(0).ToString & "' and anno = '" & ComboBox2.Text & "' and mese = '" & ComboBox3.Text & "' and descrizione = 'Maggiorazione 28%'"
                    GestioneDB.Aggiorna(stringaq, PercorsoDatabase, "")
                    Dim stringa As String
                    stringa = "Delete from DettaglioStraordinari2 where Coddip = '" & ds.Tables(0).Rows(i).Item(0).ToString & "' and anno = '" & ComboBox2.Text & "' and mese = '" & ComboBox3.Text & "' and descrizione = 'Maggiorazione 28%'"
                    GestioneDB.Aggiorna(stringa, PercorsoDatabase, "")
                    If tot < 0 Then 'quindi avrà l'eccedenza 
                        'qui faro le ore + delle 28 per cento
                        Dim oreEccedenza As Double
                        ' Flips the sign so the excess is stored as a positive number of hours,
                        ' for example -8 becomes 8.
                        oreEccedenza = tot * -1

                        Dim sql3 As String
                        ' CognomeNome is surname plus a space plus first name, with each quote
                        ' doubled so names like D'Amico stay inside the SQL literal. The comma in
                        ' the hours text is swapped for a dot, so a value printed with a comma
                        ' decimal separator, such as 7,5, is written as 7.5.
                        sql3 = "Insert into DettaglioStraordinari (Coddip, CognomeNome, Anno, Mese, Descrizione, Maggiorazione, TotaleOre) Values ('" & ds.Tables(0).Rows(i).Item(0).ToString & "','" & ds.Tables(0).Rows(i).Item(1).ToString.Replace("'", "''") & " " & ds.Tables(0).Rows(i).Item(2).ToString.Replace("'", "''") & "','" & ComboBox2.Text & "','" & ComboBox3.Text & "','Maggiorazione 28%','28','" & oreEccedenza.ToString.Replace(",", ".") & "')"
                        GestioneDB.Aggiorna(sql3, PercorsoDatabase, "")

                        'qui gesticso i 2
                        Dim dataeccolo As Date
                        ' The text "01/month/year" is parsed with the current culture's date
                        ' rules. Adding one month and subtracting one day gives the last day of
                        ' the chosen month; for month 4 that is the 30th.
                        dataeccolo = "01/" & ComboBox3.SelectedItem & "/" & ComboBox2.SelectedItem
                        dataeccolo = dataeccolo.AddMonths(1)
                        dataeccolo = dataeccolo.AddDays(-1)
                        Dim arraye() As String
                        ' The day is taken as the first "/"-separated part of the date's default
                        ' string. This gives the day only where the current culture writes the day
                        ' first with "/" separators. It is stored in DettaglioStraordinari2's
                        ' Giorno column.
                        arraye = dataeccolo.ToString().Split("/")
                        Dim rev As String
                        rev = "Insert Into DettaglioStraordinari2 (Coddip, CognomeNome, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) Values ('" & ds.Tables(0).Rows(i).Item(0).ToString & "','" & ds.Tables(0).Rows(i).Item(1).ToString.Replace("'", "''") & " " & ds.Tables(0).Rows(i).Item(2).ToString.Replace("'", "''") & "','" & ComboBox2.Text & "','" & ComboBox3.Text & "','" & arraye(0).ToString & "','Maggiorazione 28%','28','" & oreEccedenza.ToString.Replace(",", ".") & "')"
                        GestioneDB.Aggiorna(rev, PercorsoDatabase, "")
                    End If

                Else
                    ' Same replace-on-rerun rule as the 28% branch, but it deletes only the
                    ' 'Straordinari 25%' rows.
                    Dim stringa As String
                    stringa = "Delete from DettaglioStraordinari where Coddip = '" & ds.Tables(0).Rows(i).Item(0).ToString & "' and anno = '" & ComboBox2.Text & "' and mese = '" & ComboBox3.Text & "' and descrizione = 'Straordinari 25%'"
                    GestioneDB.Aggiorna(stringa, PercorsoDatabase, "")
                    Dim stringa2 As String
                    stringa2 = "Delete from DettaglioStraordinari2 where Coddip = '" & ds.Tables(0).Rows(i).Item(0).ToString & "' and anno = '" & ComboBox2.Text & "' and mese = '" & ComboBox3.Text & "' and descrizione = 'Straordinari 25%'"
                    GestioneDB.Aggiorna(stringa2, PercorsoDatabase, "")
                    If tot < 0 Then 'quindi avrà l'eccedenza 
                        'qui faro le ore + delle 25 per cento
                        Dim oreEccedenza As Double
                        oreEccedenza = tot * -1

                        Dim sql3 As String
                        ' Same insert as the 28% branch, with description 'Straordinari 25%' and
                        ' Maggiorazione '25%'.
                        sql3 = "Insert into DettaglioStraordinari (Coddip, CognomeNome, Anno, Mese, Descrizione, Maggiorazione, TotaleOre) Values ('" & ds.Tables(0).Rows(i).Item(0).ToString & "','" & ds.Tables(0).Rows(i).Item(1).ToString.Replace("'", "''") & " " & ds.Tables(0).Rows(i).Item(2).ToString.Replace("'", "''") & "','" & ComboBox2.Text & "','" & ComboBox3.Text & "','Straordinari 25%','25%','" & oreEccedenza.ToString.Replace(",", ".") & "')"
                        GestioneDB.Aggiorna(sql3, PercorsoDatabase, "")

                        'qui gesticso i 2
                        Dim dataeccolo As Date
                        dataeccolo = "01/" & ComboBox3.SelectedItem & "/" & ComboBox2.SelectedItem
                        dataeccolo = dataeccolo.AddMonths(1)
                        dataeccolo = dataeccolo.AddDays(-1)
                        Dim arraye() As String
                        arraye = dataeccolo.ToString().Split("/")
                        Dim rev As String
                        rev = "Insert Into DettaglioStraordinari2 (Coddip, CognomeNome, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) Values ('" & ds.Tables(0).Rows(i).Item(0).ToString & "','" & ds.Tables(0).Rows(i).Item(1).ToString.Replace("'", "''") & " " & ds.Tables(0).Rows(i).Item(2).ToString.Replace("'", "''") & "','" & ComboBox2.Text & "','" & ComboBox3.Text & "','" & arraye(0).ToString & "','Straordinari 25%','25%','" & oreEccedenza.ToString.Replace(",", ".") & "')"
                        GestioneDB.Aggiorna(rev, PercorsoDatabase, "")

                        'QUI DEVO SOTTRARRE LE ORE ORDINARIE

                        sql4 = "Select * from Riepiloghi where CognomeNome = '" & ds.Tables(0).Rows(i).Item(1).ToString.Replace("'", "''") & " " & ds.Tables(0).Rows(i).Item(2).ToString.Replace("'", "''") & "' And Anno = " & ComboBox2.Text & " And Mese = " & ComboBox3.Text
                        Dim ds9 As New DataSet
                        ds9 = GestioneDB.Seleziona(sql4, PercorsoDatabase, "")
                        Dim a As Integer
                        For a = 0 To ds9.Tables(0).Rows.Count - 1
                            ' In the row marked "ordinarie", the excess is subtracted from its
                            ' stored Ore value (column 5); for example, 168 becomes 160 when the
                            ' excess is 8. In the row marked "straordinarie", Ore is overwritten
                            ' with the excess. The subtraction starts from whatever is stored, so
                            ' each run lowers the ordinarie figure by the excess again.
                            If ds9.Tables(0).Rows(a).Item(4).ToString = "ordinarie" Then
                                Dim oreOrdinarieRestanti As Double
                                oreOrdinarieRestanti = ds9.Tables(0).Rows(a).Item(5)
                                oreOrdinarieRestanti = oreOrdinarieRestanti - oreEccedenza
                                rev = "Update Riepiloghi Set Ore = " & oreOrdinarieRestanti.ToString.Replace(",", ".") & " Where Id = " & ds9.Tables(0).Rows(a).Item(0)
                                GestioneDB.Aggiorna(rev, PercorsoDatabase, "")
                            ElseIf ds9.Tables(0).Rows(a).Item(4).ToString = "straordinarie" Then
                                rev = "Update Riepiloghi Set Ore = " & oreEccedenza.ToString.Replace(",", ".") & " Where Id = " & ds9.Tables(0).Rows(a).Item(0)
                                GestioneDB.Aggiorna(rev, PercorsoDatabase, "")
                            End If
                        Next
                    End If
                End If
                Catch ex As Exception

                End Try
            Next
            ' Runs once, after every employee has been processed, including any that their own
            ' Catch skipped.
            aggiorna()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the default instance of Form76.
    ''' </summary>
    Private Sub VisualizzaEccedenzeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisualizzaEccedenzeToolStripMenuItem.Click
        Form76.Show()
    End Sub

    Private Sub DataGridView7_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView7.Sorted
        Try
            ' After the user sorts DataGridView7, the routine tied to the current Opzione value
            ' runs again, so its effects apply to the new row order. Unlike most routines here,
            ' errors are shown in a message box instead of being swallowed.
            If Opzione = "valnevia" Then controlloalertvalnevia()
            If Opzione = "valtato" Then nascondisedicalnorix()

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    Private Sub DataGridView2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView2.CellContentClick


    End Sub

    ''' <summary>
    ''' Opens Form10 filled with the data of the employee whose name is double-clicked in
    ''' DataGridView8. If no row is selected, SelectedRows(0) throws before anything happens.
    ''' </summary>
    Private Sub DataGridView8_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles DataGridView8.DoubleClick
        Try
            Dim id As String


            id = DataGridView8.SelectedRows(0).Cells(0).Value.ToString

            Dim ds As New DataSet
            ' Column 0 of the site hours grid is the Nominativo, written as "cognome nome".
            ds = SelezionaParametri("SELECT * FROM [Dipendenti] WHERE Cognome || ' ' || Nome = @nominativo", "@nominativo", id)

            ' Form10 is shown before the fields are read. If the name matches no employee, Rows(0)
            ' throws on the next line and Form10 stays open with its fields unchanged. If several
            ' employees share the name, the first returned row is used.
            Form10.Show()
            Form10.TextBox17.Text = ds.Tables(0).Rows(0).Item(0).ToString
            Form10.TextBox13.Text = ds.Tables(0).Rows(0).Item(1).ToString
            Form10.TextBox12.Text = ds.Tables(0).Rows(0).Item(2).ToString
            Form10.TextBox14.Text = ds.Tables(0).Rows(0).Item(3).ToString
            Form10.TextBox15.Text = ds.Tables(0).Rows(0).Item(4).ToString
            Form10.TextBox16.Text = ds.Tables(0).Rows(0).Item(5).ToString
            Form10.TextBox18.Text = ds.Tables(0).Rows(0).Item(8).ToString
            Form10.TextBox29.Text = ds.Tables(0).Rows(0).Item(11).ToString
            Form10.TextBox28.Text = ds.Tables(0).Rows(0).Item(12).ToString
            Form10.TextBox40.Text = ds.Tables(0).Rows(0).Item(13).ToString
            ' Button2 on Form10 is clicked only when both of its ComboBoxes already hold text, and
            ' only after the fields above are filled.
            If Not Form10.ComboBox4.Text = "" And Not Form10.ComboBox5.Text = "" Then
                Form10.Button2.PerformClick()
            End If
            'qui prendo il dipartimento corrispondente
            Try
                ' Column 26 is read in its own Try. If it is missing, TextBox55 and
                ' sederistorazione keep their old values, but Form10 still gets focus.
                Form10.TextBox55.Text = ds.Tables(0).Rows(0).Item(26).ToString
                Form10.sederistorazione = ds.Tables(0).Rows(0).Item(26).ToString
            Catch ex As Exception

            End Try
            Form10.Focus()

        Catch ex As Exception

        End Try


    End Sub


    ''' <summary>
    ''' Fills DataGridView9 with Scadenze deadlines from the first day of the selected month up to
    ''' ten days after today. Unless Opzione is "renberix", it also adds employees of the company in
    ''' pivaSel whose Dimissione falls in the same window, labelled "Fine Contratto". When the
    ''' selected month starts after today plus ten days, the window is empty.
    ''' </summary>
    Public Sub mostrascadenze()
        Try
            Dim datainizio As Date
            datainizio = Today.Date

            Dim datafine As Date
            datafine = datainizio.AddDays(10)

            Dim datainizio2 As Date
            ' The date is parsed implicitly from "year-month-01". Unparseable ComboBox text
            ' throws, and the empty Catch leaves the grid unchanged.
            datainizio2 = ComboBox2.Text & "-" & ComboBox3.Text & "-" & "01"

            Dim sql As String = "SELECT Scadenze.Coddip, Scadenze.CognomeNome, Dipendenti.Qualifica, Scadenze.DescrizioneScadenza, Scadenze.DataScadenza" _
 & " " _
 & " FROM Scadenze JOIN Dipendenti ON Scadenze.Coddip = Dipendenti.CodRilVir where Scadenze.DataScadenza <= date('" & Form86.convertidata(datafine) & "') and Scadenze.datascadenza >= '" & Form86.convertidata(datainizio2) & "'" _
 & " " _
 & " Order by Scadenze.CognomeNome"

            If Opzione = "renberix" Then

            End If
            Dim ds As New DataSet
            ds = GestioneDB.Seleziona(sql, PercorsoDatabase, "")
            Dim a As Integer
            Dim dsfiltro As New DataSet


            ' Builds a five-column text table: CodicePersonale, Nominativo, Categoria,
            ' Descrizione, Data. All three deadline routines build this same layout for
            ' DataGridView9 and dtFil9.
            dsfiltro.Tables.Add("")
            dsfiltro.Tables(0).Columns.Add("CodicePersonale")
            dsfiltro.Tables(0).Columns.Add("Nominativo")
            dsfiltro.Tables(0).Columns.Add("Categoria")
            dsfiltro.Tables(0).Columns.Add("Descrizione")
            dsfiltro.Tables(0).Columns.Add("Data")
            For a = 0 To ds.Tables(0).Rows.Count - 1

                Dim row(4) As String
                row(0) = ds.Tables(0).Rows(a).Item(0).ToString
                row(1) = ds.Tables(0).Rows(a).Item(1).ToString
                row(2) = ds.Tables(0).Rows(a).Item(2).ToString
                row(3) = ds.Tables(0).Rows(a).Item(3).ToString
                ' Keeps the first ten characters of the date text. A shorter value throws, and the
                ' whole routine stops before the grid is rebound.
                row(4) = ds.Tables(0).Rows(a).Item(4).ToString.Substring(0, 10)

                dsfiltro.Tables(0).Rows.Add(row)

            Next

            If Not Opzione = "renberix" Then
                'qui visualizzo i dipendenti che scadono
                Dim sql2 As String = "SELECT * FROM Dipendenti WHERE Azienda = " & "'" & pivaSel & "' AND Dimissione <= date('" & Form86.convertidata(datafine) & "') AND Dimissione >= date('" & Form86.convertidata(datainizio2) & "') Order by Cognome"

                Dim ds2 As New DataSet

                ds2 = GestioneDB.Seleziona(sql2, PercorsoDatabase, "")
                Dim b As Integer
                For b = 0 To ds2.Tables(0).Rows.Count - 1
                    Dim row(4) As String
                    ' For contract ends the code comes from column 11, the name from columns 1 and
                    ' 2, and the date from column 7. Categoria holds the literal "Fine Contratto"
                    ' and Descrizione holds column 4.
                    row(0) = ds2.Tables(0).Rows(b).Item(11).ToString
                    row(1) = ds2.Tables(0).Rows(b).Item(1).ToString & " " & ds2.Tables(0).Rows(b).Item(2).ToString
                    row(2) = "Fine Contratto"
                    row(3) = ds2.Tables(0).Rows(b).Item(4).ToString
                    row(4) = ds2.Tables(0).Rows(b).Item(7).ToString.Substring(0, 10)
                    dsfiltro.Tables(0).Rows.Add(row)

                Next
            End If

            ' Clearing and refreshing before the new binding makes the grid rebuild its columns
            ' from the new table.
            DataGridView9.DataSource = Nothing
            DataGridView9.Refresh()
            DataGridView9.DataSource = dsfiltro.Tables(0)
            DataGridView9.AutoResizeColumns()
            dtFil9 = dsfiltro.Tables(0)

            ' Runs after the new table is bound, so it works on the freshly bound rows.
            cambiacolorescadenze()

            ' An empty result leaves the tab caption and the selected tab as they were; the
            ' caption is not reset.
            If dsfiltro.Tables(0).Rows.Count = 0 Then

            Else

                TabPage9.Text = "SCADENZE !!!"
                TabControl1.SelectedIndex = 7

            End If

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Like mostrascadenze, but everything due up to the last day of the selected month is
    ''' included, with no lower bound. Past deadlines and past contract ends therefore appear too.
    ''' For month 4 the upper bound is the 30th.
    ''' </summary>
    Public Sub mostrascadenzedelmeseconpregresso()
        Try
            Dim datafine As Date = ComboBox2.Text & "-" & ComboBox3.Text & "-" & "01"

            datafine = datafine.AddMonths(1)
            datafine = datafine.AddDays(-1)

            Dim datafine2 As Date = ComboBox2.Text & "-" & ComboBox3.Text & "-" & "01"

            Dim sql As String = "SELECT Scadenze.Coddip, Scadenze.CognomeNome, Dipendenti.Qualifica, Scadenze.DescrizioneScadenza, Scadenze.DataScadenza" _
 & " " _
 & " FROM Scadenze JOIN Dipendenti ON Scadenze.Coddip = Dipendenti.CodRilVir where Scadenze.DataScadenza <= '" & Form86.convertidata(datafine) & "'" _
 & " Order by Scadenze.CognomeNome"

            Dim ds As New DataSet
            ds = GestioneDB.Seleziona(sql, PercorsoDatabase, "")
            Dim a As Integer
            Dim dsfiltro As New DataSet
            dsfiltro.Tables.Add("")
            dsfiltro.Tables(0).Columns.Add("CodicePersonale")
            dsfiltro.Tables(0).Columns.Add("Nominativo")
            dsfiltro.Tables(0).Columns.Add("Categoria")
            dsfiltro.Tables(0).Columns.Add("Descrizione")
            dsfiltro.Tables(0).Columns.Add("Data")
            For a = 0 To ds.Tables(0).Rows.Count - 1

                Dim row(4) As String
                row(0) = ds.Tables(0).Rows(a).Item(0).ToString
                row(1) = ds.Tables(0).Rows(a).Item(1).ToString
                row(2) = ds.Tables(0).Rows(a).Item(2).ToString
                row(3) = ds.Tables(0).Rows(a).Item(3).ToString
                row(4) = ds.Tables(0).Rows(a).Item(4).ToString.Substring(0, 10)
                dsfiltro.Tables(0).Rows.Add(row)

            Next

            ' Dimissione has only the upper bound here. Unlike the other two routines, this one
            ' puts column 4 in Categoria and "Fine Contratto" in Descrizione.
            If Not Opzione = "renberix" Then
                'qui visualizzo i dipendenti che scadono
                Dim sql2 As String = "SELECT * FROM Dipendenti WHERE Azienda = " & "'" & pivaSel & "' AND Dimissione <= date('" & Form86.convertidata(datafine) & "') Order by Cognome"
                Dim ds2 As New DataSet
                ds2 = GestioneDB.Seleziona(sql2, PercorsoDatabase, "")
                Dim b As Integer
                For b = 0 To ds2.Tables(0).Rows.Count - 1
                    Dim row(4) As String
                    row(0) = ds2.Tables(0).Rows(b).Item(11).ToString
                    row(1) = ds2.Tables(0).Rows(b).Item(1).ToString & " " & ds2.Tables(0).Rows(b).Item(2).ToString
                    row(2) = ds2.Tables(0).Rows(b).Item(4).ToString
                    row(3) = "Fine Contratto"
                    row(4) = ds2.Tables(0).Rows(b).Item(7).ToString.Substring(0, 10)
                    dsfiltro.Tables(0).Rows.Add(row)

                Next
            End If

            DataGridView9.DataSource = Nothing
            DataGridView9.Refresh()
            DataGridView9.DataSource = dsfiltro.Tables(0)
            ' Data is a text column, so the descending sort follows the order of the ten-character
            ' date text, not calendar order.
            DataGridView9.Sort(DataGridView9.Columns(4), System.ComponentModel.ListSortDirection.Descending)
            DataGridView9.AutoResizeColumns()
            cambiacolorescadenze()
            dtFil9 = dsfiltro.Tables(0)

            If dsfiltro.Tables(0).Rows.Count = 0 Then

            Else

                TabPage9.Text = "SCADENZE !!!"
                TabControl1.SelectedIndex = 7

            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Shows only the deadlines and, unless Opzione is "renberix", the contract ends that fall
    ''' between the first and last day of the selected month. The table and display steps are the
    ''' same as in mostrascadenze.
    ''' </summary>
    Public Sub mostrascadenzedelmese()
        Try

            Dim datafine As Date
            ' The first of the month, plus one month, minus one day, gives the month's last day;
            ' for month 4 that is the 30th.
            datafine = ComboBox2.Text & "-" & ComboBox3.Text & "-" & "01"


            datafine = datafine.AddMonths(1)
            datafine = datafine.AddDays(-1)

            Dim datafine2 As Date
            datafine2 = ComboBox2.Text & "-" & ComboBox3.Text & "-01"

            Dim sql As String = "SELECT Scadenze.Coddip, Scadenze.CognomeNome, Dipendenti.Qualifica, Scadenze.DescrizioneScadenza, Scadenze.DataScadenza" _
 & " " _
 & " FROM Scadenze JOIN Dipendenti ON Scadenze.Coddip = Dipendenti.CodRilVir where Scadenze.datascadenza >= '" & Form86.convertidata(datafine2) & "' and Scadenze.DataScadenza <= '" & Form86.convertidata(datafine) & "'" _
 & " Order by Scadenze.CognomeNome"

            Dim ds As New DataSet
            ds = GestioneDB.Seleziona(sql, PercorsoDatabase, "")
            Dim a As Integer
            Dim dsfiltro As New DataSet
            dsfiltro.Tables.Add("")
            dsfiltro.Tables(0).Columns.Add("CodicePersonale")
            dsfiltro.Tables(0).Columns.Add("Nominativo")
            dsfiltro.Tables(0).Columns.Add("Categoria")
            dsfiltro.Tables(0).Columns.Add("Descrizione")
            dsfiltro.Tables(0).Columns.Add("Data")
            For a = 0 To ds.Tables(0).Rows.Count - 1

                Dim row(4) As String
                row(0) = ds.Tables(0).Rows(a).Item(0).ToString
                row(1) = ds.Tables(0).Rows(a).Item(1).ToString
                row(2) = ds.Tables(0).Rows(a).Item(2).ToString
                row(3) = ds.Tables(0).Rows(a).Item(3).ToString
                row(4) = ds.Tables(0).Rows(a).Item(4).ToString.Substring(0, 10)
                dsfiltro.Tables(0).Rows.Add(row)

            Next

            ' The Dimissione range uses the same first-to-last-day bounds as the deadline query,
            ' so both lists cover the same month.
            If Not Opzione = "renberix" Then
                'qui visualizzo i dipendenti che scadono
                Dim sql2 As String = "SELECT * FROM Dipendenti WHERE Azienda = " & "'" & pivaSel & "' AND Dimissione <= date('" & Form86.convertidata(datafine) & "') AND Dimissione >= date('" & Form86.convertidata(datafine2) & "') Order by Cognome"
                Dim ds2 As New DataSet
                ds2 = GestioneDB.Seleziona(sql2, PercorsoDatabase, "")
                Dim b As Integer
                For b = 0 To ds2.Tables(0).Rows.Count - 1
                    Dim row(4) As String
                    row(0) = ds2.Tables(0).Rows(b).Item(11).ToString
                    row(1) = ds2.Tables(0).Rows(b).Item(1).ToString & " " & ds2.Tables(0).Rows(b).Item(2).ToString
                    row(2) = "Fine Contratto"
                    row(3) = ds2.Tables(0).Rows(b).Item(4).ToString
                    row(4) = ds2.Tables(0).Rows(b).Item(7).ToString.Substring(0, 10)
                    dsfiltro.Tables(0).Rows.Add(row)

                Next
            End If
            DataGridView9.DataSource = Nothing
            DataGridView9.Refresh()
            DataGridView9.DataSource = dsfiltro.Tables(0)
            DataGridView9.AutoResizeColumns()
            dtFil9 = dsfiltro.Tables(0)
            cambiacolorescadenze()
            ' When nothing falls in the month, the tab caption and selected tab stay as they were.
            ' Otherwise the caption is changed and tab index 7 is brought forward.
            If dsfiltro.Tables(0).Rows.Count = 0 Then

            Else

                TabPage9.Text = "SCADENZE !!!"
                TabControl1.SelectedIndex = 7

            End If
        Catch ex As Exception

        End Try
    End Sub


End Class
