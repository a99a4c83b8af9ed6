' Rebuilds one month of daily timesheets for the selected company from per-day CSV files of badge
' punches. The month comes either from the year/month combo boxes (for the two Jalvizo types) or
' from the last characters of a chosen folder. Every punch line of every day is first loaded into
' the totTim grid. Then, for each employee employed during the month, the method works out the
' expected hours per weekday, holidays and absences. Each day is passed to Ricalcola and written
' as a Cartellino row, while days that don't add up are collected into Incongruenze. Early exits
' jump to the final aggiornaIncongrui call, so that call runs on every path that gets past the
' first dialogs.
Imports System.Text.RegularExpressions
Imports System.Data.SQLite
Imports System.IO
Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Reads the form fields Tipo, pivaSel, PercorsoDatabase and FileErrato, and sets
    ''' CancellaPresenti from the user's answer, before it touches the database.
    ''' </summary>
    Public Sub AggiornamentoDiverso()
        ''Diverso da INAIL
        FileErrato = False
        If ComboBox1.Text = "" Then
            MsgBox("Selezionare un'azienda")
            Return
        End If
        Dim annoString As String = ""
        Dim meseString As String = ""
        Dim cartella As String = ""
        If Tipo = "Jalvizo" Or Tipo = "JalvizoIS" Then
            If ComboBox2.Text = "" Or ComboBox3.Text = "" Then
                MsgBox("Selezionare anno e mese da aggiornare")
                Return
            End If
            meseString = ComboBox3.Text
            annoString = ComboBox2.Text
            ' For year 2024 and month 03 this gives the folder StartupPath\2024-03, the same shape
            ' the folder branch below expects.
            cartella = Application.StartupPath & "\" & annoString & "-" & meseString
            Try
                ' The folder is deleted with its contents, and any error, including a missing
                ' folder, is swallowed so that Form23 still opens.
                Directory.Delete(cartella, True)
            Catch ex As Exception
            End Try
            Form23.ShowDialog()
            ' FileErrato is cleared at the top of this method, so only a value set while Form23 is
            ' open stops the import here.
            If FileErrato Then Return
        Else
            If Folder1.ShowDialog() <> DialogResult.OK Then Return

            If Folder1.SelectedPath.ToString = "" Then
                Return
            End If
            ' Expects a path ending in yyyy-mm. For "...\2024-03", the last two characters give
            ' "03" and the four characters starting seven from the end give "2024". Shorter paths
            ' leave both strings empty, and the checks below then reject them.
            If Folder1.SelectedPath.Length >= 7 Then
                meseString = Folder1.SelectedPath.ToString.Substring(Folder1.SelectedPath.Length - 2)
                annoString = Folder1.SelectedPath.ToString.Substring(Folder1.SelectedPath.Length - 7, 4)
            End If
            cartella = Folder1.SelectedPath.ToString
        End If

        Dim stringheFinali(3) As String
        Me.Refresh()
        Dim annoregex As New Regex("^\d{4}$")
        Dim meseregex As New Regex("^\d{2}$")
        If annoregex.IsMatch(annoString) Then
        Else
            MsgBox("La cartella selezionata è errata")
            ' GoTo 12 jumps to the label in front of aggiornaIncongrui at the end, skipping all
            ' the import work.
            GoTo 12
        End If
        If meseregex.IsMatch(meseString) Then
        Else
            MsgBox("La cartella selezionata è errata")
            GoTo 12
        End If
        Dim totDipString As String = ""
        totDipString = "SELECT * FROM Dipendenti WHERE Azienda = @azienda"
        Dim sqlDb As String = PercorsoDatabase
        Dim connMenu As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & sqlDb)
        Dim dbdataadapterMenu As New SQLiteDataAdapter(totDipString, connMenu)
        ' A Nothing company key is bound as an empty string, so the query simply returns no
        ' employees.
        dbdataadapterMenu.SelectCommand.Parameters.AddWithValue("@azienda", If(pivaSel, ""))
        Dim datasetMenu As New DataSet
        dbdataadapterMenu.Fill(datasetMenu, "Dipendenti")


        ' Dimensions are 31 days × (employees + 1) lines × 7 fields. Only the company's lines
        ' are kept, so the last slot stays empty.
        Dim totTim(30, datasetMenu.Tables(0).Rows.Count, 6) As String
        Dim i As Integer
        For g = 1 To 31
            Dim percorso As String = g & ".csv"
            Dim RIGA As String

            If File.Exists(cartella & "\" & percorso) Then
                ' Day files are named by day number without padding (1.csv to 31.csv); missing
                ' days are skipped and leave their grid slice empty.
                Dim s As New StreamReader(cartella & "\" & percorso)
                Try
                RIGA = s.ReadLine
                Dim gg() As String = RIGA.Split(";")
                Dim c As Integer = 0
                Do
                    ' Only the first seven fields are kept. Field 0 is matched against employee
                    ' column 11, and fields 1–6 are three entry/exit pairs. Lines of other badges
                    ' are skipped, so slot Rows.Count stays empty.
                    If c < datasetMenu.Tables(0).Rows.Count AndAlso datasetMenu.Tables(0).Select().Any(Function(d) d(11).ToString = gg(0)) Then
                    For i = 0 To gg.Length - 1


                        totTim(g - 1, c, i) = gg(i)

                        If i = 6 Then Exit For
                    Next

                    c = c + 1
                    End If
                    ' Reading stops at end of file or at the first blank line, so any lines after
                    ' a blank one are ignored.
                    If s.EndOfStream Then
                        RIGA = ""
                    Else
                        RIGA = s.ReadLine
                    End If

                    If RIGA <> "" Then
                        gg = RIGA.Split(";")
                    End If
                Loop Until RIGA = ""
                Finally
                s.Close()
                End Try
            Else

            End If
        Next
        Dim stringaAR As String = ""


        stringaAR = "SELECT * FROM OrariLavoro"

        Dim connmen1 As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & sqlDb)
        Dim dbdataadaptermen As New SQLiteDataAdapter(stringaAR, connmen1)
        Dim datasetmen As New DataSet
        dbdataadaptermen.Fill(datasetmen, "OrariLavoro")


        'Festivi
        Dim stringaFest As String = ""

        ' The month is pasted as a number literal, so "03" is read by SQLite as Mese = 3.
        stringaFest = "SELECT * FROM Festivi WHERE Mese = " + meseString
        Dim connFest As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & sqlDb)
        Dim dbdadap As New SQLiteDataAdapter(stringaFest, connFest)
        Dim datasetFest As New DataSet
        dbdadap.Fill(datasetFest, "Festivi")

        'comp Festivita
        stringaFest = "SELECT * FROM CompFest"
        dbdadap = New SQLiteDataAdapter(stringaFest, connFest)
        Dim datasetCF As New DataSet
        dbdadap.Fill(datasetCF, "CompFest")

        Dim stringa As String = ""
        Dim conn As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & sqlDb)
        Dim giCongrui(6) As Boolean
        Dim comp(6) As Boolean
        Dim assunto As Boolean = True
        ' Both checks run only after all day files were read; either failure skips to the final
        ' aggiornaIncongrui.
        If datasetmen.Tables(0).Rows.Count = 0 Then
            MsgBox("Inserire gli orari di lavoro")
            GoTo 12
        End If
        If datasetMenu.Tables(0).Rows.Count = 0 Then
            MsgBox("Non ci sono dipendenti nell'archivio")
            GoTo 12

        End If
        Dim stringaincong As String
        Dim strin1 As String 'Stringa che conterrà le date delle ferie
        Dim ss As Double
        Dim complFest(6) As Double
        Dim compFestAtt As Boolean = False
        Form13.Show()
        Dim k As Integer
        Dim assenze(30, 3) As String
        Dim giorSett As Short
        Dim stringa3 As String
        Dim stringa2 As String = ""

        Dim conAg As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & sqlDb)
        Dim cmd As New SQLiteCommand(stringa2, conAg)
        Dim rowaff As Integer
        Dim aggiorInCong As Boolean
        ' The answer is asked once and applies to every employee below.
        If MsgBox("Sovrascrivere le timbrature presenti per il periodo selezionato?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            CancellaPresenti = True
        Else
            CancellaPresenti = False
        End If
        For h = 0 To datasetMenu.Tables(0).Rows.Count - 1
            ' An employee is skipped when hired (column 6) after the month's last day or leaving
            ' (column 7) before its first. Both bounds are built as day/month/year text from the
            ' chosen month.
            If CDate(datasetMenu.Tables(0).Rows(h)(6)) > (CStr(UltimoGiorno(meseString, annoString)) & "/" + meseString + "/" + annoString) Or CDate(datasetMenu.Tables(0).Rows(h)(7)) < ("01/" + meseString + "/" + annoString) Then
                Continue For
            End If
            ' Stays True only if every employee was skipped; that drives the final message.
            assunto = False
            If CancellaPresenti Then
                Try


                    ' Deletes this employee's timesheet and inconsistencies for the month before
                    ' they are rebuilt. A failed timesheet delete skips the employee.
                    stringa2 = "DELETE FROM Cartellino WHERE Anno = " & annoString & " AND Mese = " & meseString & " AND CodDip = " & datasetMenu.Tables(0).Rows(h)(0)
                    cmd = New SQLiteCommand(stringa2, conAg)
                    conAg.Open()

                    rowaff = cmd.ExecuteNonQuery
                    conAg.Close()

                Catch ex As Exception
                    MsgBox(ex.Message)
                    Continue For
                Finally
                    conAg.Close()
                End Try
                Try
                    conn.Open()
                    stringa3 = "DELETE FROM Incongruenze WHERE Anno = " & annoString & " AND Mese = " & meseString & " AND CodDip = " & datasetMenu.Tables(0).Rows(h)(0)
                    cmd = New SQLiteCommand(stringa3, conn)
                    rowaff = cmd.ExecuteNonQuery
                    conn.Close()
                    aggiorInCong = False
                Catch ex As Exception
                Finally
                    conn.Close()
                End Try
            End If

            stringaincong = ""
            aggiorInCong = False
            If h = 0 Then
                Form13.PB1.Value = 1
            Else
                ' Progress is a percentage of employees done, e.g. h = 2 of 5 employees gives 2 *
                ' 100 / 4 = 50.
                Form13.PB1.Value = (CInt(h * 100 / (datasetMenu.Tables(0).Rows.Count - 1)))
            End If
            For k = 0 To 6
                giCongrui(k) = False
                comp(k) = False
                complFest(k) = 0
            Next
            ss = 0
            For Each row1 As DataRow In datasetmen.Tables(0).Rows
                ' The schedule is found by matching OrariLavoro column 0 to employee column 8;
                ' only the first match is used. An employee without one keeps ss = 0 and every
                ' weekday off.
                If row1(0) = datasetMenu.Tables(0).Rows(h)(8) Then

                    If IsDate(row1(3).ToString) And IsDate(row1(4).ToString) Then
                        ' Daily hours are the sum of the two shift spans when both are dates, else
                        ' only the first span. For 08:00–12:00 and 13:00–17:00 this is 4 + 4 = 8.
                        ss = Form10.Ore2Double(CDate(row1(4).ToString)) - Form10.Ore2Double(CDate(row1(3).ToString)) + Form10.Ore2Double(CDate(row1(2).ToString)) - Form10.Ore2Double(CDate(row1(1).ToString))
                    Else
                        If IsDate(row1(2).ToString) And IsDate(row1(1).ToString) Then
                            ss = Form10.Ore2Double(CDate(row1(2).ToString)) - Form10.Ore2Double(CDate(row1(1).ToString))
                        Else
                            ss = 0
                        End If
                    End If

                    ss = arrotonda(ss)
                    If ss < 0 Then
                        ' A negative span means the shift crosses midnight, e.g. 22:00–06:00 gives
                        ' 6 − 22 = −16, then 8.
                        ss = ss + 24
                    End If
                    For k = 0 To 6

                        ' Columns 5 to 11 hold the seven weekdays. "x" marks a normal day worth
                        ' ss, an empty cell marks a day off, and any other value is a fixed number
                        ' of hours for that weekday.
                        If row1(k + 5).ToString = "x" Then
                            giCongrui(k) = True
                        Else
                            If row1(k + 5).ToString = "" Then
                                Continue For
                            Else
                                comp(k) = True
                                complFest(k) = CDbl(row1(k + 5).ToString)
                            End If
                        End If

                    Next
                    Exit For
                End If
            Next

            Dim imp1 As Double = 0
            Dim imp2 As Double = 0
            ' imp1 and imp2 are the holiday hours from CompFest for the employee's column 4 value.
            ' If none matches, both stay 0.
            For Each row2 As DataRow In datasetCF.Tables(0).Rows
                If row2(1) = datasetMenu.Tables(0).Rows(h)(4) Then
                    imp1 = row2(2)
                    imp2 = row2(3)
                    Exit For
                End If
            Next

            'Assenze
            strin1 = ""
            strin1 = "SELECT * FROM AssenzeGiorni WHERE CodDip = " & datasetMenu.Tables(0).Rows(h)(0) & " AND Anno = " & annoString & " AND Mese = " & meseString & " ORDER BY Giorno"


            Dim conn1 As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & sqlDb)
            Dim dbdataadapter1 As New SQLiteDataAdapter(strin1, conn1)
            Dim dataset1 As New DataSet
            dbdataadapter1.Fill(dataset1, "AssenzeGiorni")

            ' Each day has two absence slots: type and hours in columns 0–1 and a second type and
            ' hours in columns 2–3.
            For k = 0 To 30
                assenze(k, 0) = ""
                assenze(k, 1) = "0"
                assenze(k, 2) = ""
                assenze(k, 3) = "0"
            Next

            ' Festivita
            For Each row2 As DataRow In datasetFest.Tables(0).Rows
                ' A holiday takes the weekday's fixed hours, else ss, even on a day off. The holiday
                ' branch of the day loop below replaces that value for days off.
                Dim aaa As Short = GiornoSettimana2(row2(1), meseString, annoString)
                If comp(aaa) Then

                    assenze(row2(1) - 1, 0) = "Festivo"
                    assenze(row2(1) - 1, 1) = complFest(aaa).ToString
                Else
                    assenze(row2(1) - 1, 0) = "Festivo"
                    assenze(row2(1) - 1, 1) = ss.ToString
                End If
            Next

            Dim giornoAss As String = ""

            ' Rows come ordered by day, so a row whose day equals the previous one fills the
            ' second slot. A first absence on a holiday day overwrites the "Festivo" entry, and a
            ' third absence on one day overwrites the second.
            For Each row2 As DataRow In dataset1.Tables(0).Rows
                If giornoAss = CStr(row2(4) - 1) Then
                    assenze(row2(4) - 1, 2) = CStr(row2(5))
                    assenze(row2(4) - 1, 3) = CStr(row2(6))
                Else
                    assenze(row2(4) - 1, 0) = CStr(row2(5))
                    assenze(row2(4) - 1, 1) = CStr(row2(6))
                End If
                giornoAss = (CStr(row2(4) - 1))
            Next


            ' stringheFinali starts as ordinary hours, overtime, expected hours and a fourth
            ' value, all "0". Ricalcola then replaces the whole array.
            For k = 1 To UltimoGiorno(meseString, annoString)
                stringheFinali(0) = "0"
                stringheFinali(1) = "0"
                giorSett = GiornoSettimana2(k, meseString, annoString)
                ' Expected hours: ss on an "x" day, the fixed hours on a fixed-hours day, and 0 on
                ' a day off.
                If giCongrui(giorSett) Then
                    stringheFinali(2) = ss
                Else
                    If comp(giorSett) Then
                        stringheFinali(2) = complFest(giorSett)
                    Else
                        stringheFinali(2) = "0"
                    End If

                End If
                stringheFinali(3) = "0"
                TextBox5.Text = ""
                TextBox6.Text = ""
                Dim h1 As Integer = 0
                ' Lines are stored from slot 0 up, so an empty slot 0 means no kept punch line for
                ' that day and h1 stays 0.
                If totTim(k - 1, h1, 0) = Nothing Then
                Else
                    ' If no line matches this employee's badge, the loop ends with h1 =
                    ' Rows.Count. That slot is always empty, so the punch values used below are
                    ' Nothing and are written as empty strings.
                    For h1 = 0 To datasetMenu.Tables(0).Rows.Count - 1
                        If totTim(k - 1, h1, 0) = datasetMenu.Tables(0).Rows(h)(11) Then
                            ' A fixed-hours weekday with 0 hours gets True as the last argument
                            ' instead of the weekday number.
                            If comp(giorSett) And stringheFinali(2) = "0" Then
                                stringheFinali = Ricalcola(totTim(k - 1, h1, 1), totTim(k - 1, h1, 2), totTim(k - 1, h1, 3), totTim(k - 1, h1, 4), totTim(k - 1, h1, 5), totTim(k - 1, h1, 6), stringheFinali(2), True)
                            Else
                                stringheFinali = Ricalcola(totTim(k - 1, h1, 1), totTim(k - 1, h1, 2), totTim(k - 1, h1, 3), totTim(k - 1, h1, 4), totTim(k - 1, h1, 5), totTim(k - 1, h1, 6), stringheFinali(2), giorSett.ToString)
                            End If

                            Exit For
                        End If

                    Next



                End If

                ' The first absence hours are written into SQL text, so a decimal comma is turned
                ' into a dot, e.g. "7,5" becomes "7.5".
                Dim appoOreAss As String = assenze(k - 1, 1).ToString.Replace(",", ".")
                If assenze(k - 1, 0) = "Festivo" Then
                    ' On a holiday all worked hours count as overtime.
                    stringheFinali(1) = CStr(CDbl(stringheFinali(1)) + CDbl(stringheFinali(0)))
                    stringheFinali(0) = "0"
                    ' A holiday on a day off is paid imp1 if the next weekday (Sunday-index 6
                    ' wraps to 0) is also off, else imp2. The number is converted to text here,
                    ' which the later comma replacement handles.
                    If Not giCongrui(giorSett) And Not comp(giorSett) Then
                        If giorSett = 6 Then
                            If Not giCongrui(0) And Not comp(0) Then
                                appoOreAss = imp1
                            Else
                                appoOreAss = imp2
                            End If
                        Else
                            If Not giCongrui(giorSett + 1) And Not comp(giorSett + 1) Then
                                appoOreAss = imp1
                            Else
                                appoOreAss = imp2
                            End If

                        End If

                    End If
                Else
                    ' Work on a day off is moved entirely to overtime and is never flagged.
                    If Not giCongrui(giorSett) And Not comp(giorSett) Then
                        stringheFinali(1) = CStr(CDbl(stringheFinali(1)) + CDbl(stringheFinali(0)))
                        stringheFinali(0) = "0"
                    Else

                        ' On a working day, ordinary plus both absence hours must equal ss or a
                        ' non-zero fixed value. For example, with ss = 8, 6 worked plus a 2-hour
                        ' absence passes, while 6 alone flags the day.
                        If CDbl(stringheFinali(0)) + CDbl(assenze(k - 1, 1)) + CDbl(assenze(k - 1, 3)) <> ss Then
                            If CDbl(stringheFinali(0)) + CDbl(assenze(k - 1, 1)) + CDbl(assenze(k - 1, 3)) = complFest(giorSett) And complFest(giorSett) <> 0 Then

                            Else
                                Dim oggi As Date = Date.Today
                                ' Today and later days of the current month are not flagged, since
                                ' their punches may still be incomplete.
                                If oggi.Year = CInt(annoString) And oggi.Month = CInt(meseString) And oggi.Day <= k Then
                                Else
                                    aggiorInCong = True
                                    stringaincong = stringaincong + CStr(k) + ", "
                                End If
                            End If
                        End If
                    End If
                End If


                ' Looks up an existing row for this employee and day. RicavaImpianti then returns
                ' the three location values written as Loc1 to Loc3.
                Dim dsCart = GestioneDB.Seleziona("SELECT * FROM Cartellino WHERE Anno = " & annoString & " AND Mese = " & meseString & " AND giorno = " & k & " AND CodDip = " & datasetMenu.Tables(0).Rows(h)(0), PercorsoDatabase, "")
                'ricavaimpianti
                Dim row2() As String = RicavaImpianti(datasetMenu.Tables(0).Rows(h)(11), annoString, meseString, k, totTim(k - 1, h1, 1), totTim(k - 1, h1, 2), totTim(k - 1, h1, 3), totTim(k - 1, h1, 4), totTim(k - 1, h1, 5), totTim(k - 1, h1, 6))

                ' When overwriting is off and exactly one row exists, it is updated only if its
                ' columns 12, 14, 16 and 18 all read "0"; otherwise it is left as is. Every other
                ' case inserts a new row, including when two or more rows already exist.
                If dsCart.Tables(0).Rows.Count = 1 And Not CancellaPresenti Then
                    If dsCart.Tables(0).Rows(0)(12).ToString = "0" And dsCart.Tables(0).Rows(0)(14).ToString = "0" And dsCart.Tables(0).Rows(0)(16).ToString = "0" And dsCart.Tables(0).Rows(0)(18).ToString = "0" Then
                        conAg.Open()

                        ' Numbers are pasted into the SQL text with dots, while punch times,
                        ' absence types and locations go through ParametriCartellino.
                        stringa2 = "UPDATE Cartellino SET GiornoSet = '" + GiornoInLettere(giorSett) + "',entrata1 = @entrata1, uscita1 = @uscita1, entrata2 = @entrata2, uscita2 = @uscita2, entrata3 = @entrata3, uscita3 = @uscita3 , Ordinarie = " & stringheFinali(0).Replace(",", ".") & ", Straordinarie = " & stringheFinali(1).Replace(",", ".") & ", Assenza1 = @assenza1, OreAss1 = " & appoOreAss.Replace(",", ".") & ", Assenza2 = @assenza2, OreAss2 = " & CStr(CDbl(assenze(k - 1, 3))).Replace(",", ".") & ", Loc1 = @imp1, Loc2 = @imp2, Loc3 = @imp3 WHERE CodDip = " & datasetMenu.Tables(0).Rows(h)(0) & " AND Anno = " & annoString & " AND Mese = " & meseString & " AND Giorno = " & k
                        cmd = New SQLiteCommand(stringa2, conAg)
                        ParametriCartellino(cmd, totTim(k - 1, h1, 1), totTim(k - 1, h1, 2), totTim(k - 1, h1, 3), totTim(k - 1, h1, 4), totTim(k - 1, h1, 5), totTim(k - 1, h1, 6), assenze(k - 1, 0), assenze(k - 1, 2), row2(0), row2(1), row2(2))

                        rowaff = cmd.ExecuteNonQuery
                        conAg.Close()

                    End If
                Else

                    conAg.Open()
                    ' The values and parameter order match the UPDATE above, so both paths store
                    ' the same day.
                    stringa2 = ("INSERT INTO Cartellino (CodDip, Anno, Mese, Giorno, GiornoSet, entrata1, uscita1, entrata2, uscita2, entrata3, uscita3, Ordinarie, Straordinarie, Assenza1, OreAss1, Assenza2, OreAss2, Loc1, Loc2, Loc3) VALUES (" & datasetMenu.Tables(0).Rows(h)(0) & " , " & annoString & ", " & meseString & ", " & k & ", '" & GiornoInLettere(giorSett) & "', @entrata1, @uscita1, @entrata2, @uscita2, @entrata3, @uscita3, " & stringheFinali(0).Replace(",", ".") & ", " & stringheFinali(1).Replace(",", ".") & ", @assenza1, " & appoOreAss.Replace(",", ".") & ", @assenza2, " & CStr(CDbl(assenze(k - 1, 3))).Replace(",", ".") & ", @imp1, @imp2, @imp3)")
                    cmd = New SQLiteCommand(stringa2, conAg)
                    ParametriCartellino(cmd, totTim(k - 1, h1, 1), totTim(k - 1, h1, 2), totTim(k - 1, h1, 3), totTim(k - 1, h1, 4), totTim(k - 1, h1, 5), totTim(k - 1, h1, 6), assenze(k - 1, 0), assenze(k - 1, 2), row2(0), row2(1), row2(2))

                    rowaff = cmd.ExecuteNonQuery
                    conAg.Close()
                End If

            Next


            If aggiorInCong Then

                conn.Open()
                ' Stores the flagged days as text such as "3, 7, ", keeping the trailing
                ' separator.
                stringa3 = "INSERT INTO Incongruenze (CodDip, Anno, Mese, GiorniNonCongrui) VALUES (" & datasetMenu.Tables(0).Rows(h)(0) & " , " & annoString & ", " & meseString & ", '" & stringaincong & "')"
                cmd = New SQLiteCommand(stringa3, conn)
                rowaff = cmd.ExecuteNonQuery
                conn.Close()

            End If
            ' Runs once per processed employee, after all days are written. It passes the code, a
            ' name built from columns 1 and 2, the month, the year and column 4.
            AggiornaStraordinari(datasetMenu.Tables(0).Rows(h)(0), datasetMenu.Tables(0).Rows(h)(1).ToString + " " + datasetMenu.Tables(0).Rows(h)(2).ToString, meseString, annoString, datasetMenu.Tables(0).Rows(h)(4))
        Next
        Form13.Close()
        ' assunto is True here only when every employee fell outside the month.
        If assunto Then
            MsgBox("Non risulta assunto nessun lavoratore nel periodo selezionato, controllare nella finestra 'Lavoratori' le voi 'Data Assunzione' e 'Data Dimissioni'")
        Else
            MsgBox("Database Aggiornato!")
        End If
        TabControl1.SelectedIndex = 0
        Dim strutt() As String
        Try
            If Tipo = "Jalvizo" Or Tipo = "JalvizoIS" Then
                strutt = Directory.GetDirectories(Application.StartupPath)
                For i = 0 To UBound(strutt)
                    If strutt(i).IndexOf("ExtensionSettings") <> -1 Then Continue For
                Next
            End If
        Catch ex As Exception

        End Try
12:     aggiornaIncongrui()

    End Sub

    ''' <summary>
    ''' Binds the eleven named parameters in the order of nomi, so callers must pass entrate/uscite
    ''' 1–3, the two absence types and three locations in that order. A Nothing value becomes an
    ''' empty string.
    ''' </summary>
    Private Shared Sub ParametriCartellino(ByVal cmd As SQLiteCommand, ByVal ParamArray valori() As String)
        Dim nomi() As String = {"@entrata1", "@uscita1", "@entrata2", "@uscita2", "@entrata3", "@uscita3", "@assenza1", "@assenza2", "@imp1", "@imp2", "@imp3"}
        For i As Integer = 0 To nomi.Length - 1
            cmd.Parameters.AddWithValue(nomi(i), If(valori(i), ""))
        Next
    End Sub
End Class
