' Recomputes the hours of one day of a work-time sheet held on the form. cerchiamoilgiorno reads
' one OrariLavoro timetable row into shared fields: scheduled entry times, daily hours, the
' per-weekday flags and the weekly hour limit. It then calls OrarioMensilegg, which fills
' Mensilegg from OrariMensili for the selected year and month. Ricalcolagg reads that state, the
' day picked in ComboBox6, ComboBox3 and ComboBox2, the FESTIVI table and the clock times in the
' masked boxes. From these it sets the expected hours, raises early entries, calls Ricalcola or
' Ricalcolanew2 and spreads the four results over TextBox8 to TextBox11, so the timetable and
' month must be loaded before it runs.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Dichiarazione Variabili"

#End Region

#Region "Funzioni Generiche"

    ''' <summary>
    ''' Works out rip1, the hours expected on the selected day, from the monthly timetable first and
    ''' the weekly flags otherwise, then a holiday zeroes it; the results of Ricalcola are then
    ''' split against rip1 and, when a weekly limit is set, against the running weekly total.
    ''' </summary>
    Sub Ricalcolagg()


        Dim vett(3) As String
        Dim rip1 As Double = oreGiornalieregg
        Dim ripG As Double
        Dim msg As String = ""
        Dim Ds, Ds3 As DataSet
        Dim entrata1Mem, entrata2Mem As String
        Ds = New DataSet

        Dim EsOrLav As Boolean = False
        ' giornosett indexes the seven-entry settimanagg, settimana2gg and oreGiornaliere2gg
        ' arrays filled by cerchiamoilgiorno.
        Dim giornosett As Int16 = GiornoSettimana2(CInt(ComboBox6.Text), CInt(ComboBox3.Text), CInt(ComboBox2.Text))
        If codmensilegg <> "" Then
            ' The weekly entry times are saved here because a monthly row may overwrite them
            ' below; they are put back at the end of the method.
            entrata1Mem = entrata1gg
            entrata2Mem = entrata2gg
            Dim ore As Int16
            ore = 0
            ' Mensilegg is indexed by the Giorno of each row of the month.
            If Mensilegg(CInt(ComboBox6.Text), 4) <> "" Then
                entrata1gg = Mensilegg(CInt(ComboBox6.Text), 0)
                ' A one-digit hour such as "8:00:00" becomes "08:00:00", matching the
                ' eight-character form used everywhere else.
                If entrata1gg.Length = 7 Then
                    entrata1gg = "0" & entrata1gg
                End If
                If Mensilegg(CInt(ComboBox6.Text), 2) <> "" Then
                    entrata2gg = Mensilegg(CInt(ComboBox6.Text), 2)
                    If entrata2gg.Length = 7 Then
                        entrata2gg = "0" & entrata2gg
                    End If
                End If
                EsOrLav = True
                rip1 = arrotonda(Mensilegg(CInt(ComboBox6.Text), 4))
                GoTo nomensile
            End If
            ' Slot 5 (extra hours) changes only the expected hours; entry times and EsOrLav stay
            ' as they are.
            If Mensilegg(CInt(ComboBox6.Text), 5) <> "" Then
                rip1 = arrotonda(Mensilegg(CInt(ComboBox6.Text), 5))
                GoTo nomensile
            End If

        End If
        ' Weekly fallback: a day marked "x" keeps the full oreGiornalieregg, a day with its own
        ' hour count uses that, and any other day expects 0.
        If (settimanagg(giornosett) = True) Then
        ElseIf (settimana2gg(giornosett) = True) Then
            rip1 = oreGiornaliere2gg(giornosett)
        Else
            rip1 = 0
        End If
nomensile:

        Ds3 = New DataSet

        ' Holidays are matched on day and month only, so a row applies in every year; exactly one
        ' match zeroes the expected hours, and the Try hides a failed query.
        Ds3 = Seleziona("SELECT * FROM FESTIVI WHERE Giorno = " & Val(ComboBox6.Text) & " AND Mese = " & Val(ComboBox3.Text), PercorsoDatabase, "")

        Try
            If Ds3.Tables(0).Rows.Count = 1 Then
                rip1 = 0


            End If
        Catch ex As Exception

        End Try


        If settimanagg(giornosett) = True Or
            EsOrLav = True Then
            ' With CheckBox4 or the "welleromessina" option no entry time is raised.
            If CheckBox4.Checked = True Or Opzione = "welleromessina" Then

            ElseIf entrata2gg <> "" And MaskedTextBox3.Text.Replace("  .", "").Replace("  :", "") <> "" Then
                Dim rip, ripE1, ripU1 As Double


                Try
                    rip = Ore2Double(CDate(MaskedTextBox1.Text))
                    ripE1 = Ore2Double(CDate(MaskedTextBox3.Text))

                    ' Each entry earlier than its scheduled time is raised to it, e.g.
                    ' MaskedTextBox1 at 07:50 with entrata1gg 08:00 becomes 08:00.
                    If (MaskedTextBox5.Text.Replace("  .", "").Replace("  :", "")) = "" Then
                        If rip < Ore2Double(CDate(entrata1gg)) Then
                            MaskedTextBox1.Text = entrata1gg
                        End If
                        If ripE1 < Ore2Double(CDate(entrata2gg)) Then
                            MaskedTextBox3.Text = entrata2gg
                        End If
                    Else
                        Dim ripU2 As Double
                        ripU2 = Ore2Double(CDate(MaskedTextBox5.Text))
                        If rip < Ore2Double(CDate(entrata1gg)) Then
                            MaskedTextBox1.Text = entrata1gg
                        End If
                        ' MaskedTextBox5 is raised only when MaskedTextBox3 was not.
                        If ripE1 < Ore2Double(CDate(entrata2gg)) Then
                            MaskedTextBox3.Text = entrata2gg
                        ElseIf ripU2 < Ore2Double(CDate(entrata2gg)) Then
                            MaskedTextBox5.Text = entrata2gg
                        End If


                    End If
                    ' MaskedTextBox1 is read again, so the comparison with uscita1gg uses the
                    ' value possibly just raised.
                    If uscita1gg <> "" Then
                        ripU1 = Ore2Double(CDate(MaskedTextBox1.Text))
                        If ripU1 < Ore2Double(CDate(uscita1gg)) Then
                            MaskedTextBox1.Text = uscita1gg
                        End If


                    End If
                Catch ex As Exception


                End Try
            ElseIf MaskedTextBox1.Text.Replace("  .", "").Replace("  :", "") <> "" Then
                Dim rip As Double


                Try
                    rip = Ore2Double(CDate(MaskedTextBox1.Text))
                    If rip < Ore2Double(CDate(entrata1gg)) Then
                        MaskedTextBox1.Text = entrata1gg
                    End If
                Catch ex As Exception
                    Dim ex2 As String
                    ex2 = ex.ToString


                End Try


            End If


        End If


        ' Timetable code "2" under "welleromessina" uses Ricalcolanew2; every other case passes
        ' the employee's Nota2 to Ricalcola.
        If codiceOrariogg = "2" And Opzione = "welleromessina" Then
            vett = Ricalcolanew2(MaskedTextBox1.Text, MaskedTextBox2.Text, MaskedTextBox3.Text, MaskedTextBox4.Text, MaskedTextBox5.Text, MaskedTextBox6.Text, rip1, giornosett.ToString, False)
        Else
            Dim ds2 As DataSet
            ds2 = New DataSet
            ds2 = Seleziona("SELECT Nota2 FROM Dipendenti WHERE ID = " & Val(idlavgg), PercorsoDatabase, "")
            Dim MatricolaGenerica2 As Integer = 0
            Try
                ' Nota2 is used as an integer; a missing row or non-numeric value leaves 0.
                MatricolaGenerica2 = CInt(ds2.Tables(0).Rows.Item(0)(0))
            Catch ex As Exception

            End Try
            vett = Ricalcola(MaskedTextBox1.Text, MaskedTextBox2.Text, MaskedTextBox3.Text, MaskedTextBox4.Text, MaskedTextBox5.Text, MaskedTextBox6.Text, rip1, giornosett.ToString, "", MatricolaGenerica2, 0)
        End If
        ' ripG is the sum of the first two results; a negative sum gets 24 added, e.g. -2 becomes
        ' 22.
        ripG = CDbl(vett(0)) + CDbl(vett(1))

        If (ripG < 0) Then
            ripG = ripG + 24
        End If

        ' A weekday with its own hour count of 0 is recomputed with the full daily hours, and the
        ' whole worked time goes into TextBox8; under "welleromalta" vett keeps the first result.
        If settimana2gg(giornosett) = True And oreGiornaliere2gg(giornosett) = 0 And Opzione <> "MelvoNix" Then
            If Opzione = "welleromalta" Then

            Else

                vett = Ricalcola(MaskedTextBox1.Text, MaskedTextBox2.Text, MaskedTextBox3.Text, MaskedTextBox4.Text, MaskedTextBox5.Text, MaskedTextBox6.Text, oreGiornalieregg, True)
            End If


            ripG = CDbl(vett(0)) + CDbl(vett(1))

            TextBox8.Text = arrotonda(ripG)

            ' Absence selections are cleared and the other three result boxes zeroed.
            ComboBox9.Text = ""
            ComboBox7.Text = ""
            ComboBox8.Text = ""
            TextBox9.Text = "0"
            TextBox10.Text = "0"
            TextBox11.Text = "0"

        Else
            TextBox8.Text = vett(0)
            TextBox9.Text = vett(1)
            TextBox10.Text = vett(2)
            TextBox11.Text = vett(3)

            If TextBox9.Text <> "0" Then
                ' With SoloRipCom set, any nonzero TextBox9 ticks CheckBox1.
                If SoloRipCom = True Then


                    CheckBox1.Checked = True
                End If


            End If
            Dim ripoz1 As Double
            ' ripoz1 is the hours in TextBox8 plus TextBox10, compared below with the expected
            ' rip1.
            ripoz1 = CDbl(TextBox8.Text) + CDbl(TextBox10.Text)

            If TextBox10.Text = "0" Then
                ComboBox7.Text = ""
                ComboBox8.Text = ""
                TextBox10.Text = vett(2)
                If AssPermesso <> "" And TextBox10.Text <> "0" Then

                    ComboBox7.Text = AssPermesso

                End If


            Else

                ' Equal hours change nothing; more hours (or "milavo") apply the AssPermesso
                ' absence; "valnevia" leaves the boxes; otherwise the shortfall goes to TextBox11.
                If ripoz1 = rip1 Then

                ElseIf ripoz1 > rip1 Or Opzione = "milavo" Then


                    TextBox10.Text = vett(2)
                    If AssPermesso <> "" And TextBox10.Text <> "0" Then

                        ComboBox7.Text = AssPermesso

                    End If

                ElseIf Opzione = "valnevia" Then

                Else


                    Dim ripF As Double
                    ' For example rip1 8, TextBox8 6 and TextBox10 1 give ripoz1 7 and a shortfall
                    ' of 1.
                    ripF = rip1 - ripoz1

                    TextBox11.Text = arrotonda(Math.Round(ripF, 4))

                End If

            End If



        End If

        ' Weekly cap: hours over OreSettimanaligg in the running week total move from TextBox8 to
        ' TextBox9.
        If OreSettimanali = True And OreSettimanali = True And ripG <> 0 Then
            Dim ripSott1 As Double
            ' Day 1 starts from OreUGMPgg; later days read cell 17 of the grid row two below the
            ' day number, since row 0 holds day 1, so row (day - 2) is the previous day.
            If CInt(ComboBox6.Text) = 1 Then
                ripSott1 = OreUGMPgg
            Else

                ripSott1 = CDbl(DataGridView1.Rows(CInt(ComboBox6.Text) - 2).Cells(17).Value)
            End If
            ' When giornosett is 0 the running total restarts from zero.
            If giornosett = 0 Then
                ripSott1 = 0


            End If
            ripSott1 = ripSott1 + CDbl(TextBox8.Text) + CDbl(TextBox9.Text)
            If OreSettimanali = True Then
                Dim tot1 As Double
                tot1 = CDbl(TextBox8.Text) + CDbl(TextBox9.Text)
                ' With a limit of 40, 36 hours before and 6 today, the total is 42 and the excess
                ' 2, giving TextBox8 4 and TextBox9 2; with 42 before, the excess 8 is not below
                ' 6, so all 6 go to TextBox9.
                If OreSettimanaligg >= ripSott1 Then
                    TextBox8.Text = tot1.ToString
                    TextBox9.Text = "0"
                Else
                    Dim maggministr As Double
                    maggministr = ripSott1 - OreSettimanaligg
                    If maggministr < tot1 Then
                        TextBox8.Text = tot1 - maggministr
                        TextBox9.Text = maggministr
                    Else


                        TextBox8.Text = "0"
                        TextBox9.Text = tot1

                    End If

                End If

            End If

        End If

        ' A change in either entry time restores both weekly times together.
        If (entrata1gg <> entrata1Mem Or entrata2gg <> entrata2Mem) And entrata1Mem <> "" Then

            entrata1gg = entrata1Mem
            entrata2gg = entrata2Mem
        End If

    End Sub


    ''' <summary>
    ''' Loads timetable codiceOrariogg: scheduled daily hours and entry times, the weekly limit and
    ''' the weekday flags, then refreshes the monthly table; only the first row returned is read.
    ''' </summary>
    Sub cerchiamoilgiorno()
        Dim Ds As DataSet
        Dim msg As String = ""

        msg = "SELECT * FROM OrariLavoro WHERE ID = " & CInt(codiceOrariogg)

        Dim cn As New System.Data.SQLite.SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & PercorsoDatabase)
        Dim adoc As New SQLite.SQLiteDataAdapter(msg, cn)
        Ds = New DataSet
        adoc.Fill(Ds, "OrariLavoro")
        Dim i As Integer = 0
        Do
            ' Both flag arrays are cleared first so a day left blank in the timetable counts as
            ' unmarked.
            settimanagg(i) = False
            settimana2gg(i) = False
            i += 1
        Loop Until i = 7
        OreSettimanali = False
        OreSettimanaligg = 0
        ' Column 12 is the weekly limit; OreSettimanali turns on only for a nonzero value.
        If IsDBNull(Ds.Tables(0).Rows(0).Item(12)) = False Then
            OreSettimanaligg = CDbl(Ds.Tables(0).Rows(0).Item(12))
            OreSettimanali = Not (OreSettimanaligg = 0)
        End If
        ' Columns 1 to 4 are two shifts, start and end each; daily hours are (4 - 3) + (2 - 1),
        ' e.g. 08:00-12:00 and 13:00-17:00 give 8.
        If IsDate(Ds.Tables(0).Rows(0).Item(3).ToString) = True And IsDate(Ds.Tables(0).Rows(0).Item(4).ToString) = True Then
            totgg = Ore2Double(CDate(Ds.Tables(0).Rows(0).Item(4).ToString)) - Ore2Double(CDate(Ds.Tables(0).Rows(0).Item(3).ToString)) + Ore2Double(CDate(Ds.Tables(0).Rows(0).Item(2).ToString)) - Ore2Double(CDate(Ds.Tables(0).Rows(0).Item(1).ToString))
            Dim vett() As String
            ' The value is split on spaces to take the time after the date part.
            vett = Ds.Tables(0).Rows(0).Item(1).ToString.Split(" ")
            entrata1gg = vett(1)

            vett = Ds.Tables(0).Rows(0).Item(3).ToString.Split(" ")
            entrata2gg = vett(1)
            If entrata1gg.Length = 7 Then
                entrata1gg = "0" & entrata1gg
            End If
            If entrata2gg.Length = 7 Then
                entrata2gg = "0" & entrata2gg
            End If
            totgg = Math.Round(totgg, 2)
            totgg = arrotonda(totgg)

        Else
            ' Only one shift (columns 1 and 2): entrata2gg is not set here.
            If IsDate(Ds.Tables(0).Rows(0).Item(2).ToString) = True And IsDate(Ds.Tables(0).Rows(0).Item(1).ToString) = True Then
                Dim vett() As String
                vett = Ds.Tables(0).Rows(0).Item(1).ToString.Split(" ")
                entrata1gg = vett(1)
                If entrata1gg.Length = 7 Then
                    entrata1gg = "0" & entrata1gg
                End If

                totgg = Ore2Double(CDate(Ds.Tables(0).Rows(0).Item(2).ToString)) - Ore2Double(CDate(Ds.Tables(0).Rows(0).Item(1).ToString))
                totgg = Math.Round(totgg, 2)
                totgg = arrotonda(totgg)
            Else
                totgg = 0
            End If
        End If
        ' A span past midnight comes out negative and gets 24 added, e.g. -16 becomes 8.
        If totgg < 0 Then
            totgg += 24
        End If
        oreGiornalieregg = totgg


        i = 0


        ' Columns 5 to 11 map to weekdays 0 to 6: "x" means a full day, any other non-empty value
        ' is that day's own hour count.
        Do
            If Ds.Tables(0).Rows(0).Item(i + 5).ToString = "x" Then

                settimanagg(i) = True
            Else
                If Ds.Tables(0).Rows(0).Item(i + 5).ToString <> "" Then
                    settimana2gg(i) = True


                    oreGiornaliere2gg(i) = CDbl(Ds.Tables(0).Rows(0).Item(i + 5).ToString)

                End If

            End If
            i = i + 1
        Loop Until i = 7
        ' The monthly table is refreshed every time, so it matches the timetable just loaded.
        OrarioMensilegg()

    End Sub

    ''' <summary>
    ''' Fills Mensilegg with one row per day of the selected month for the monthly code
    ''' codmensilegg, or does nothing when the code is empty.
    ''' </summary>
    Sub OrarioMensilegg()


        Dim cod As String
        cod = codmensilegg
        Dim ds1 As New DataSet

        If cod <> "" Then
            Dim I2, II2 As Int16
            I2 = 0
            Dim entrata1, entrata2, uscita1, uscita2, ordinarie, extra As String
            Dim tot As Double
            ' Quotes in the code are doubled so it stays inside the SQL string literal.
            ds1 = Seleziona("Select * from OrariMensili WHERE Anno = " & Val(ComboBox2.Text) & " AND " & "Mese = " & Val(ComboBox3.Text) & " AND " & "Descrizione = " & "'" & cod.Replace("'", "''") & "' Order By Giorno", PercorsoDatabase, "")

            For II2 = 0 To ds1.Tables(0).Rows.Count - 1


                entrata1 = ""
                entrata2 = ""
                uscita1 = ""
                uscita2 = ""
                ordinarie = ""
                extra = ""
                ' With all four times, ordinary hours are (9 - 8) + (7 - 6); slot 0 stores column
                ' 6, slot 1 column 7, slot 2 column 8 and slot 3 column 9.
                If ds1.Tables(0).Rows(II2).Item(8).ToString <> "" And ds1.Tables(0).Rows(II2).Item(9).ToString <> "" Then
                    ordinarie = Ore2Double(CDate(ds1.Tables(0).Rows(II2).Item(9).ToString)) - Ore2Double(CDate(ds1.Tables(0).Rows(II2).Item(8).ToString)) + Ore2Double(CDate(ds1.Tables(0).Rows(II2).Item(7).ToString)) - Ore2Double(CDate(ds1.Tables(0).Rows(II2).Item(6).ToString))
                    Dim vett() As String
                    vett = ds1.Tables(0).Rows(II2).Item(6).ToString.Split(" ")
                    entrata1 = vett(1)

                    vett = ds1.Tables(0).Rows(II2).Item(8).ToString.Split(" ")
                    uscita1 = vett(1)
                    If entrata1.Length = 7 Then
                        entrata1 = "0" & entrata1
                    End If
                    If uscita1.Length = 7 Then
                        uscita1 = "0" & uscita1
                    End If

                    vett = ds1.Tables(0).Rows(II2).Item(7).ToString.Split(" ")
                    entrata2 = vett(1)
                    vett = ds1.Tables(0).Rows(II2).Item(9).ToString.Split(" ")
                    uscita2 = vett(1)
                    If entrata2.Length = 7 Then
                        entrata2 = "0" & entrata2
                    End If
                    If uscita2.Length = 7 Then
                        uscita2 = "0" & uscita2
                    End If


                Else
                    ' With only columns 6 and 7, ordinary hours are their difference and slots 2
                    ' and 3 stay empty.
                    If ds1.Tables(0).Rows(II2).Item(6).ToString <> "" And ds1.Tables(0).Rows(II2).Item(7).ToString <> "" Then
                        ordinarie = Ore2Double(CDate(ds1.Tables(0).Rows(II2).Item(7).ToString)) - Ore2Double(CDate(ds1.Tables(0).Rows(II2).Item(6).ToString))
                        Dim vett() As String
                        vett = ds1.Tables(0).Rows(II2).Item(6).ToString.Split(" ")
                        entrata1 = vett(1)
                        vett = ds1.Tables(0).Rows(II2).Item(7).ToString.Split(" ")
                        entrata2 = vett(1)
                        If entrata2.Length = 7 Then
                            entrata2 = "0" & entrata2
                        End If
                        If entrata1.Length = 7 Then
                            entrata1 = "0" & entrata1
                        End If

                    Else


                        ' A day without times may still carry extra hours in column 10, which
                        ' Ricalcolagg uses as expected hours.
                        If ds1.Tables(0).Rows(II2).Item(10).ToString <> "" Then
                            extra = CDbl(ds1.Tables(0).Rows(II2).Item(10).ToString)

                        Else
                            tot = 0
                        End If
                    End If


                End If
                Dim passaggioggMens As Int16
                passaggioggMens = ds1.Tables(0).Rows(II2).Item("Giorno")
                Mensilegg(passaggioggMens, 0) = entrata1
                Mensilegg(passaggioggMens, 1) = entrata2
                Mensilegg(passaggioggMens, 2) = uscita1
                Mensilegg(passaggioggMens, 3) = uscita2
                Mensilegg(passaggioggMens, 4) = ordinarie
                Mensilegg(passaggioggMens, 5) = extra

            Next
        End If

    End Sub
    ''' <summary>
    ''' Writes 0 into any empty result box, since CDbl on an empty string throws, as in the sums
    ''' done in Ricalcolagg.
    ''' </summary>
    Sub controllocellavuota()
        If TextBox8.Text = "" Then
            TextBox8.Text = 0
        End If
        If TextBox9.Text = "" Then
            TextBox9.Text = 0
        End If
        If TextBox10.Text = "" Then
            TextBox10.Text = 0
        End If
        If TextBox11.Text = "" Then
            TextBox11.Text = 0
        End If

    End Sub
#End Region

End Class
