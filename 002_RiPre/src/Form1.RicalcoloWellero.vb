' Works out, for one day's clock-in/clock-out times, how many hours count as ordinary work, how
' many as excess and how many are short, and returns them as four strings. Both functions accept
' up to three in/out pairs of "hh:mm" text and pick a path by how many of the six values parse as
' times: three pairs, two pairs (a shift) or one continuous pair. Each path builds a raw
' worked-hours figure and, in Ricalcolanew2, a shortfall figure. A common tail then rounds these,
' subtracts MinutiDaTogliere and splits the result against the expected daily hours. The tail also
' reads the shared settings TolleranzaRitardo and FrazioneOraria, and Ricalcolanew2 reads and then
' clears the shared saltapausa flag.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns ordinary hours in slot 0, excess hours in slot 1 and the shortfall Ris in slot 2,
    ''' all as text; slot 3 is always "0". giorno is compared with 5 and 6 as a number, so it must
    ''' hold numeric text whenever a time path is taken.
    ''' </summary>
    Public Function Ricalcolanew2(ByVal ora1 As String, ByVal ora2 As String, ByVal ora3 As String, ByVal ora4 As String, ByVal ora5 As String, ByVal ora6 As String, ByVal oregiornaliere As Double, ByVal giorno As String, ByVal pausa As Boolean) As String()
        Dim Ris, relz As Double
        Dim Risultato(3) As String
        Dim k As Integer
        Dim riposoore As Double
        Dim ritardo As Boolean
        Dim conta1 As Integer
        Dim entr, dent1, ente1, ente2, dent3 As Double

        Ris = 0
        ' Both midnight spellings become "00:00" so the later checks only need to test one value.
        If ora4 = "24:00" Then
            ora4 = "00:00"
        End If
        If ora4 = "23:59" Then
            ora4 = "00:00"
        End If
        If ora2 = "24:00" Then
            ora2 = "00:00"
        End If
        If ora2 = "23:59" Then
            ora2 = "00:00"
        End If

        ' These zeros are what the caller gets when the inputs match no path.
        Risultato(0) = "0"
        Risultato(1) = "0"
        Risultato(2) = "0"
        Risultato(3) = "0"

        ritardo = False
        ' One slot per hour of the day. A slot is set to 1 when the worked intervals cover that
        ' hour, and the core-hour loops below read the map.
        Dim valoriore(23) As Int16

        If IsDate(ora1) And IsDate(ora2) And IsDate(ora3) And IsDate(ora4) And IsDate(ora5) And IsDate(ora6) Then
            ' Only ente2 and dent3 keep these tolerance-shifted values; entr is overwritten with
            ' the raw entry time on the next line.
            entr = Ore2Double(CDate(ora1)) - Ore2Double(CDate("00:" & TolleranzaRitardo & ":00"))
            dent1 = Ore2Double(CDate(ora2)) - Ore2Double(CDate("00:" & TolleranzaRitardo & ":00"))
            ente2 = Ore2Double(CDate(ora3)) - Ore2Double(CDate("00:" & TolleranzaRitardo & ":00"))
            dent3 = Ore2Double(CDate(ora5)) - Ore2Double(CDate("00:" & TolleranzaRitardo & ":00"))
            entr = Ore2Double(CDate(ora1))
            ' A late entry is moved up to the next quarter or half hour, or to the next whole
            ' hour, and Ris records the lateness. For example, 8:10 (8.1667) becomes 8.25, so Ris
            ' is 0.25. An entry of exactly 9 is left as it is.
            If entr > 8 And entr <= 8.25 Then
                entr = 8.25
            ElseIf entr > 8.25 And entr <= 8.5 Then
                entr = 8.5
            ElseIf entr > 8.5 And entr < 9 Then
                entr = 9
            ElseIf entr > 9 Then
                entr = arrotondaEcc(entr, 1)
            End If
            Ris = entr - 8
            ' If subtracting the tolerance does not change the rounded time, the raw time is used
            ' instead of the shifted one.
            If Not (arrotonda(ente2) = arrotonda(Ore2Double(CDate(ora3)))) Then
            Else
                ente2 = Ore2Double(CDate(ora3))
            End If
            If Not (arrotonda(dent3) = arrotonda(Ore2Double(CDate(ora5)))) Then
            Else
                dent3 = Ore2Double(CDate(ora5))
            End If
            ' Sums the three intervals. For example, 8-12, 13-17 and 18-19 give 4 + 4 + 1 = 9. An
            ' exit written as midnight counts as 0 here and is corrected by the +24 step further
            ' down.
            relz = Ore2Double(CDate(ora2)) - entr + Ore2Double(CDate(ora4)) - ente2 + Ore2Double(CDate(ora6)) - dent3
        ElseIf IsDate(ora1) And IsDate(ora2) And IsDate(ora3) And IsDate(ora4) Then
            'TURNO
            Dim vvecchia1 As Integer
            Dim vvecchia2 As Integer
            ' Marks the hours of the second pair first: from the rounded-up entry to the
            ' rounded-down exit, with a midnight exit marking up to hour 24.
            vvecchia1 = arrotondaEcc(Ore2Double(CDate(ora3)), 1)
            If ora4 = "24:00" Or ora4 = "00:00" Then
                vvecchia2 = 24
            Else
                vvecchia2 = arrotondaDif(Ore2Double(CDate(ora4)), "1:00")
            End If

            For k = 0 To 23
                If k >= vvecchia1 And k < vvecchia2 Then
                    valoriore(k) = 1
                End If
            Next

            ' The first pair has no midnight check, so an exit of "00:00" goes straight to
            ' arrotondaDif.
            vvecchia1 = arrotondaEcc(Ore2Double(CDate(ora1)), 1)
            vvecchia2 = arrotondaDif(Ore2Double(CDate(ora2)), "1:00")

            For k = 0 To 23
                If k >= vvecchia1 And k < vvecchia2 Then
                    valoriore(k) = 1
                End If
            Next

            ' conta1 counts marked hours from 17 to 23. It is used only in the excess adjustment
            ' after the split and stays 0 on the other paths.
            For k = 17 To 23
                If valoriore(k) = 1 Then
                    conta1 = conta1 + 1
                End If
            Next

            entr = Ore2Double(CDate(ora1))
            ente1 = Ore2Double(CDate(ora3))

            ' ora4 now holds a number as text, which the relz formula and the later ora4 < 17.5
            ' test rely on.
            If ora4 = "24:00" Or ora4 = "00:00" Then
                ora4 = 24
            Else
                If giorno = 5 Or giorno = 6 Then
                    ora4 = arrotondaDif(Ore2Double(CDate(ora4)), "0:30")
                Else
                    ora4 = arrotondaDif(Ore2Double(CDate(ora4)), "1:00")
                End If
            End If

            ' Entries between 8 and 8.5 take back part of the missing hour 8. For example,
            ' entering at 8:10 leaves hour 8 unmarked, so it adds 1 to Ris below, and the net
            ' shortfall is 1 - 0.75 = 0.25.
            If entr > 8 And entr <= 8.25 Then
                entr = 8.25
                Ris = Ris - 0.75
            ElseIf entr > 8.25 And entr <= 8.5 Then
                entr = 8.5
                Ris = Ris - 0.5
            ElseIf entr > 8.5 And entr < 9 Then
                entr = 9
            ElseIf entr > 9 Then
                entr = arrotondaEcc(entr, 1)
            End If

            ' Each core hour from 8 to 11 and from 13 to 16 that no interval covers adds a full
            ' hour to Ris. Hour 12 is skipped as the lunch slot.
            For k = 8 To 11
                If valoriore(k) = 0 Then
                    Ris = Ris + 1
                End If
            Next

            For k = 13 To 16
                If valoriore(k) = 0 Then
                    Ris = Ris + 1
                End If
            Next

            'Accorcio la pausa pranzo di mezzora altrimenti sfora il tetto delle 48 settimanali
            If giorno = 5 Or giorno = 6 Then
                ' ora2 and ora3 are given numeric text here, so the following subtraction works on
                ' numbers.
                entr = Math.Round(entr, 4)
                ora2 = arrotondaDif(Ore2Double(CDate(ora2)), "0:30")
                ora3 = Math.Round(ente1, 4)
                ente1 = arrotondaEcc(ente1, 1)
            Else

                'Accorcio la pausa pranzo di un ora perche' arrotonda alle n*ore+1 (9.05 => 10:05 compresa) 
                'e questo implica un uscita posticipata di un ora

                entr = Math.Round(entr, 4)
                ora2 = arrotondaDif(Ore2Double(CDate(ora2)), "1:00")
                ora3 = Math.Round(ente1, 4)
                ente1 = arrotondaEcc(ente1, 1)

            End If

            ' ora2 and ora4 are strings holding numbers, and VB converts them implicitly in this
            ' arithmetic.
            relz = (ora2 - entr) + ora4 - ente1
            ' A short day that starts after 7:30 and ends before 17:30 is credited as the daily
            ' hours minus the shortfall, not as the clock difference.
            If relz <= 8 And oregiornaliere <> 0 Then
                If entr > 7.5 And ora4 < 17.5 Then
                    relz = oregiornaliere - Ris
                End If
            End If

        ElseIf IsDate(ora1) And IsDate(ora2) Then

            ' Single continuous interval: the hour map is filled the same way, and a midnight exit
            ' counts as 24.
            Dim vvecchia1 As Integer
            Dim vvecchia2 As Integer
            vvecchia1 = arrotondaEcc(Ore2Double(CDate(ora1)), 1)
            If ora2 = "24:00" Or ora2 = "00:00" Then
                vvecchia2 = 24
            Else
                vvecchia2 = arrotondaDif(Ore2Double(CDate(ora2)), "1:00")
            End If

            For k = 0 To 23
                If k >= vvecchia1 And k < vvecchia2 Then
                    valoriore(k) = 1
                End If
            Next

            entr = Ore2Double(CDate(ora1))

            If ora2 = "24:00" Or ora2 = "00:00" Then
                ente1 = 24
            Else
                ente1 = Ore2Double(CDate(ora2))
            End If

            ' ora1 is rewritten to "8:00" so the recomputation below counts from 8:00. The entr
            ' values set in this chain are replaced by that recomputation.
            If entr > 8 And entr <= 8.25 Then 'orario continuato
                ora1 = "8:00"
                Ris = Ris - 0.75
            ElseIf entr > 8.25 And entr <= 8.5 Then 'orario continuato
                ora1 = "8:00"
                Ris = Ris - 0.5
            ElseIf entr > 8.5 And entr < 9 Then
                entr = 9
            ElseIf entr > 9 Then
                entr = arrotondaEcc(entr, 1)
            End If

            For k = 8 To 11
                If valoriore(k) = 0 Then
                    Ris = Ris + 1
                End If
            Next

            For k = 13 To 16
                If valoriore(k) = 0 Then
                    Ris = Ris + 1
                End If
            Next

            ' On days 5 and 6 the times are rounded to half hours and the lunch hour is 13-14; on
            ' other days they are rounded to whole hours and lunch is 12-13. One hour is taken off
            ' when the interval spans lunch.
            If giorno = 5 Or giorno = 6 Then
                entr = arrotondaEcc(Ore2Double(CDate(ora1)), "0:30")
                ente1 = arrotondaDif(Ore2Double(CDate(ora2)), "0:30")
                If ora2 = "00:00" Then ente1 = 24
                If entr <= 13 And ente1 >= 14 Then
                    ' saltapausa is a shared flag that keeps the lunch hour in the total. It is
                    ' cleared at the end of every call, so it must be set again before each call
                    ' that needs it.
                    If saltapausa = False Then
                        relz = (ente1 - entr) - 1
                    Else
                        relz = (ente1 - entr)
                    End If
                Else
                    relz = ente1 - entr
                End If
            Else
                entr = arrotondaEcc(Ore2Double(CDate(ora1)), 1)
                ente1 = arrotondaDif(Ore2Double(CDate(ora2)), "1:00")
                If ora2 = "00:00" Then ente1 = 24
                If entr <= 12 And ente1 >= 13 Then
                    If saltapausa = False Then
                        relz = (ente1 - entr) - 1
                    Else
                        relz = (ente1 - entr)
                    End If
                Else
                    relz = ente1 - entr
                End If
            End If

            ' Without a break, the unrounded clock difference replaces relz, and Ris becomes
            ' whatever is missing from the daily hours.
            If pausa = False Then

                entr = Ore2Double(CDate(ora1))
                ente1 = Ore2Double(CDate(ora2))
                relz = ente1 - entr
                relz = arrotondaDif(relz)
                Ris = oregiornaliere - relz
            End If
        ElseIf ora1 = "  ." And ora2 = "  ." And ora3 = "  ." And ora4 = "  ." And ora5 = "  ." And ora6 = "  ." Then
            ' Six unfilled masked fields mean an empty day: zero worked hours still go through the
            ' split.
            relz = 0
        ElseIf ora1 = "  :" And ora2 = "  :" And ora3 = "  :" And ora4 = "  :" And ora5 = "  :" And ora6 = "  :" Then
            relz = 0
        Else
            ' Any other mix of inputs skips all calculation and returns the initial zeros.
            GoTo salto00
        End If

12:
        ' When the hour fraction setting is not 1, the total is rounded to 4 decimals and then
        ' through arrotondaDif.
        If FrazioneOraria <> 1 Then
            relz = Math.Round(relz, 4)
            relz = arrotondaDif(relz)
        End If

        ' riposoore is the threshold that relz + Ris must reach before any excess is reported.
        ' With no daily hours it drops to 0 and the shortfall is cleared.
        riposoore = 8.5
        If oregiornaliere = 0 Then
            Ris = 0
            riposoore = 0
        End If

        ' The deduction is set in minutes, so for example 30 takes off 0.5 hours.
        relz = relz - MinutiDaTogliere / 60


        ''''cerco di attaccarlo agli straordinari
        ''''qualcuno ha messo 29 e 99 invece di 30
        ''''ma e' cerca di baciarsi il cuore con i gomiti

        If relz.ToString.IndexOf("99") <> -1 Then
            ' The test matches "99" anywhere in the text, not only at the end. A value like 7.9999
            ' is nudged to 8.0000.
            relz = relz + 0.0001
        End If

        ' Handles an exit after midnight, for example 20:00 to 00:00 gives 0 - 20 = -20, and
        ' adding 24 gives 4.
        If relz < 0 Then
            relz = relz + 24
        End If

        ' A total below the daily hours is rounded with arrotondaDif at a one-hour step.
        If relz < oregiornaliere Then
            relz = arrotondaDif(relz, "1:00")
        End If

        ' Exact day with no shortfall: all of relz is ordinary and no excess is reported.
        If arrotonda(relz) = oregiornaliere And Ris = 0 Then ' controllo l'esattezza oraria
            Risultato(0) = arrotonda(relz - Ris)
            Risultato(1) = "0"
            If Ris >= 0.5 Then
                Risultato(1) = Ris
            End If
            Risultato(2) = Ris
            Risultato(3) = "0"
        ElseIf (arrotonda(relz) + Ris) > oregiornaliere Then

            ' For example, with 8 daily hours, relz 9 and Ris 0: slot 0 gets 8, and since 9 >=
            ' 8.5, slot 1 gets 1.
            Risultato(0) = arrotonda(oregiornaliere - Ris)
            If (relz + Ris) >= riposoore Then

                Try
                    ' When ora4 still holds clock text such as "13:00" or a blank mask, the
                    ' numeric comparison throws and the Catch reports the plain excess instead.
                    ' The zero branch applies only to weekday shifts with numeric ora4.
                    If entr > 7.4 And ora4 < 17.5 And ora4 <> "" And giorno <> "5" And giorno <> "6" Then
                        Risultato(1) = "0"
                    Else
                        Risultato(1) = arrotonda(relz - oregiornaliere + Ris)
                    End If

                Catch ex As Exception
                    Risultato(1) = arrotonda(relz - oregiornaliere + Ris)
                End Try

                Try

                    ' On shift days with a shortfall, the excess is replaced by the count of
                    ' covered evening hours, and ordinary hours become relz minus that count.
                    ' Conversion errors are ignored.
                    If Risultato(1) <> conta1 And conta1 <> 0 And Ris <> 0 Then

                        Risultato(1) = conta1
                        Risultato(0) = relz - conta1

                    End If

                Catch ex As Exception
                End Try

            Else
                Risultato(1) = "0"
            End If
            Risultato(2) = Ris
            Risultato(3) = "0"

        Else
            ' Total plus shortfall stays within the daily hours. A zero total is reported as a
            ' full day of shortfall.
            If relz <> 0 Then
                Risultato(0) = arrotonda(oregiornaliere - Ris)
            Else
                Risultato(0) = "0"
                Ris = oregiornaliere
            End If
            Risultato(1) = "0"
            Risultato(2) = Ris
            Risultato(3) = "0"
        End If
        ' The excess is finally rounded down with arrotondaDif to half hours on days 5 and 6, and
        ' to whole hours otherwise. The skip path bypasses this.
        If giorno = 5 Or giorno = 6 Then
            Risultato(1) = arrotondaDif(Risultato(1), "00:30")
        Else
            Risultato(1) = arrotondaDif(Risultato(1), "1:00")
        End If

salto00:
13:
        ' Every return passes here, so the shared lunch flag never carries over to the next call.
        saltapausa = False
        Return Risultato

    End Function

    ''' <summary>
    ''' Variant with half-hour granularity throughout. It leaves Ris at 0 except on the three-pair
    ''' path, ignores pausa and saltapausa, and in the short-day case reports the shortfall in slot
    ''' 2 as the daily hours minus relz.
    ''' </summary>
    Public Function Ricalcolanew3(ByVal ora1 As String, ByVal ora2 As String, ByVal ora3 As String, ByVal ora4 As String, ByVal ora5 As String, ByVal ora6 As String, ByVal oregiornaliere As Double, ByVal giorno As String, ByVal pausa As Boolean) As String()
        Dim Ris, relz As Double
        Dim Risultato(3) As String
        Dim k As Integer
        Dim riposoore As Double
        Dim ritardo As Boolean
        Dim dent1, ente1, dent2, ente2 As Double

        Ris = 0
        If ora4 = "23:59" Or ora4 = "24:00" Then
            ora4 = "00:00"
        End If
        If ora2 = "23:59" Or ora2 = "24:00" Then
            ora2 = "00:00"
        End If

        Risultato(0) = "0"
        Risultato(1) = "0"
        Risultato(2) = "0"
        Risultato(3) = "0"

        ritardo = False
        Dim valoriore(23) As Int16

        If IsDate(ora1) And IsDate(ora2) And IsDate(ora3) And IsDate(ora4) And IsDate(ora5) And IsDate(ora6) Then
            dent1 = Ore2Double(CDate(ora1)) - Ore2Double(CDate("00:" & TolleranzaRitardo & ":00"))
            ente1 = Ore2Double(CDate(ora2)) - Ore2Double(CDate("00:" & TolleranzaRitardo & ":00"))
            dent2 = Ore2Double(CDate(ora3)) - Ore2Double(CDate("00:" & TolleranzaRitardo & ":00"))
            ente2 = Ore2Double(CDate(ora5)) - Ore2Double(CDate("00:" & TolleranzaRitardo & ":00"))
            dent1 = Ore2Double(CDate(ora1))
            ' The bounds are strict here, so entries of exactly 8.25 or 8.5 stay unchanged.
            If dent1 > 8 And dent1 < 8.25 Then
                dent1 = 8.25
            ElseIf dent1 > 8.25 And dent1 < 8.5 Then
                dent1 = 8.5
            ElseIf dent1 > 8.5 And dent1 < 9 Then
                dent1 = 9
            ElseIf dent1 > 9 Then
                dent1 = arrotondaEcc(dent1, 1)
            End If
            ' The lateness counted from 8:00 becomes the shortfall. For example, an entry at 9:20
            ' is rounded up by arrotondaEcc, and Ris is that value minus 8.
            Ris = dent1 - 8
            If Not (arrotonda(dent2) = arrotonda(Ore2Double(CDate(ora3)))) Then
            Else
                dent2 = Ore2Double(CDate(ora3))
            End If
            If Not (arrotonda(ente2) = arrotonda(Ore2Double(CDate(ora5)))) Then
            Else
                ente2 = Ore2Double(CDate(ora5))
            End If
            ' Same three-interval sum as in Ricalcolanew2, using the tolerance-shifted values only
            ' where they change the rounded time.
            relz = Ore2Double(CDate(ora2)) - dent1 + Ore2Double(CDate(ora4)) - dent2 + Ore2Double(CDate(ora6)) - ente2
        ElseIf IsDate(ora1) And IsDate(ora2) And IsDate(ora3) And IsDate(ora4) Then
            'TURNO
            Dim vvecchia1 As Integer
            Dim vvecchia2 As Integer
            ' Hours are marked up to the exit rounded down to the half hour, and midnight counts
            ' as 24.
            vvecchia1 = arrotondaEcc(Ore2Double(CDate(ora3)), 1)
            If ora4 = "24:00" Or ora4 = "00:00" Then
                vvecchia2 = 24
            Else
                vvecchia2 = arrotondaDif(Ore2Double(CDate(ora4)), "0:30")
            End If

            For k = 0 To 23
                If k >= vvecchia1 And k < vvecchia2 Then
                    valoriore(k) = 1
                End If
            Next

            vvecchia1 = arrotondaEcc(Ore2Double(CDate(ora1)), 1)
            If ora2 = "24:00" Or ora2 = "00:00" Then
                vvecchia2 = 24
            Else
                vvecchia2 = arrotondaDif(Ore2Double(CDate(ora2)), "0:30")
            End If

            For k = 0 To 23
                If k >= vvecchia1 And k < vvecchia2 Then
                    valoriore(k) = 1
                End If
            Next

            Dim conta1 As Int16 = 0
            dent1 = Ore2Double(CDate(ora1))
            ente1 = Ore2Double(CDate(ora3))
            If ora4 = "24:00" Or ora4 = "00:00" Then
                ora4 = 24
            Else
                If giorno = 5 Or giorno = 6 Then
                    ora4 = arrotondaDif(Ore2Double(CDate(ora4)), "0:30")
                Else
                    ora4 = arrotondaDif(Ore2Double(CDate(ora4)), "0:30")
                End If
            End If

            ' One hour is taken off for each marked hour 0 and each marked hour 12, which serve as
            ' the night and noon breaks.
            If valoriore(0) = 1 Then conta1 += 1
            If valoriore(12) = 1 Then conta1 += 1
            dent1 = arrotondaEcc(dent1)
            ora2 = arrotondaDif(Ore2Double(CDate(ora2)), "0:30")
            ora3 = Math.Round(ente1, 4)
            ente1 = arrotondaEcc(ente1)
            ' ora2 holds numeric text at this point, so a midnight exit rounded to 0 is moved to
            ' 24.
            If ora2 = 0 Then
                ora2 = 24
            End If
            ' For example, 8-13 and 14-18 with hour 12 marked give (13 - 8) + 18 - 14 - 1 = 8,
            ' assuming the rounding leaves these whole hours unchanged.
            relz = (ora2 - dent1) + ora4 - ente1 - conta1

        ElseIf IsDate(ora1) And IsDate(ora2) Then

            Dim vvecchia1 As Integer
            Dim vvecchia2 As Integer
            vvecchia1 = arrotondaEcc(Ore2Double(CDate(ora1)), 1)
            If ora2 = "24:00" Or ora2 = "00:00" Then
                vvecchia2 = 24
            Else
                vvecchia2 = arrotondaDif(Ore2Double(CDate(ora2)), "0:30")
            End If

            For k = 0 To 23
                If k >= vvecchia1 And k < vvecchia2 Then
                    valoriore(k) = 1
                End If
            Next

            dent1 = Ore2Double(CDate(ora1))
            If ora2 = "24:00" Or ora2 = "00:00" Then
                ente1 = 24
            Else
                ente1 = Ore2Double(CDate(ora2))
            End If

            ' The entry is rounded up and the exit is rounded down to the half hour, replacing the
            ' raw values read just above.
            dent1 = arrotondaEcc(Ore2Double(CDate(ora1)))

            ente1 = arrotondaDif(Ore2Double(CDate(ora2)), "0:30")
            If ora2 = "00:00" Then ente1 = 24

            ' One hour is taken off when the interval covers 12-13, or covers 0-1 when it starts
            ' at midnight.
            If dent1 <= 12 And ente1 >= 13 Then
                relz = (ente1 - dent1) - 1
            ElseIf dent1 <= 0 And ente1 >= 1 Then
                relz = (ente1 - dent1) - 1
            Else
                relz = ente1 - dent1
            End If

        ElseIf ora1 = "  ." And ora2 = "  ." And ora3 = "  ." And ora4 = "  ." And ora5 = "  ." And ora6 = "  ." Then
            relz = 0
        ElseIf ora1 = "  :" And ora2 = "  :" And ora3 = "  :" And ora4 = "  :" And ora5 = "  :" And ora6 = "  :" Then
            relz = 0
        Else
            ' Inputs matching no path return the four initial zeros.
            GoTo salto00
        End If

        If FrazioneOraria <> 1 Then
            relz = Math.Round(relz, 4)
            relz = arrotondaDif(relz)
        End If

        riposoore = 8.5
        If oregiornaliere = 0 Then
            Ris = 0
            riposoore = 0
        End If

        relz = relz - MinutiDaTogliere / 60

        ''''cerco di attaccarlo agli straordinari
        ''''qualcuno ha messo 29 e 99 invece di 30
        ''''ma e' cerca di baciarsi il cuore con i gomiti

        If relz.ToString.IndexOf("99") <> -1 Then
            relz = relz + 0.0001
        End If

        If relz < 0 Then
            relz = relz + 24
        End If

        ' Unlike Ricalcolanew2, this case does not require a zero shortfall.
        If arrotonda(relz) = oregiornaliere Then

            Risultato(0) = arrotonda(relz - Ris)
            Risultato(1) = "0"
            If Ris >= 0.5 Then
                Risultato(1) = Ris
            End If
            Risultato(2) = Ris
            Risultato(3) = "0"

        ElseIf (arrotonda(relz) + Ris) > oregiornaliere Then
            Risultato(0) = arrotonda(oregiornaliere - Ris)
            If (relz + Ris) >= riposoore Then
                Risultato(1) = arrotonda(relz - oregiornaliere + Ris)
            Else
                Risultato(1) = "0"
            End If
            Risultato(2) = Ris
            Risultato(3) = "0"
        Else
            ' A short day reports the real total and the hours still missing. For example, with 8
            ' daily hours and relz 6.5, slot 0 gets 6.5 and slot 2 gets 1.5.
            Risultato(0) = Math.Round(relz, 2)
            Risultato(1) = "0"
            Risultato(2) = Math.Round(oregiornaliere - relz, 2)
            Risultato(3) = "0"
        End If
' No final rounding of the excess here, and saltapausa is left untouched.
salto00:
        Return Risultato

    End Function
End Class
