' Fills the monthly Cartellino table in the SQLite database for every employee, for the year and
' month picked in ComboBox2 and ComboBox3, and then marks that month's holidays.
' AggiornaSenzaCartellini reads the Dipendenti, OrariLavoro, Festivi and Cartellino tables into
' DataSets. From each employee's OrariLavoro row it derives default shift times and hours. It then
' inserts day rows up to the month's last day, or up to yesterday for the current month.
' UltimoGiorno bounds that range, and GiornoSettimana labels each day, which decides whether times
' are written. The other helpers convert weekday indexes, combine times through trasforma and
' ritrasforma, classify parity, and open other forms from the menu.
Imports System.Data.SQLite
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every validation failure shows a message and ends the method without writing to the
    ''' database; only the fully validated branch opens the progress window and inserts rows.
    ''' </summary>
    Public Sub AggiornaSenzaCartellini()
        Dim giorno As Integer
        ' Both a year (ComboBox2) and a month (ComboBox3) must be chosen; otherwise only the
        ' message at the end is shown.
        If ComboBox2.SelectedIndex <> -1 And ComboBox3.SelectedIndex <> -1 Then
            ' giorno is the last day to fill: the month's length from UltimoGiorno, called with
            ' the month first and the year second, e.g. month 2 of 2024 gives 29.
            giorno = UltimoGiorno(ComboBox3.SelectedItem, ComboBox2.SelectedItem)
            If ComboBox2.SelectedItem = Today.Year And ComboBox3.SelectedItem = Today.Month Then
                ' For the current month only days up to yesterday are filled, e.g. on the 15th
                ' giorno becomes 14; on the 1st it becomes 0, which the next check rejects.
                giorno = Today.Day - 1
            End If
            If giorno = 0 Then
                MsgBox("Non è possibile creare un archivio il primo giorno dello stesso mese")
            Else
                ' A month later than today's in the current year is refused here; the following
                ' check refuses any later year, whatever its month.
                If ComboBox3.SelectedItem > Today.Month And ComboBox2.SelectedItem = Today.Year Then
                    MsgBox("Non è possibile creare un archivio relativo ad un mese futuro")
                Else
                    If ComboBox2.SelectedItem > Today.Year Then
                        MsgBox("Non è possibile creare un archivio relativo ad un mese futuro")
                    Else
                        Dim query As String
                        query = ""
                        query = "SELECT * FROM Dipendenti"
                        Dim percorso As String
                        percorso = PercorsoDatabase
                        ' Each query gets its own connection to the same file at PercorsoDatabase;
                        ' the adapter opens and closes the connection itself during Fill.
                        Dim connessione As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & percorso)
                        Dim dad As New SQLiteDataAdapter(query, connessione)
                        Dim ds As New DataSet
                        dad.Fill(ds, "Dipendenti")

                        Dim query1 As String
                        query1 = ""
                        query1 = "SELECT * FROM OrariLavoro"
                        Dim connessione1 As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & percorso)
                        Dim dad1 As New SQLiteDataAdapter(query1, connessione1)
                        Dim ds1 As New DataSet
                        dad1.Fill(ds1, "OrariLavoro")


                        Dim query2 As String
                        query2 = ""
                        ' Holidays are filtered by month only, so every Festivi row with this Mese
                        ' applies to whichever year is chosen; column 1 is later read as the day
                        ' number.
                        query2 = "SELECT * FROM Festivi WHERE Mese = @Mese"

                        Dim connessione2 As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & percorso)
                        Dim dad2 As New SQLiteDataAdapter(query2, connessione2)
                        dad2.SelectCommand.Parameters.AddWithValue("@Mese", CInt(ComboBox3.SelectedItem))
                        Dim ds2 As New DataSet
                        dad2.Fill(ds2, "Festivi")


                        ' Work schedules are checked before employees, so an empty OrariLavoro
                        ' shows its message even when Dipendenti is also empty.
                        If ds1.Tables(0).Rows.Count = 0 Then
                            MsgBox("Inserire gli orari di lavoro")
                        Else
                            If ds.Tables(0).Rows.Count = 0 Then
                                MsgBox("Non ci sono dipendenti nell'archivio")
                            Else
                                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''VARIABILI'''''''''''''''''''''''''''''''''''''''
                                Dim entrata1 As String
                                entrata1 = ""
                                Dim uscita1 As String
                                uscita1 = ""
                                Dim entrata2 As String
                                entrata2 = ""
                                Dim uscita2 As String
                                uscita2 = ""
                                Dim CalcolaOre As Double
                                Dim query3 As String
                                query3 = ""
                                ' Loaded once before the loop, it tells which employees already
                                ' have any Cartellino rows for this year and month. Its
                                ' connection, connessione3, is reused later and opened and closed
                                ' around every insert and update.
                                query3 = "SELECT * FROM Cartellino WHERE Anno = @Anno AND Mese = @Mese"
                                Dim connessione3 As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & percorso)
                                Dim dad3 As New SQLiteDataAdapter(query3, connessione3)
                                dad3.SelectCommand.Parameters.AddWithValue("@Anno", CInt(ComboBox2.SelectedItem))
                                dad3.SelectCommand.Parameters.AddWithValue("@Mese", CInt(ComboBox3.SelectedItem))
                                Dim comand3 As New SQLiteCommand(query3, connessione3)
                                Dim ds3 As New DataSet
                                dad3.Fill(ds3, "Cartellino")
                                Dim test As Boolean
                                test = False
                                Dim CodDip As Integer
                                Dim inserimentoCart As Integer
                                ' The progress window stays open for the whole employee loop and
                                ' is closed only after the last employee.
                                Form13.Show()


                                Dim h As Integer
                                For h = 0 To ds.Tables(0).Rows.Count - 1
                                    ' Progress is a percentage of the last index, e.g. 5 employees
                                    ' at h = 2 give 2*100/4 = 50. Math.Max avoids a division by
                                    ' zero when there is a single employee, whose bar stays at 0.
                                    Form13.PB1.Value = (h * 100) / Math.Max(ds.Tables(0).Rows.Count - 1, 1)
                                    For Each RowC As DataRow In ds3.Tables(0).Rows
                                        ' Cartellino column 1 is matched against the employee's
                                        ' column 0, its code. The first hit sets test and CodDip
                                        ' and ends the scan.
                                        If RowC(1) = ds.Tables(0).Rows(h)(0) Then
                                            test = True
                                            CodDip = RowC(1)
                                            Exit For
                                        End If
                                    Next


                                    ' These are reset for each employee, so someone with no
                                    ' matching schedule gets empty times and 0 hours instead of
                                    ' the previous employee's values.
                                    entrata1 = ""
                                    uscita1 = ""
                                    entrata2 = ""
                                    uscita2 = ""
                                    CalcolaOre = 0
                                    For Each row As DataRow In ds1.Tables(0).Rows
                                        ' Employee column 8 selects the schedule row whose column
                                        ' 0 matches it; Exit For keeps only the first match.
                                        If row(0) = ds.Tables(0).Rows(h)(8) Then
                                            ' When columns 3 and 4 both read as dates, the
                                            ' schedule has two shifts. Otherwise only columns 1
                                            ' and 2 are used, and the second shift stays empty.
                                            If IsDate(row(3).ToString) And IsDate(row(4).ToString) Then
                                                entrata1 = row(1).ToString
                                                uscita1 = row(2).ToString
                                                entrata2 = row(3).ToString
                                                uscita2 = row(4).ToString


                                                ' Drops everything up to and including the first
                                                ' space, so a value holding a date part and then a
                                                ' time part keeps only the time text; with no space,
                                                ' IndexOf gives -1 and nothing is removed.
                                                entrata1 = entrata1.Remove(0, entrata1.IndexOf(" ") + 1)
                                                uscita1 = uscita1.Remove(0, uscita1.IndexOf(" ") + 1)
                                                entrata2 = entrata2.Remove(0, entrata2.IndexOf(" ") + 1)
                                                uscita2 = uscita2.Remove(0, uscita2.IndexOf(" ") + 1)
                                                ' Removes three characters starting at the first
                                                ' dot, e.g. "08.00.00" becomes "08.00"; the text
                                                ' must contain a dot, because IndexOf returning -1
                                                ' makes Remove throw.
                                                entrata1 = entrata1.Remove(entrata1.IndexOf("."), 3)
                                                uscita1 = uscita1.Remove(uscita1.IndexOf("."), 3)
                                                entrata2 = entrata2.Remove(entrata2.IndexOf("."), 3)
                                                uscita2 = uscita2.Remove(uscita2.IndexOf("."), 3)


                                                ' Ordinary hours are the second shift's end minus
                                                ' its start, plus the first shift's end minus its
                                                ' start. Form10.Ore2Double converts each value from
                                                ' the full stored text, not from the trimmed
                                                ' strings.
                                                CalcolaOre = Form10.Ore2Double(row(4).ToString) - Form10.Ore2Double(row(3).ToString) + Form10.Ore2Double(row(2).ToString) - Form10.Ore2Double(row(1).ToString)

                                            Else


                                                entrata1 = row(1).ToString
                                                uscita1 = row(2).ToString
                                                entrata2 = ""
                                                uscita2 = ""

                                                entrata1 = entrata1.Remove(0, entrata1.IndexOf(" ") + 1)
                                                uscita1 = uscita1.Remove(0, uscita1.IndexOf(" ") + 1)

                                                entrata1 = entrata1.Remove(entrata1.IndexOf("."), 3)
                                                uscita1 = uscita1.Remove(uscita1.IndexOf("."), 3)

                                                ' For a single-shift schedule the hours are just
                                                ' uscita1 minus entrata1, in Ore2Double terms.
                                                CalcolaOre = Form10.Ore2Double(row(2).ToString) - Form10.Ore2Double(row(1).ToString)

                                            End If
                                            Exit For
                                        End If
                                    Next




                                    ' test is True when the employee already has some Cartellino
                                    ' rows this month; only the missing tail of days is then
                                    ' added.
                                    If test = True Then

                                        Dim query4 As String
                                        query4 = ""
                                        ' Counts this employee's rows for the month; that count is
                                        ' treated as the number of days already filled, starting
                                        ' from day 1.
                                        query4 = "SELECT * FROM Cartellino WHERE Anno = @Anno AND Mese = @Mese AND CodDip = @CodDip"
                                        Dim connessione4 As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & percorso)
                                        Dim dad4 As New SQLiteDataAdapter(query4, connessione4)
                                        dad4.SelectCommand.Parameters.AddWithValue("@Anno", CInt(ComboBox2.SelectedItem))
                                        dad4.SelectCommand.Parameters.AddWithValue("@Mese", CInt(ComboBox3.SelectedItem))
                                        dad4.SelectCommand.Parameters.AddWithValue("@CodDip", CodDip)
                                        Dim comand4 As New SQLiteCommand(query4, connessione4)
                                        Dim ds4 As New DataSet
                                        dad4.Fill(ds4, "Cartellino")


                                        ' If the employee is already filled up to giorno, nothing
                                        ' is inserted and the holiday updates below are skipped
                                        ' too.
                                        If giorno = ds4.Tables(0).Rows.Count Then

                                        Else

                                            Dim giornoIniziale, giornoFinale As Integer
                                            ' Filling continues after the last existing row, e.g.
                                            ' 20 rows and giorno 31 insert days 21 to 31. If the
                                            ' count exceeds giorno, the loop runs zero times but
                                            ' holidays are still updated.
                                            giornoIniziale = ds4.Tables(0).Rows.Count + 1
                                            giornoFinale = giorno
                                            For inserimentoCart = giornoIniziale To giornoFinale
                                                connessione3.Open()
                                                ' Saturdays and Sundays get a row with only the
                                                ' identifying columns, while weekdays also receive
                                                ' the employee's default times and Ordinarie.
                                                If GiornoSettimana(inserimentoCart, ComboBox3.SelectedItem, ComboBox2.SelectedItem) = "Sa" Or GiornoSettimana(inserimentoCart, ComboBox3.SelectedItem, ComboBox2.SelectedItem) = "Do" Then
                                                    query3 = "INSERT INTO Cartellino (CodDip, Anno, Mese, Giorno, GiornoSet) VALUES (@CodDip, @Anno, @Mese, @Giorno, @GiornoSet)"
                                                Else

                                                    query3 = "INSERT INTO Cartellino (CodDip, Anno, Mese, Giorno, GiornoSet, entrata1, uscita1, entrata2, uscita2, Ordinarie) VALUES (@CodDip, @Anno, @Mese, @Giorno, @GiornoSet, @entrata1, @uscita1, @entrata2, @uscita2, @Ordinarie)"
                                                End If

                                                comand3 = New SQLiteCommand(query3, connessione3)
                                                ' The employee code comes from Dipendenti column 0,
                                                ' the same value that CodDip was matched on.
                                                comand3.Parameters.AddWithValue("@CodDip", ds.Tables(0).Rows(h)(0))
                                                comand3.Parameters.AddWithValue("@Anno", CInt(ComboBox2.SelectedItem))
                                                comand3.Parameters.AddWithValue("@Mese", CInt(ComboBox3.SelectedItem))
                                                comand3.Parameters.AddWithValue("@Giorno", inserimentoCart)
                                                comand3.Parameters.AddWithValue("@GiornoSet", GiornoSettimana(inserimentoCart, ComboBox3.SelectedItem, ComboBox2.SelectedItem))
                                                comand3.Parameters.AddWithValue("@entrata1", entrata1)
                                                comand3.Parameters.AddWithValue("@uscita1", uscita1)
                                                comand3.Parameters.AddWithValue("@entrata2", entrata2)
                                                comand3.Parameters.AddWithValue("@uscita2", uscita2)
                                                comand3.Parameters.AddWithValue("@Ordinarie", CalcolaOre)

                                                Dim righe As Integer = comand3.ExecuteNonQuery()
                                                connessione3.Close()


                                            Next

                                            ' For each of the month's holidays, the times and
                                            ' Ordinarie are cleared, Assenza1 is set to Festivo
                                            ' and OreAss1 to the employee's daily hours. This
                                            ' matches any existing row for that day, including
                                            ' rows written before this call.
                                            For Each rowf As DataRow In ds2.Tables(0).Rows
                                                connessione3.Open()
                                                query3 = "UPDATE Cartellino SET entrata1 = '', uscita1 = '', entrata2 = '', uscita2 = '' , Ordinarie = '', Assenza1 = 'Festivo', OreAss1 = @OreAss1 WHERE Anno = @Anno AND Mese = @Mese AND Giorno = @Giorno AND CodDip = @CodDip"

                                                comand3 = New SQLiteCommand(query3, connessione3)
                                                comand3.Parameters.AddWithValue("@OreAss1", CalcolaOre)
                                                comand3.Parameters.AddWithValue("@Anno", CInt(ComboBox2.SelectedItem))
                                                comand3.Parameters.AddWithValue("@Mese", CInt(ComboBox3.SelectedItem))
                                                comand3.Parameters.AddWithValue("@Giorno", CInt(rowf(1)))
                                                comand3.Parameters.AddWithValue("@CodDip", ds.Tables(0).Rows(h)(0))

                                                Dim righe As Integer = comand3.ExecuteNonQuery()
                                                connessione3.Close()

                                            Next

                                        End If
                                    Else


                                        ' With no rows yet for this employee and month, every day
                                        ' from 1 to giorno is inserted, using the same weekday and
                                        ' weekend rule as above.
                                        For inserimentoCart = 1 To giorno
                                            connessione3.Open()
                                            If GiornoSettimana(inserimentoCart, ComboBox3.SelectedItem, ComboBox2.SelectedItem) = "Sa" Or GiornoSettimana(inserimentoCart, ComboBox3.SelectedItem, ComboBox2.SelectedItem) = "Do" Then
                                                query3 = "INSERT INTO Cartellino (CodDip, Anno, Mese, Giorno, GiornoSet) VALUES (@CodDip, @Anno, @Mese, @Giorno, @GiornoSet)"
                                            Else

                                                query3 = "INSERT INTO Cartellino (CodDip, Anno, Mese, Giorno, GiornoSet, entrata1, uscita1, entrata2, uscita2, Ordinarie) VALUES (@CodDip, @Anno, @Mese, @Giorno, @GiornoSet, @entrata1, @uscita1, @entrata2, @uscita2, @Ordinarie)"
                                            End If

                                            comand3 = New SQLiteCommand(query3, connessione3)
                                            comand3.Parameters.AddWithValue("@CodDip", ds.Tables(0).Rows(h)(0))
                                            comand3.Parameters.AddWithValue("@Anno", CInt(ComboBox2.SelectedItem))
                                            comand3.Parameters.AddWithValue("@Mese", CInt(ComboBox3.SelectedItem))
                                            comand3.Parameters.AddWithValue("@Giorno", inserimentoCart)
                                            comand3.Parameters.AddWithValue("@GiornoSet", GiornoSettimana(inserimentoCart, ComboBox3.SelectedItem, ComboBox2.SelectedItem))
                                            comand3.Parameters.AddWithValue("@entrata1", entrata1)
                                            comand3.Parameters.AddWithValue("@uscita1", uscita1)
                                            comand3.Parameters.AddWithValue("@entrata2", entrata2)
                                            comand3.Parameters.AddWithValue("@uscita2", uscita2)
                                            comand3.Parameters.AddWithValue("@Ordinarie", CalcolaOre)

                                            Dim righe As Integer = comand3.ExecuteNonQuery()
                                            connessione3.Close()

                                        Next

                                        ' This is the same holiday marking as in the partial case;
                                        ' a holiday after giorno matches no row, so its UPDATE
                                        ' changes nothing.
                                        For Each r As DataRow In ds2.Tables(0).Rows
                                            connessione3.Open()
                                            query3 = "UPDATE Cartellino SET entrata1 = '', uscita1 = '', entrata2 = '', uscita2 = '' , Ordinarie = '', Assenza1 = 'Festivo', OreAss1 = @OreAss1 WHERE Anno = @Anno AND Mese = @Mese AND Giorno = @Giorno AND CodDip = @CodDip"
                                            comand3 = New SQLiteCommand(query3, connessione3)
                                            comand3.Parameters.AddWithValue("@OreAss1", CalcolaOre)
                                            comand3.Parameters.AddWithValue("@Anno", CInt(ComboBox2.SelectedItem))
                                            comand3.Parameters.AddWithValue("@Mese", CInt(ComboBox3.SelectedItem))
                                            comand3.Parameters.AddWithValue("@Giorno", CInt(r(1)))
                                            comand3.Parameters.AddWithValue("@CodDip", ds.Tables(0).Rows(h)(0))
                                            Dim righe As Integer = comand3.ExecuteNonQuery()
                                            connessione3.Close()

                                        Next

                                    End If
                                    ' Cleared here because the Cartellino scan only ever sets it
                                    ' to True; without this, every later employee would take the
                                    ' partial-fill path.
                                    test = False
                                    Dim query6_1 As String
                                    query6_1 = ""
                                    query6_1 = "SELECT * FROM AssenzeGiorni WHERE CodDip = @CodDip"
                                    Dim connessione6_1 As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & percorso)
                                    Dim dad6_1 As New SQLiteDataAdapter(query6_1, connessione6_1)
                                    dad6_1.SelectCommand.Parameters.AddWithValue("@CodDip", ds.Tables(0).Rows(h)(0))
                                    Dim ds6_1 As New DataSet
                                    dad6_1.Fill(ds6_1, "AssenzeGiorni")
                                    For Each rowa As DataRow In ds6_1.Tables(0).Rows
                                        If rowa(2) = ComboBox2.Text Or rowa(6) = ComboBox2.Text Then


                                            If rowa(3) = ComboBox3.Text Or rowa(7) = ComboBox3.Text Then
                                            End If
                                        End If
                                    Next
                                Next
                                ' Reached after all employees, so the progress window closes
                                ' before the confirmation message.
                                Form13.Close()
                                MsgBox("Database Aggiornato!")
                            End If


                        End If
                    End If
                End If
            End If
        Else
            MsgBox("Selezionare Anno e Mese")
        End If
    End Sub
    ''' <summary>
    ''' Returns the number of days in the month; any value other than the listed 31- and 30-day
    ''' months, including values outside 1 to 12, is treated as February. Any year divisible by 4
    ''' counts as a leap year, e.g. 2024 gives 29 and 2023 gives 28.
    ''' </summary>
    Public Function UltimoGiorno(ByVal mese As Integer, ByVal anno As Integer) As Integer
        If mese = 1 Or mese = 3 Or mese = 5 Or mese = 7 Or mese = 8 Or mese = 10 Or mese = 12 Then
            Return 31
        ElseIf mese = 4 Or mese = 6 Or mese = 9 Or mese = 11 Then
            Return 30
        Else
            If anno Mod 4 = 0 Then
                Return 29
            Else
                Return 28
            End If
        End If

    End Function
    ''' <summary>
    ''' Returns the two-letter Italian weekday abbreviation, from Lu for Monday to Do for Sunday,
    ''' with the Else branch covering Sunday. AggiornaSenzaCartellini compares the result against Sa
    ''' and Do.
    ''' </summary>
    Public Function GiornoSettimana(ByVal giorno As Integer, ByVal mese As Integer, ByVal anno As Integer) As String

        Dim data As Date
        ' The day/month/year text is turned into a Date by Visual Basic's string conversion in the
        ' current culture, so it is read in that culture's date order; e.g. 1, 1, 2024 is a Monday
        ' and gives Lu. A day that does not exist makes the conversion throw an
        ' InvalidCastException.
        data = giorno & "/" & mese & "/" & anno
        Select Case data.DayOfWeek

            Case DayOfWeek.Monday
                Return "Lu"
            Case DayOfWeek.Tuesday
                Return "Ma"
            Case DayOfWeek.Wednesday
                Return "Me"
            Case DayOfWeek.Thursday
                Return "Gi"
            Case DayOfWeek.Friday
                Return "Ve"
            Case DayOfWeek.Saturday
                Return "Sa"
            Case Else
                Return "Do"
        End Select
    End Function
    ''' <summary>
    ''' Maps a Monday-based index, 0 for Monday up to 5 for Saturday, to the same abbreviations
    ''' GiornoSettimana uses; 6 and any other value give Do. It is the inverse of GiornoSettimana2.
    ''' </summary>
    Public Function GiornoInLettere(ByVal giorno As Int16) As String
        Select Case giorno
            Case 0
                Return "Lu"
            Case 1
                Return "Ma"
            Case 2
                Return "Me"
            Case 3
                Return "Gi"
            Case 4
                Return "Ve"
            Case 5
                Return "Sa"
            Case Else
                Return "Do"
        End Select
    End Function
    ''' <summary>
    ''' Returns a Monday-based weekday index, Monday 0 to Sunday 6, unlike DayOfWeek where Sunday is
    ''' 0; the date text is built and converted as in GiornoSettimana.
    ''' </summary>
    Public Function GiornoSettimana2(ByVal giorno As Integer, ByVal mese As Integer, ByVal anno As Integer) As Integer
        Dim data As Date
        data = giorno & "/" & mese & "/" & anno
        Select Case data.DayOfWeek

            Case DayOfWeek.Monday
                Return 0
            Case DayOfWeek.Tuesday
                Return 1
            Case DayOfWeek.Wednesday
                Return 2
            Case DayOfWeek.Thursday
                Return 3
            Case DayOfWeek.Friday
                Return 4
            Case DayOfWeek.Saturday
                Return 5
            Case Else
                Return 6
        End Select
    End Function
    ''' <summary>
    ''' These menu handlers only show other forms, each through the form's default instance.
    ''' </summary>
    Private Sub StraordinariToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StraordinariToolStripMenuItem.Click
        Form11.Show()
    End Sub
    Private Sub TabellaAssenzeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabellaAssenzeToolStripMenuItem.Click
        Form12.Show()


    End Sub
    Private Sub InserimentoAssenzaSingolaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InserimentoAssenzaSingolaToolStripMenuItem.Click
        Form14.Show()
    End Sub
    ''' <summary>
    ''' Converts each argument through trasforma, adds t2, subtracts t1 and adds t4, then formats
    ''' the total back with ritrasforma.
    ''' </summary>
    Public Function calcola(ByVal t1 As String, ByVal t2 As String, ByVal t4 As String) As String
        Try
            Dim tot As Integer = 0
            Dim i As Int16 = 0
            Dim sec As Integer = trasforma(t2)
            tot += sec
            i += 1
            sec = trasforma(t1)
            tot -= sec
            i += 1
            sec = trasforma(t4)
            tot += sec
            i += 1

            ' A negative total is raised by 86400, the number of seconds in a day, e.g. -3600
            ' becomes 82800 before formatting.
            If tot < 0 Then
                tot = tot + 86400
                Dim totr = ritrasforma(tot)
                Return totr

            Else
                Dim totr = ritrasforma(tot)
                Return totr

            End If


        Catch ex As Exception
            ' Any exception from the conversions yields an empty string instead of propagating to
            ' the caller.
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Returns pari for even numbers, including 0 and negatives such as -4, and dispari otherwise;
    ''' in Visual Basic -3 Mod 2 is -1, which also gives dispari.
    ''' </summary>
    Public Function OddOrEven(
ByVal TheNumber As Long) As String
        Try
            If (TheNumber Mod 2) = 0 Then
                Return "pari"
            Else
                Return "dispari"
            End If
        Catch
            Return "dispari"
        End Try
    End Function

End Class
