' Imports a monthly clock-in report file into the Cartellino table for the employees of the
' selected company. The handler reads the delimited file into Timbrate, keeping only rows of the
' year and month chosen in ComboBox2 and ComboBox3. It then loads the weekly schedules, holidays,
' holiday compensation and absences. For each employee whose hiring and dismissal dates do not
' exclude the month, it walks every calendar day, works out the expected hours, passes the punches
' to Ricalcola and inserts or updates one Cartellino row. Days whose hours do not add up go into
' Incongruenze; AggiornaStraordinari runs per employee and aggiornaIncongrui at the end.
Imports System.Data.SQLite
Imports System.IO
Imports DGVPrinterHelper
Imports DataGridViewExtension
Imports DGVEExcelExportImport

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Exits through Exit Sub skip the final aggiornaIncongrui, while the GoTo 12 jumps for missing
    ''' schedules or employees still reach it.
    ''' </summary>
    Private Sub Button8_Click2(sender As Object, e As EventArgs)

        'pulizia
        FileErrato = False

        'carica
        'verifica azienda scelta
        If ComboBox1.Text = "" Then
            ' Only the presence of a company name is checked here; the employees themselves are
            ' filtered by pivaSel below.
            MsgBox("Selezionare un'azienda")
            Exit Sub
        End If

        'apri report
        Dim Anno As String = ""
        Dim Mese As String = ""
        Dim Giorno As String = ""
        ' The dialog result is not checked, so File.Exists is what stops a cancelled or empty
        ' selection.
        OFD.ShowDialog()
        Dim PathFile As String = OFD.FileName
        If File.Exists(PathFile) = False Then
            MsgBox("File report inesistente")
            Exit Sub
        End If
        ' giorni carries four values per day: 0 and 1 are written as Ordinarie and Straordinarie,
        ' 2 is the expected hours for the weekday and 3 is reset to "0"; Ricalcola replaces the
        ' whole array.
        Dim giorni(3) As String
        'report
        Me.Refresh()
        'DEVO PRENDERE SOLO I DIPENDENTI DI QUELL'AZIENDA
        Dim str As String = ""
        Dim azienda As String = ""
        str = "SELECT * FROM Dipendenti WHERE Azienda = @Azienda"
        azienda = PercorsoDatabase
        Dim con As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & azienda)
        Dim da As New SQLiteDataAdapter(str, con)
        ' Only employees whose Azienda equals pivaSel are loaded; a Nothing pivaSel is sent as an
        ' empty string.
        da.SelectCommand.Parameters.AddWithValue("@Azienda", If(pivaSel, ""))
        Dim ds As New DataSet
        da.Fill(ds, "Dipendenti")


        ' Indexed as (day - 1, employee slot, field): field 0 is the badge and fields 1 to 6 are
        ' up to three entry/exit pairs cut to five characters. The slot bound equals the row
        ' count, so there is one slot more than there are employees.
        Dim Timbrate(30, ds.Tables(0).Rows.Count, 6) As String     'vettore timbrato per ogni giorno e per ogni dipendente


        'legge file report
        Dim gg As Integer

        Dim ricevutoStr As String
        Dim st As StreamReader
        st = New StreamReader(PathFile)
        Dim chSep As String
        ' The first line only sets the separator and is never parsed as data: ";" wins, then ",",
        ' otherwise "|".
        Dim linea1 As String = st.ReadLine
        If linea1.IndexOf(";") = -1 Then
            If linea1.IndexOf(",") = -1 Then
                chSep = "|"
            Else
                chSep = ","
            End If
        Else
            chSep = ";"
        End If
        Dim matricolaOLD As String = ""
        Dim conttot As Integer = -1
        Dim CFOK As Boolean = False
        Do
            ricevutoStr = st.ReadLine
            ' Positions used: 0 the badge, 2 the date as day/month/year, 3 to 8 the punch times.
            Dim vett() As String = ricevutoStr.Split(chSep)
            ' A blank line, or one with no date field, is skipped.
            If vett.Length < 3 Then GoTo 24
            Dim vett2() As String = vett(2).Split("/")      'formato data
            ' Year and month are compared as text with the combo boxes, so "03" and "3" do not
            ' match. They are kept only from the rows of the chosen month.
            If vett2(2) <> ComboBox2.Text Or vett2(1) <> ComboBox3.Text Then    'se il report non è del mese prescelto va nella riga successiva
                GoTo 24
            End If
            Anno = vett2(2)
            Mese = vett2(1)
            ' The day text is converted implicitly and picks the first index of Timbrate, so day
            ' 15 lands at index 14.
            gg = vett2(0)
            ' Only six-character badges are kept; other rows are dropped without setting CFOK.
            If vett(0).Length <> 6 Then
                GoTo 24
            End If
            ' A badge of no employee of the company takes no slot; the row still counts as read.
            If ds.Tables(0).Select("CodRilVir = '" & vett(0).Replace("'", "''") & "'").Length = 0 Then CFOK = True : GoTo 24
            ' A new slot opens each time the badge differs from the previous kept row, so a badge
            ' keeps one slot across days only when its rows are consecutive; rows A, A, B give A
            ' slot 0 and B slot 1.
            If matricolaOLD <> vett(0) Then
                conttot = conttot + 1
                matricolaOLD = vett(0)
            End If
            Timbrate(gg - 1, conttot, 0) = vett(0)
            ' Seven-character times get a leading zero, so "8:05:00" becomes "08:05:00" and the
            ' cut below yields "08:05".
            For qq As Short = 3 To Math.Min(8, vett.Length - 1)
                If vett(qq).Length = 7 Then
                    vett(qq) = "0" & vett(qq)
                End If
            Next
            ' Fields are stored in order; if the line has fewer than nine fields or a field is
            ' shorter than five characters, the exception stops the rest and the values already
            ' stored stay.
            Try
                Timbrate(gg - 1, conttot, 1) = vett(3).Substring(0, 5)
                Timbrate(gg - 1, conttot, 2) = vett(4).Substring(0, 5)
                Timbrate(gg - 1, conttot, 3) = vett(5).Substring(0, 5)
                Timbrate(gg - 1, conttot, 4) = vett(6).Substring(0, 5)
                Timbrate(gg - 1, conttot, 5) = vett(7).Substring(0, 5)
                Timbrate(gg - 1, conttot, 6) = vett(8).Substring(0, 5)
            Catch ex As Exception


            End Try

            CFOK = True
24:
        Loop Until st.EndOfStream
        st.Close()

        ' When no row matched the chosen year and month, Anno and Mese were never assigned, so
        ' stopping here keeps the date arithmetic below from running on empty text.
        If CFOK = False Then
            MsgBox("Selezionare anno e mese corretti")
            Exit Sub
        End If
        Dim annoNum As Integer
        Dim meseNum As Integer
        ' TryParse guards the New DateTime calls and the SQL text below, where Anno and Mese are
        ' spliced in as numbers.
        If Not Integer.TryParse(Anno, annoNum) Or Not Integer.TryParse(Mese, meseNum) Then
            MsgBox("Selezionare anno e mese corretti")
            Exit Sub
        End If
        Dim dsOrari As DataSet                  'questi sono gli orari di lavoro
        Dim worktimeLavoro As Double
        Dim str1 As String = ""
        str1 = "SELECT * FROM OrariLavoro"
        Dim con1 As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & azienda)
        Dim da1 As New SQLiteDataAdapter(str1, con1)

        dsOrari = New DataSet
        da1.Fill(dsOrari, "OrariLavoro")

        Dim dsFestivi As DataSet                'tabella festivi
        Dim str2 As String = ""
        ' Holidays are filtered by month only, with no year, so the same Festivi rows apply to
        ' every year.
        str2 = "SELECT * FROM Festivi WHERE Mese = " & Mese
        Dim con2 As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & azienda)
        Dim da2 As New SQLiteDataAdapter(str2, con2)
        dsFestivi = New DataSet
        da2.Fill(dsFestivi, "Festivi")

        'prendo compFest
        str2 = "SELECT * FROM CompFest"
        ' CompFest reuses con2; the adapter opens and closes the connection itself during Fill.
        da2 = New SQLiteDataAdapter(str2, con2)
        Dim dsCompFest As New DataSet
        da2.Fill(dsCompFest, "CompFest")

        Dim stringadb As String = ""
        Dim con3 As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & azienda)

        ' Per-weekday flags indexed 0 to 6 as returned by GiornoSettimana2: orariFest marks a
        ' normal working day, orariStraord a day with a fixed number of hours kept in hFest.
        Dim orariFest(6) As Boolean
        Dim orariStraord(6) As Boolean
        ' findd stays True only if every employee is skipped by the date check, which selects the
        ' "nobody hired" message at the end.
        Dim findd As Boolean = True

        ' An empty OrariLavoro table is accepted when OrariMensili has rows; only both empty stops
        ' the import.
        If dsOrari.Tables(0).Rows.Count = 0 Then
            str2 = "SELECT * FROM OrariMensili"
            Dim dsO As DataSet
            dsO = GestioneDB.Seleziona(str2, PercorsoDatabase, "")
            If dsO.Tables(0).Rows.Count = 0 Then
                MsgBox("Inserire gli orari di lavoro")
                GoTo 12
            End If
        End If
        If ds.Tables(0).Rows.Count = 0 Then
            MsgBox("Non ci sono dipendenti nell'archivio")
            GoTo 12
        End If

        Dim hFest(6) As Double
        Dim isMens As Boolean = False

        'prepara form
        Form13.Show()

        'prepara current month
        Dim CurrMonth(30, 3) As String

        Dim StrQuery As String = ""
        Dim connessione As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & azienda)
        Dim command As New SQLiteCommand(StrQuery, connessione)

        ' Yes deletes each employee's Cartellino and Incongruenze rows for the month first, so
        ' every day is inserted fresh; No keeps existing rows and updates only days without
        ' recorded punches.
        If MsgBox("Sovrascrivere le timbrature presenti per il periodo selezionato?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            CancellaPresenti = True
        Else
            CancellaPresenti = False

        End If
        Dim data1 As DateTime
        Dim data2 As DateTime
        Dim dataFin As DateTime


        ' data1 ends as the first day of the next month, data2 as the last day of the chosen month
        ' and dataFin as its first day; for a 30-day month, data2 is day 30.
        data1 = New DateTime(Anno, Mese, 1)
        data1 = data1.AddMonths(1)
        data2 = data1.AddDays(-1)
        dataFin = New DateTime(Anno, Mese, 1)
        ' Each Dipendenti row is one employee; item 0 is the code used as CodDip in every query
        ' below.
        Dim check As Integer = ds.Tables(0).Rows.Count - 1
        For index As Integer = 0 To check
            Try
                ' The dismissal date is read only when the hiring date is not after the month; a
                ' date that does not convert is swallowed and the employee processed anyway.
                If CDate(ds.Tables(0).Rows(index).Item(6)) > data2 OrElse CDate(ds.Tables(0).Rows(index).Item(7)) < dataFin Then
                    GoTo 19
                End If
            Catch ex As Exception

            End Try
            findd = False

            Dim cortrasl As Integer
            Dim giornoincongruo As Boolean = False
            ' A failed Cartellino delete shows the error and skips the employee entirely, while a
            ' failed Incongruenze delete is ignored.
            If CancellaPresenti Then
                'cancella giorni del mese e corrispondenti
                Try
                    StrQuery = "DELETE FROM Cartellino WHERE Anno = " & Anno & " AND Mese = " & Mese & " AND CodDip = " & ds.Tables(0).Rows(index).Item(0)
                    command = New SQLiteCommand(StrQuery, connessione)
                    connessione.Open()
                    cortrasl = command.ExecuteNonQuery
                    connessione.Close()
                Catch exe As Exception
                    MsgBox(exe.Message)
                    Continue For
                Finally
                    connessione.Close()

                End Try

                Try
                    con3.Open()
                    stringadb = "DELETE FROM Incongruenze WHERE Anno = " & Anno & " AND Mese = " & Mese & " AND CodDip = " & ds.Tables(0).Rows(index).Item(0)
                    command = New SQLiteCommand(stringadb, con3)
                    cortrasl = command.ExecuteNonQuery
                    con3.Close()
                    giornoincongruo = False
                Catch ex As Exception

                Finally
                    con3.Close()

                End Try

            End If
            Dim giorniincongr As String = ""
            Dim TipoOrario As String = ""

            Try

                If index = 0 Then
                    Form13.PB1.Value = 1
                Else
                    ' The bar rises to 100 on the last employee: with five employees, index 2 sets
                    ' 2 * 100 / 4 = 50.
                    Form13.PB1.Value = index * 100 / (ds.Tables(0).Rows.Count - 1)
                End If

                ' The weekly arrays are shared by all employees, so they are cleared before each
                ' one takes its own schedule.
                For indice As Integer = 0 To 6
                    orariFest(indice) = False
                    orariStraord(indice) = False
                    hFest(indice) = 0
                Next
                worktimeLavoro = 0
                ' The schedule is the OrariLavoro row whose item 0 equals employee item 8; with no
                ' match all flags stay False and worktimeLavoro stays 0.
                For ciclo As Integer = 0 To dsOrari.Tables(0).Rows.Count - 1
                    TipoOrario = "1"
                    If dsOrari.Tables(0).Rows(ciclo).Item(0) = ds.Tables(0).Rows(index).Item(8) Then    'trovato il tipo di orario
                        TipoOrario = "2"
                        If IsDate(dsOrari.Tables(0).Rows(ciclo).Item(3).ToString) And IsDate(dsOrari.Tables(0).Rows(ciclo).Item(4).ToString) Then
                            ' When both second-shift times (items 3 and 4) are valid dates, the
                            ' hours are the two spans added together, each taken as the difference
                            ' of the values Ore2Double returns.
                            worktimeLavoro = Form10.Ore2Double(dsOrari.Tables(0).Rows(ciclo).Item(4).ToString) - Form10.Ore2Double(dsOrari.Tables(0).Rows(ciclo).Item(3).ToString) + Form10.Ore2Double(dsOrari.Tables(0).Rows(ciclo).Item(2).ToString) - Form10.Ore2Double(dsOrari.Tables(0).Rows(ciclo).Item(1).ToString)
                        Else
                            TipoOrario = "3"
                            ' Otherwise only the first shift (items 1 and 2) counts, and with no
                            ' valid times the day has 0 hours.
                            If IsDate(dsOrari.Tables(0).Rows(ciclo).Item(2).ToString) And IsDate(dsOrari.Tables(0).Rows(ciclo).Item(1).ToString) Then
                                worktimeLavoro = Form10.Ore2Double(dsOrari.Tables(0).Rows(ciclo).Item(2).ToString) - Form10.Ore2Double(dsOrari.Tables(0).Rows(ciclo).Item(1).ToString)
                            Else
                                worktimeLavoro = 0
                            End If
                        End If
                        worktimeLavoro = arrotonda(worktimeLavoro)
                        ' A negative result after rounding is read as a shift across midnight and
                        ' 24 is added, so -16 becomes 8.
                        If worktimeLavoro < 0 Then
                            worktimeLavoro = worktimeLavoro + 24
                        End If
                        'vede quando la riga orario diventa straordinaria
                        For yy As Integer = 0 To 6
                            ' Items 5 to 11 map to weekdays 0 to 6: "x" marks a working day, an
                            ' empty cell a day off, and any other text is the hours of an overtime
                            ' day, converted into hFest.
                            If dsOrari.Tables(0).Rows(ciclo).Item(yy + 5).ToString = "x" Then
                                orariFest(yy) = True
                            ElseIf dsOrari.Tables(0).Rows(ciclo).Item(yy + 5).ToString = "" Then
                                Continue For
                            Else
                                orariStraord(yy) = True                                     'segno straordinario
                                hFest(yy) = dsOrari.Tables(0).Rows(ciclo).Item(yy + 5).ToString    'ore straordinari
                            End If

                        Next
                        Exit For                                                            'prende solo la riga del tipo di orario richiesto
                    End If
                Next

                'copia festivita
                Dim oreFestivoGiorno1 As Double = 0
                Dim oreFestivoGiorno2 As Double = 0

                For ciclo1 As Integer = 0 To dsCompFest.Tables(0).Rows.Count - 1
                    TipoOrario = "4"
                    ' The CompFest row is matched on employee item 4; without a match oreFestivoGiorno1
                    ' and oreFestivoGiorno2 stay 0.
                    If dsCompFest.Tables(0).Rows(ciclo1).Item(1) = ds.Tables(0).Rows(index).Item(4) Then
                        oreFestivoGiorno1 = CDbl(dsCompFest.Tables(0).Rows(ciclo1).Item(2))
                        oreFestivoGiorno2 = CDbl(dsCompFest.Tables(0).Rows(ciclo1).Item(3))
                        Exit For
                    End If
                Next

                TipoOrario = "5"
                Dim Query As String = ""
                Query = "SELECT * FROM AssenzeGiorni WHERE CodDip = " & ds.Tables(0).Rows(index).Item(0) & " AND Anno = " & Anno & " AND Mese = " & Mese & " ORDER BY Giorno"
                Dim connes As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & azienda)
                Dim cmd1 As New SQLiteDataAdapter(Query, connes)
                Dim dsA As New DataSet
                cmd1.Fill(dsA, "AssenzeGiorni")

                ' CurrMonth is reset per employee so the previous employee's holidays and absences
                ' do not carry over; hours default to "0" so the CDbl calls below never see an
                ' empty string.
                For indice As Integer = 0 To 30
                    CurrMonth(indice, 0) = ""
                    CurrMonth(indice, 1) = "0"
                    CurrMonth(indice, 2) = ""
                    CurrMonth(indice, 3) = "0"
                Next

                'inserire festivita nel vuoto del calcolo dei giorni
                TipoOrario = "6"
                For Each Row_Bis As DataRow In dsFestivi.Tables(0).Rows

                    TipoOrario = "7"
                    ' Row_Bis(1) is the day of the month. On an overtime weekday the holiday gets
                    ' that weekday's hFest hours, otherwise the full schedule hours, even when the
                    ' weekday is not worked.
                    Dim dataFesta As Short = GiornoSettimana2(Row_Bis(1), Mese, Anno)

                    If orariStraord(dataFesta) Then
                        CurrMonth(Row_Bis(1) - 1, 0) = "Festivo"
                        CurrMonth(Row_Bis(1) - 1, 1) = hFest(dataFesta).ToString
                    Else
                        CurrMonth(Row_Bis(1) - 1, 0) = "Festivo"
                        CurrMonth(Row_Bis(1) - 1, 1) = worktimeLavoro.ToString
                    End If

                Next

                Dim index2 As String = ""
                ' Absences come sorted by day (item 4), so index2 spots a second absence on the
                ' same day. The first fills columns 0 and 1, replacing any holiday label, the
                ' second fills 2 and 3, and a third overwrites the second.
                For Each Row_Bis As DataRow In dsA.Tables(0).Rows

                    If index2 = CStr(Row_Bis(4) - 1) Then            'stesso indice del giorno per assenze
                        CurrMonth(Row_Bis(4) - 1, 2) = Row_Bis(5)
                        CurrMonth(Row_Bis(4) - 1, 3) = Row_Bis(6)
                    Else
                        CurrMonth(Row_Bis(4) - 1, 0) = Row_Bis(5)
                        CurrMonth(Row_Bis(4) - 1, 1) = Row_Bis(6)
                    End If
                    index2 = (Row_Bis(4) - 1).ToString
                Next

                TipoOrario = "8"
                Dim PercorEntIN As String = ""
                Dim dsEntGiorn As New DataSet     'dataset percorso orario giornaliero
                'preleva dal dataset orario mensile se è un giorno con percorso ordinario o straordinario diverso
                Try
                    ' Item 13 names a daily route in OrariMensili; when it is empty or the column
                    ' is missing, every day keeps the weekly schedule.
                    If ds.Tables(0).Rows(index).Item(13).ToString <> "" Then PercorEntIN = ds.Tables(0).Rows(index).Item(13).ToString
                Catch ex As Exception

                End Try


                ' The weekly schedule set above: each day starts from it, and a day's own
                ' OrariMensili row below varies that day only.
                Dim settimanaFest() As Boolean = orariFest.Clone
                Dim settimanaStraord() As Boolean = orariStraord.Clone
                Dim settimanaOre() As Double = hFest.Clone
                Dim settimanaLavoro As Double = worktimeLavoro
                ' One Cartellino row is written per calendar day, from 1 to UltimoGiorno.
                For ciclo1 As Integer = 1 To UltimoGiorno(Mese, Anno)
                    orariFest = settimanaFest.Clone
                    orariStraord = settimanaStraord.Clone
                    hFest = settimanaOre.Clone
                    worktimeLavoro = settimanaLavoro
                    ' giorni(0) and giorni(1) start at "0", so a day without punches is stored
                    ' with no ordinary or overtime hours.
                    giorni(0) = "0"
                    giorni(1) = "0"
                    Dim GiorniSettimana As Short = GiornoSettimana2(ciclo1, Mese, Anno)    'giorni della settimana da 0 a 6
                    TipoOrario = "9"
                    Dim percorso() As String
                    If PercorEntIN <> "" Then
                        ' An OrariMensili row for this day whose Descrizione equals the route
                        ' replaces the weekly pattern for this day only; any other row count
                        ' leaves it untouched.
                        dsEntGiorn = GestioneDB.Seleziona("Select * from OrariMensili WHERE Anno = " & Anno & " AND Mese = " & Mese & " AND Giorno = " & ciclo1 & " AND Descrizione = '" & PercorEntIN & "'", PercorsoDatabase, "")
                        If dsEntGiorn.Tables(0).Rows.Count = 1 Then   'se è compresa nel giorno un percorso variato rispetto a quello prevalente del mese
                            For indice As Integer = 0 To 6
                                orariFest(indice) = False
                                orariStraord(indice) = False
                                hFest(indice) = 0
                            Next
                            ' Items 6 to 9 are two shifts, laid out as in OrariLavoro. After
                            ' rounding, a day with hours becomes a working day; a day with no
                            ' hours but text in item 10 becomes an overtime day with those hours.
                            If IsDate(dsEntGiorn.Tables(0).Rows(0).Item(8).ToString) And IsDate(dsEntGiorn.Tables(0).Rows(0).Item(9).ToString) Then
                                worktimeLavoro = Form10.Ore2Double(dsEntGiorn.Tables(0).Rows(0).Item(9).ToString) - Form10.Ore2Double(dsEntGiorn.Tables(0).Rows(0).Item(8).ToString) + Form10.Ore2Double(dsEntGiorn.Tables(0).Rows(0).Item(7).ToString) - Form10.Ore2Double(dsEntGiorn.Tables(0).Rows(0).Item(6).ToString)
                            Else
                                If IsDate(dsEntGiorn.Tables(0).Rows(0).Item(6).ToString) And IsDate(dsEntGiorn.Tables(0).Rows(0).Item(7).ToString) Then
                                    worktimeLavoro = Form10.Ore2Double(dsEntGiorn.Tables(0).Rows(0).Item(7).ToString) - Form10.Ore2Double(dsEntGiorn.Tables(0).Rows(0).Item(6).ToString)
                                    percorso = dsEntGiorn.Tables(0).Rows(0).Item(6).ToString.Split(" ")
                                Else
                                    worktimeLavoro = 0
                                End If
                            End If
                            worktimeLavoro = arrotonda(worktimeLavoro)
                            If worktimeLavoro = 0 Then
                                If dsEntGiorn.Tables(0).Rows(0).Item(10).ToString <> "" Then
                                    orariStraord(GiorniSettimana) = True         'in assenza di ore deve indicare straordinario rispetto al percorso preesistente
                                    hFest(GiorniSettimana) = dsEntGiorn.Tables(0).Rows(0).Item(10).ToString
                                End If
                            Else
                                orariFest(GiorniSettimana) = True
                            End If
                            ' The midnight correction runs after the zero test, so a negative span
                            ' still counts as a working day.
                            If worktimeLavoro < 0 Then
                                worktimeLavoro = worktimeLavoro + 24
                            End If
                        End If

                    End If

                    ' giorni(2) is the expected hours passed to Ricalcola: schedule hours on a
                    ' working day, hFest on an overtime day, 0 on a day off.
                    If orariFest(GiorniSettimana) Then
                        giorni(2) = worktimeLavoro
                    ElseIf orariStraord(GiorniSettimana) Then
                        giorni(2) = hFest(GiorniSettimana)
                    Else
                        giorni(2) = "0"
                    End If
                    giorni(3) = "0"
                    TextBox5.Text = ""
                    TextBox6.Text = ""
                    Dim sgal As Boolean = False
                    ' sgal tells whether any badge punched on this day; without it Ricalcola is
                    ' skipped and the day keeps zero hours.
                    For indexGG As Short = 0 To ds.Tables(0).Rows.Count - 1
                        If Timbrate(ciclo1 - 1, indexGG, 0) <> Nothing Then sgal = True
                    Next
                    TipoOrario = "10"
                    If sgal Then
                        For conttot = 0 To ds.Tables(0).Rows.Count - 1
                            ' The employee's slot is found by matching the badge against item 11.
                            ' When no slot matches, conttot ends at the row count, which is still
                            ' inside Timbrate because its slot bound equals that count.
                            If Timbrate(ciclo1 - 1, conttot, 0) = ds.Tables(0).Rows(index).Item(11) Then
                                ' On an overtime weekday with no expected hours the last argument
                                ' is True; otherwise the weekday number is passed as text.
                                If orariStraord(GiorniSettimana) And giorni(2) = "0" Then
                                    giorni = Ricalcola(Timbrate(ciclo1 - 1, conttot, 1), Timbrate(ciclo1 - 1, conttot, 2), Timbrate(ciclo1 - 1, conttot, 3), Timbrate(ciclo1 - 1, conttot, 4), Timbrate(ciclo1 - 1, conttot, 5), Timbrate(ciclo1 - 1, conttot, 6), giorni(2), True)
                                Else
                                    giorni = Ricalcola(Timbrate(ciclo1 - 1, conttot, 1), Timbrate(ciclo1 - 1, conttot, 2), Timbrate(ciclo1 - 1, conttot, 3), Timbrate(ciclo1 - 1, conttot, 4), Timbrate(ciclo1 - 1, conttot, 5), Timbrate(ciclo1 - 1, conttot, 6), giorni(2), GiorniSettimana.ToString)
                                End If

                                Exit For
                            End If
                        Next
                    End If
                    TipoOrario = "11"
                    ' Assenza2 starts as the first label's hours, with a decimal comma turned into
                    ' a point for the SQL text below.
                    Dim Assenza2 As String = CurrMonth(ciclo1 - 1, 1).ToString.Replace(",", ".")
                    If CurrMonth(ciclo1 - 1, 0) = "Festivo" Then
                        TipoOrario = "12"
                        ' On a holiday all worked hours move to overtime: with giorni(0) = "6" and
                        ' giorni(1) = "1", giorni(1) becomes 7 and giorni(0) becomes "0".
                        giorni(1) = CDbl(giorni(1)) + CDbl(giorni(0))
                        giorni(0) = "0"

                        If orariFest(GiorniSettimana) = False And orariStraord(GiorniSettimana) = False Then
                            ' On a holiday that is neither a working nor an overtime weekday,
                            ' the hours depend on the following weekday: oreFestivoGiorno1 if that day is
                            ' off too, oreFestivoGiorno2 otherwise. Weekday 6 wraps to 0.
                            If GiorniSettimana = 6 Then
                                If orariFest(0) = False And orariStraord(0) = False Then
                                    Assenza2 = oreFestivoGiorno1
                                Else
                                    Assenza2 = oreFestivoGiorno2
                                End If
                            Else
                                If orariFest(GiorniSettimana + 1) = False And orariStraord(GiorniSettimana + 1) = False Then
                                    Assenza2 = oreFestivoGiorno1
                                Else
                                    Assenza2 = oreFestivoGiorno2
                                End If
                            End If
                        End If
                    Else
                        ' The same move to overtime applies on a weekday that is neither working
                        ' nor overtime.
                        If orariFest(GiorniSettimana) = False And orariStraord(GiorniSettimana) = False Then
                            TipoOrario = "13"
                            giorni(1) = CDbl(giorni(1)) + CDbl(giorni(0))
                            giorni(0) = "0"
                        Else
                            ' On a working or overtime day, worked hours plus both absence hours
                            ' must equal the schedule hours, or a non-zero hFest. For example, 6
                            ' worked plus 2 absent matches an 8-hour schedule; the equality is
                            ' exact on Double values.
                            If (CDbl(giorni(0)) + CDbl(CurrMonth(ciclo1 - 1, 1)) + CDbl(CurrMonth(ciclo1 - 1, 3))) = worktimeLavoro Then
                                'va bene
                            ElseIf (CDbl(giorni(0)) + CDbl(CurrMonth(ciclo1 - 1, 1)) + CDbl(CurrMonth(ciclo1 - 1, 3))) = CDbl(hFest(GiorniSettimana)) And hFest(GiorniSettimana) <> 0 Then
                                'va bene è un festivo
                            Else
                                Dim dt As DateTime = Today
                                ' A day of the current month that is today or later is not
                                ' flagged; any other mismatch adds the day to giorniincongr as "3,
                                ' 7, ".
                                If dt.Year = CInt(ComboBox2.Text) And dt.Month = CInt(ComboBox3.Text) And dt.Day <= ciclo1 Then           'controlla gia eseguito
                                Else
                                    giornoincongruo = True
                                    giorniincongr = giorniincongr & ciclo1 & ", "
                                End If
                            End If
                        End If
                    End If
                    TipoOrario = "14"
                    'cerca esistenza giorno su Cartellino per quel giorno in quel mese in quell'anno
                    Dim ds9 As DataSet = GestioneDB.Seleziona("SELECT * FROM Cartellino WHERE Anno = " & Anno & " AND Mese = " & Mese & " AND giorno = " & ciclo1 & " AND CodDip = " & ds.Tables(0).Rows(index).Item(0), PercorsoDatabase, "")
                    ' Exactly one existing row with no overwrite leads to an update; otherwise,
                    ' including after the deletion above, a new row is inserted.
                    If ds9.Tables(0).Rows.Count = 1 And CancellaPresenti = False Then            'UPDATE
                        TipoOrario = "15"
                        ' If items 12, 14, 16 or 18 hold anything other than "0", the existing row
                        ' is left unchanged.
                        If ds9.Tables(0).Rows(0).Item(12).ToString = "0" And ds9.Tables(0).Rows(0).Item(14).ToString = "0" And ds9.Tables(0).Rows(0).Item(16).ToString = "0" And ds9.Tables(0).Rows(0).Item(18).ToString = "0" Then     'scrive solo se tutti i percorsi (di timbrato) non esistono
                            connessione.Open()
                            ' Hour values are spliced in as text with commas replaced by points,
                            ' so a locale that writes 7,5 still gives the literal 7.5; text fields
                            ' go in as parameters.
                            StrQuery = "UPDATE Cartellino SET GiornoSet = @GiornoSet,entrata1 = @entrata1, uscita1 = @uscita1, entrata2 = @entrata2, uscita2 = @uscita2, entrata3 = @entrata3, uscita3 = @uscita3 , Ordinarie = " & giorni(0).Replace(",", ".") & ", Straordinarie = " & giorni(1).Replace(",", ".") & ", Assenza1 = @Assenza1, OreAss1 = " & Assenza2.Replace(",", ".") & ", Assenza2 = @Assenza2, OreAss2 = " & CDbl(CurrMonth(ciclo1 - 1, 3)).ToString.Replace(",", ".") & " WHERE CodDip = " & ds.Tables(0).Rows(index).Item(0) & " AND Anno = " & Anno & " AND Mese = " & Mese & " AND Giorno = " & ciclo1

                            command = New SQLiteCommand(StrQuery, connessione)
                            command.Parameters.AddWithValue("@GiornoSet", GiornoInLettere(GiorniSettimana))
                            ' Nothing times become empty strings, so a day with no punches stores
                            ' blanks.
                            command.Parameters.AddWithValue("@entrata1", If(Timbrate(ciclo1 - 1, conttot, 1), ""))
                            command.Parameters.AddWithValue("@uscita1", If(Timbrate(ciclo1 - 1, conttot, 2), ""))
                            command.Parameters.AddWithValue("@entrata2", If(Timbrate(ciclo1 - 1, conttot, 3), ""))
                            command.Parameters.AddWithValue("@uscita2", If(Timbrate(ciclo1 - 1, conttot, 4), ""))
                            command.Parameters.AddWithValue("@entrata3", If(Timbrate(ciclo1 - 1, conttot, 5), ""))
                            command.Parameters.AddWithValue("@uscita3", If(Timbrate(ciclo1 - 1, conttot, 6), ""))
                            command.Parameters.AddWithValue("@Assenza1", CurrMonth(ciclo1 - 1, 0))
                            command.Parameters.AddWithValue("@Assenza2", CurrMonth(ciclo1 - 1, 2))
                            cortrasl = command.ExecuteNonQuery
                            connessione.Close()
                        End If
                    Else
                        connessione.Open()
                        StrQuery = "INSERT INTO Cartellino (CodDip, Anno, Mese, Giorno, GiornoSet, entrata1, uscita1, entrata2, uscita2, entrata3, uscita3, Ordinarie, Straordinarie, Assenza1, OreAss1, Assenza2, OreAss2) VALUES (" & ds.Tables(0).Rows(index).Item(0) & " , " & Anno & ", " & Mese & ", " & ciclo1 & ", @GiornoSet, @entrata1, @uscita1, @entrata2, @uscita2, @entrata3, @uscita3, " & giorni(0).Replace(",", ".") & ", " & giorni(1).Replace(",", ".") & ", @Assenza1, " & Assenza2.Replace(",", ".") & ", @Assenza2, " & CDbl(CurrMonth(ciclo1 - 1, 3)).ToString.Replace(",", ".") & ")"
                        command = New SQLiteCommand(StrQuery, connessione)
                        command.Parameters.AddWithValue("@GiornoSet", GiornoInLettere(GiorniSettimana))
                        command.Parameters.AddWithValue("@entrata1", If(Timbrate(ciclo1 - 1, conttot, 1), ""))
                        command.Parameters.AddWithValue("@uscita1", If(Timbrate(ciclo1 - 1, conttot, 2), ""))
                        command.Parameters.AddWithValue("@entrata2", If(Timbrate(ciclo1 - 1, conttot, 3), ""))
                        command.Parameters.AddWithValue("@uscita2", If(Timbrate(ciclo1 - 1, conttot, 4), ""))
                        command.Parameters.AddWithValue("@entrata3", If(Timbrate(ciclo1 - 1, conttot, 5), ""))
                        command.Parameters.AddWithValue("@uscita3", If(Timbrate(ciclo1 - 1, conttot, 6), ""))
                        command.Parameters.AddWithValue("@Assenza1", CurrMonth(ciclo1 - 1, 0))
                        command.Parameters.AddWithValue("@Assenza2", CurrMonth(ciclo1 - 1, 2))
                        cortrasl = command.ExecuteNonQuery
                        TipoOrario = "16"
                        connessione.Close()
                    End If
                    ' With SoloRipCom set, any day with overtime is tagged RipComp after being
                    ' written.
                    If SoloRipCom And giorni(1) <> "0" Then
                        connessione.Open()

                        StrQuery = "UPDATE Cartellino SET TipoStraord = 'RipComp' WHERE CodDip = " & ds.Tables(0).Rows(index).Item(0) & " AND Anno = " & Anno & " AND Mese = " & Mese & " AND Giorno = " & ciclo1
                        command = New SQLiteCommand(StrQuery, connessione)
                        cortrasl = command.ExecuteNonQuery
                        connessione.Close()
                        TipoOrario = "166"
                    End If
                    'vede se in buco sopra scrive assenza dovuta a permesso
                    If giorni(2) <> "0" And (AssGiorno <> "" Or AssPermesso <> "") Then
                        If giorni(0) = "0" Then
                            connessione.Open()
                            StrQuery = "UPDATE Cartellino SET Assenza1 = @Assenza1 WHERE CodDip = " & ds.Tables(0).Rows(index).Item(0) & " AND Anno = " & Anno & " AND Mese = " & Mese & " AND Giorno = " & ciclo1
                            command = New SQLiteCommand(StrQuery, connessione)
                            command.Parameters.AddWithValue("@Assenza1", If(AssGiorno, ""))
                            cortrasl = command.ExecuteNonQuery
                            connessione.Close()
                            TipoOrario = "166A"
                        Else
                            connessione.Open()
                            StrQuery = "UPDATE Cartellino SET Assenza1 = @Assenza1 WHERE CodDip = " & ds.Tables(0).Rows(index).Item(0) & " AND Anno = " & Anno & " AND Mese = " & Mese & " AND Giorno = " & ciclo1
                            command = New SQLiteCommand(StrQuery, connessione)
                            command.Parameters.AddWithValue("@Assenza1", If(AssPermesso, ""))
                            cortrasl = command.ExecuteNonQuery
                            connessione.Close()
                            TipoOrario = "166B"
                        End If
                    End If

                Next

                ' One Incongruenze row per employee lists all the month's mismatched days.
                If giornoincongruo Then
                    TipoOrario = "17"
                    con3.Open()
                    stringadb = "INSERT INTO Incongruenze (CodDip, Anno, Mese, GiorniNonCongrui) VALUES (" & ds.Tables(0).Rows(index).Item(0) & " , " & Anno & ", " & Mese & ", @GiorniNonCongrui)"
                    command = New SQLiteCommand(stringadb, con3)
                    command.Parameters.AddWithValue("@GiorniNonCongrui", giorniincongr)
                    cortrasl = command.ExecuteNonQuery
                    con3.Close()
                End If
                TipoOrario = "18"
                ' Passes the employee code, items 1 and 2 joined by a space, the month, the year
                ' and item 4.
                AggiornaStraordinari(ds.Tables(0).Rows(index).Item(0), ds.Tables(0).Rows(index).Item(1).ToString & " " & ds.Tables(0).Rows(index).Item(2).ToString, Mese, Anno, ds.Tables(0).Rows(index).Item(4))

            Catch ex As Exception
                ' TipoOrario is set at each stage, so the message names where this employee's
                ' processing failed; the loop then moves on to the next employee.
                MsgBox("Errore alla posizione = " & TipoOrario & "testo:" & ex.ToString)
            End Try
19:
        Next
        Form13.Close()
        If findd Then
            MsgBox("Non risulta assunto nessun lavoratore nel periodo selezionato, controllare nella finestra 'Lavoratori' le voi 'Data Assunzione' e 'Data Dimissioni'")
        Else
            MsgBox("Database Aggiornato!")
        End If
        TabControl1.SelectedIndex = 0

        Try
            If Tipo = "Jalvizo" Or Tipo = "JalvizoIS" Then
                Dim vettDir As String() = Directory.GetDirectories(Application.StartupPath)
                Dim imax As Integer = UBound(vettDir)
                For index As Integer = 0 To imax
                    If vettDir(index).IndexOf("ExtensionSettings") <> -1 Then
                        Continue For
                    End If
                Next
            End If
        Catch ex As Exception

        End Try


        'reload incongruenze
12:
        ' The inconsistency list is refreshed both after a full import and after the GoTo 12 exits
        ' for missing schedules or employees.
        aggiornaIncongrui()
13:
    End Sub
End Class
