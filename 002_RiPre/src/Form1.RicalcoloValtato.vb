' Turns up to three clock-in/clock-out pairs for one day into a four-slot string array of hours:
' slot 0 is ordinary time, slot 1 is overtime, slot 2 is the shortfall, and slot 3 is always "0".
' Ricalcolanew5 snaps each entry time to a quarter-hour band using the entry tolerance, rounds
' entries with arrotondaEcc and exits with arrotondaDif, and sums the spans. It then takes off the
' break and splits the total against the daily hours before applying the form-wide overtime
' switches. Ricalcola is a simpler path: it moves entries back by TolleranzaRitardo and fills only
' slot 0. Both read shared form state, and Ricalcolanew5 also rewrites FrazioneOraria, calling
' contrfrazora after each assignment.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Data.SQLite
Imports System.IO
Imports Syncfusion.XlsIO
Partial Public Class Form1
    Inherits Form

    Public Function Ricalcolanew5(ByVal ora1 As String, ByVal ora2 As String, ByVal ora3 As String, ByVal ora4 As String, ByVal ora5 As String, ByVal ora6 As String, oregiornaliere As Double, giorno As String, coddip As String, codult As Integer) As String()
        Try
            ' "24:00" is turned into "00:00" so that it parses as a time. A Nothing argument
            ' throws here, and the empty Catch then skips the replacement for that argument and
            ' for all the ones after it.
            ora1 = ora1.Replace("24:00", "00:00")
            ora2 = ora2.Replace("24:00", "00:00")
            ora3 = ora3.Replace("24:00", "00:00")
            ora4 = ora4.Replace("24:00", "00:00")
            ora5 = ora5.Replace("24:00", "00:00")
            ora6 = ora6.Replace("24:00", "00:00")
        Catch ex As Exception

        End Try


        Dim orederisultato(3) As String
        orederisultato(0) = "0"
        orederisultato(1) = "0"
        orederisultato(2) = "0"
        orederisultato(3) = "0"
        Dim orainizio As Double
        ' orafine holds the worked hours as a Double, so a minute count divided by 60 can be
        ' subtracted from it and it can be compared with oregiornaliere.
        Dim orafine As Double
        Dim orainizio2 As Double
        Dim orainizio3 As Double


        '-----------------------------------FRAZIONE ORARIA 1 OPPURE 30
        FrazioneOraria = FrazioneOrariaPrincipale
        ' The global fraction is restored before the employee lookup, so a personal value read on
        ' an earlier call does not carry over to this one.
        contrfrazora()
        '-------------------------------legge la frazione oraria della persona se cè
        Try
            Dim qrdip As String
            Dim rs As New DataSet
            ' Single quotes in the employee id are doubled before the id is joined into the SQL
            ' text.
            qrdip = "Select FrazioneOrariaPersonalizzata from dipendenti where id = '" & coddip.ToString.Replace("'", "''") & "'"
            rs = GestioneDB.Seleziona(qrdip, PercorsoDatabase, "")
            ' An empty or "0" column keeps the global fraction. A missing employee row throws on
            ' Rows(0), and the empty Catch leaves the global value in place.
            If rs.Tables(0).Rows(0).Item(0).ToString <> "" And rs.Tables(0).Rows(0).Item(0).ToString <> "0" Then
                FrazioneOraria = rs.Tables(0).Rows(0).Item(0).ToString
                contrfrazora()
            End If
        Catch
        End Try


        Dim arrrr As Boolean = ArrotEcc

        If quantotolleri <> 0 Then
            If IsDate(ora1) And IsDate(ora2) And IsDate(ora3) And IsDate(ora4) And IsDate(ora5) And IsDate(ora6) Then
                Dim ore11 As DateTime = ora1
                Dim ore31 As DateTime = ora3
                Dim ore51 As DateTime = ora5
                If ore11.Minute <= quantotolleri And ore31.Minute <= quantotolleri And ore51.Minute <= quantotolleri Then arrrr = False
            ElseIf IsDate(ora1) And IsDate(ora2) And IsDate(ora3) And IsDate(ora4) Then
                Dim ore11 As DateTime = ora1
                Dim ore31 As DateTime = ora3
                If ore11.Minute <= quantotolleri And ore31.Minute <= quantotolleri Then arrrr = False
            ElseIf IsDate(ora1) And IsDate(ora2) Then
                Dim ore11 As DateTime = ora1
                If ore11.Minute <= quantotolleri Then arrrr = False
            End If
        End If
        ' An empty tolerance is set to "0" so that the CInt comparisons below do not throw.
        If minutitolleranzaentrata = "" Then minutitolleranzaentrata = "0"

        Dim tolleranzaprovvisoria As String = TolleranzaRitardo
        If IsDate(ora1) And IsDate(ora2) And IsDate(ora3) And IsDate(ora4) And IsDate(ora5) And IsDate(ora6) Then
            ' Each entry minute is snapped in one of two ways. If it is at or under
            ' minutitolleranzaentrata it drops to the full hour. Otherwise, minutes 15–20, 30–35
            ' and 45–50 drop to :15, :30 and :45, and any other minute keeps the raw time. With a
            ' tolerance of "10", 08:07 becomes 08:00, 08:18 becomes 08:15, and 08:25 stays 08:25.
            Dim oraminuto1() As String = ora1.Split(":")
            Dim oraminuto3() As String = ora3.Split(":")
            Dim oraminuto5() As String = ora5.Split(":")

            If CInt(oraminuto1(1)) <= CInt(minutitolleranzaentrata) Then
                orainizio = Ore2Double(CDate(oraminuto1(0) & ":00"))
            Else
                If CInt(oraminuto1(1)) <= 20 And CInt(oraminuto1(1)) >= 15 Then
                    orainizio = Ore2Double(CDate(oraminuto1(0) & ":15"))
                ElseIf CInt(oraminuto1(1)) <= 35 And CInt(oraminuto1(1)) >= 30 Then
                    orainizio = Ore2Double(CDate(oraminuto1(0) & ":30"))
                ElseIf CInt(oraminuto1(1)) <= 50 And CInt(oraminuto1(1)) >= 45 Then
                    orainizio = Ore2Double(CDate(oraminuto1(0) & ":45"))
                Else
                    orainizio = Ore2Double(CDate(ora1))
                End If
            End If

            If CInt(oraminuto3(1)) <= CInt(minutitolleranzaentrata) Then
                orainizio2 = Ore2Double(CDate(oraminuto3(0) & ":00"))
            Else
                If CInt(oraminuto3(1)) <= 20 And CInt(oraminuto3(1)) >= 15 Then
                    orainizio2 = Ore2Double(CDate(oraminuto3(0) & ":15"))
                ElseIf CInt(oraminuto3(1)) <= 35 And CInt(oraminuto3(1)) >= 30 Then
                    orainizio2 = Ore2Double(CDate(oraminuto3(0) & ":30"))
                ElseIf CInt(oraminuto3(1)) <= 50 And CInt(oraminuto3(1)) >= 45 Then
                    orainizio2 = Ore2Double(CDate(oraminuto3(0) & ":45"))
                Else
                    orainizio2 = Ore2Double(CDate(ora3))
                End If
            End If

            If CInt(oraminuto5(1)) <= CInt(minutitolleranzaentrata) Then
                orainizio3 = Ore2Double(CDate(oraminuto5(0) & ":00"))
            Else
                If CInt(oraminuto5(1)) <= 20 And CInt(oraminuto5(1)) >= 15 Then
                    orainizio3 = Ore2Double(CDate(oraminuto5(0) & ":15"))
                ElseIf CInt(oraminuto5(1)) <= 35 And CInt(oraminuto5(1)) >= 30 Then
                    orainizio3 = Ore2Double(CDate(oraminuto5(0) & ":30"))
                ElseIf CInt(oraminuto5(1)) <= 50 And CInt(oraminuto5(1)) >= 45 Then
                    orainizio3 = Ore2Double(CDate(oraminuto5(0) & ":45"))
                Else
                    orainizio3 = Ore2Double(CDate(ora5))
                End If
            End If


            ' All three entries, including ones already snapped, then pass through arrotondaEcc
            ' with a quarter-hour step.
            orainizio = arrotondaEcc(orainizio, "00:15")
            orainizio2 = arrotondaEcc(orainizio2, "00:15")
            orainizio3 = arrotondaEcc(orainizio3, "00:15")

            ' The rounded exits are stored back into the string parameters. The arithmetic below
            ' converts them to Double again.
            ora2 = arrotondaDif(Ore2Double(CDate(ora2)))
            ora4 = arrotondaDif(Ore2Double(CDate(ora4)))
            ora6 = arrotondaDif(Ore2Double(CDate(ora6)))

            ' If the third entry lands exactly on 24 and its exit is earlier, the exit is moved to
            ' the next day by adding 24.
            If orainizio3 = 24 And orainizio3 > ora6 Then ora6 += 24

            ' The day is the sum of each exit minus its entry. For example, 08:00–12:00,
            ' 13:00–17:00 and 18:00–19:00 give 4 + 4 + 1 = 9.
            orafine = ora2 - orainizio + ora4 - orainizio2 + ora6 - orainizio3


        ElseIf IsDate(ora1) And IsDate(ora2) And IsDate(ora3) And IsDate(ora4) Then
            ' The two-pair case uses the same snapping and rounding, applied only to the first and
            ' third fields.
            Dim oraminuto1() As String = ora1.Split(":")
            Dim oraminuto3() As String = ora3.Split(":")
            If CInt(oraminuto1(1)) <= CInt(minutitolleranzaentrata) Then
                orainizio = Ore2Double(CDate(oraminuto1(0) & ":00"))
            Else
                If CInt(oraminuto1(1)) <= 20 And CInt(oraminuto1(1)) >= 15 Then
                    orainizio = Ore2Double(CDate(oraminuto1(0) & ":15"))
                ElseIf CInt(oraminuto1(1)) <= 35 And CInt(oraminuto1(1)) >= 30 Then
                    orainizio = Ore2Double(CDate(oraminuto1(0) & ":30"))
                ElseIf CInt(oraminuto1(1)) <= 50 And CInt(oraminuto1(1)) >= 45 Then
                    orainizio = Ore2Double(CDate(oraminuto1(0) & ":45"))
                Else
                    orainizio = Ore2Double(CDate(ora1))
                End If

            End If

            If CInt(oraminuto3(1)) <= CInt(minutitolleranzaentrata) Then
                orainizio2 = Ore2Double(CDate(oraminuto3(0) & ":00"))
            Else
                If CInt(oraminuto3(1)) <= 20 And CInt(oraminuto3(1)) >= 15 Then
                    orainizio2 = Ore2Double(CDate(oraminuto3(0) & ":15"))
                ElseIf CInt(oraminuto3(1)) <= 35 And CInt(oraminuto3(1)) >= 30 Then
                    orainizio2 = Ore2Double(CDate(oraminuto3(0) & ":30"))
                ElseIf CInt(oraminuto3(1)) <= 50 And CInt(oraminuto3(1)) >= 45 Then
                    orainizio2 = Ore2Double(CDate(oraminuto3(0) & ":45"))
                Else
                    orainizio2 = Ore2Double(CDate(ora3))

                End If
            End If


            orainizio = arrotondaEcc(orainizio, "00:15")
            orainizio2 = arrotondaEcc(orainizio2, "00:15")


            ora2 = arrotondaDif(Ore2Double(CDate(ora2)))
            ora4 = arrotondaDif(Ore2Double(CDate(ora4)))
            ' If the second entry lands on 24, an earlier exit is taken as next-day time.
            If orainizio2 = 24 And CDbl(ora4) < orainizio2 Then ora4 += 24

            orafine = ora2 - orainizio + ora4 - orainizio2

        ElseIf IsDate(ora1) And IsDate(ora2) Then
            ' The single-pair case uses the same entry snapping and the same midnight rule.
            Dim oraminuto1() As String = ora1.Split(":")
            If CInt(oraminuto1(1)) <= CInt(minutitolleranzaentrata) Then
                orainizio = Ore2Double(CDate(oraminuto1(0) & ":00"))
            Else
                If CInt(oraminuto1(1)) <= 20 And CInt(oraminuto1(1)) >= 15 Then
                    orainizio = Ore2Double(CDate(oraminuto1(0) & ":15"))
                ElseIf CInt(oraminuto1(1)) <= 35 And CInt(oraminuto1(1)) >= 30 Then
                    orainizio = Ore2Double(CDate(oraminuto1(0) & ":30"))
                ElseIf CInt(oraminuto1(1)) <= 50 And CInt(oraminuto1(1)) >= 45 Then
                    orainizio = Ore2Double(CDate(oraminuto1(0) & ":45"))
                Else
                    orainizio = Ore2Double(CDate(ora1))
                End If
            End If

            orainizio = arrotondaEcc(orainizio, "00:15")
            ora2 = arrotondaDif(Ore2Double(CDate(ora2)))

            If orainizio = 24 And CDbl(ora2) < orainizio Then ora2 += 24


            orafine = ora2 - orainizio

        ElseIf ora1 = "  ." And ora2 = "  ." And ora3 = "  ." And ora4 = "  ." And ora5 = "  ." And ora6 = "  ." Then
            ' If all six fields show the empty mask, with either "." or ":", the day counts as
            ' having zero hours.
            orafine = 0
        ElseIf ora1 = "  :" And ora2 = "  :" And ora3 = "  :" And ora4 = "  :" And ora5 = "  :" And ora6 = "  :" Then
            orafine = 0
        Else
            ' Any other mix, such as an entry with no exit, jumps to label 13. Every slot is still
            ' "0" there, so only the overtime switches act on it.
            GoTo 13
        End If

        ' The total is rounded once more with arrotondaDif unless the hour fraction is 1.
        If FrazioneOraria <> 1 Then orafine = arrotondaDif(orafine)

        ' minutiGiorno is a per-call copy of the break minutes, so overriding it below never
        ' changes MinutiDaTogliere.
        Dim minutiGiorno As Short = MinutiDaTogliere
12:     If orafine <> 0 And orafine > 1 And System.IO.File.Exists(Application.StartupPath & "\toglipausa.txt") Then minutiGiorno = "15"
        ' When toglipausa.txt sits beside the executable and the day exceeds one hour, the line
        ' above deducts 15 minutes from this day only; MinutiDaTogliere stays as it was.
        ' Dividing by 60 turns minutes into hours: 15 removes 0.25. A day with no worked time
        ' stays at zero.
        If orafine <> 0 Then orafine = orafine - (minutiGiorno / 60)

        ' Any total whose text contains "99", such as 7.9999 left by floating subtraction, is
        ' raised by 0.0001 before rounding and comparison.
        If orafine.ToString.IndexOf("99") <> -1 Then

            orafine = orafine + 0.0001

        End If


        ' A negative total means the span crossed midnight. For example, entry 22:00 and exit
        ' 24:00 (turned into 00:00) give 0 − 22 = −22, and adding 24 gives 2.
        If orafine < 0 Then
            orafine = orafine + 24
        End If

        ' The rounded total is split against the daily hours. With oregiornaliere 8, a total of
        ' 9.5 gives {8, 1.5, 0, 0}, and a total of 6 gives {6, 0, 2, 0}.
        If arrotonda(orafine) = oregiornaliere Then
            orederisultato(0) = oregiornaliere
            orederisultato(1) = "0"
            orederisultato(2) = "0"
            orederisultato(3) = "0"
        ElseIf arrotonda(orafine) > oregiornaliere Then
            orederisultato(0) = oregiornaliere
            orederisultato(1) = arrotonda(orafine - oregiornaliere)
            orederisultato(2) = "0"
            orederisultato(3) = "0"
        Else
            orederisultato(0) = arrotonda(orafine)
            orederisultato(1) = "0"
            ' A non-zero codult replaces the daily hours as the shortfall reference. The shortfall
            ' is written only when the worked time is below codult; otherwise slot 2 stays "0".
            ' For example, with codult 4 and 6 hours worked, slot 2 stays "0".
            If codult <> 0 Then
                If orederisultato(0) < codult Then
                    orederisultato(2) = Math.Round(codult - orederisultato(0), 4)
                End If
            Else
                orederisultato(2) = Math.Round(oregiornaliere - orederisultato(0), 4)
            End If

            orederisultato(3) = "0"

        End If


        ' Overtime below MinimoExtra is dropped entirely. For example, with MinimoExtra at 0.5, an
        ' overtime of 0.25 becomes "0".
        If MinimoExtra <> 0 Then
            If MinimoExtra > orederisultato(1) Then
                orederisultato(1) = "0"
            End If
        End If

13:
        'imposta a zero gli straordinari
        If Noextra Then

            ' Under Noextra overtime is cleared for everyone except employee "1" when Opzione is
            ' "lordevio".
            If Opzione = "lordevio" And coddip = "1" Then

            Else
                orederisultato(1) = "0"
            End If

        End If

        ' Noextra2 folds overtime into ordinary time, so {8, 1.5} becomes {9.5, 0}. This runs
        ' after the Noextra check, so it adds the overtime value left by that check, which may
        ' already be "0".
        If Noextra2 Then
            orederisultato(0) = CDbl(orederisultato(0)) + CDbl(orederisultato(1))
            orederisultato(1) = "0"
        End If

        'toglie la parte oraria minima di ore extra
        If minimostraordinari <> "" And minimostraordinari <> "00" And minimostraordinari <> Nothing Then
            ' minimostraordinari is a minute count. For example, "30" builds "00:30:00", which is
            ' converted through Ore2Double and used as the threshold below which overtime is
            ' cleared.
            Dim secondidaCvalutare As Double = Ore2Double(CDate("00:" + minimostraordinari + ":00"))
            If orederisultato(1) < secondidaCvalutare Then

                orederisultato(1) = CStr(0)
            End If
        End If


        Return orederisultato
    End Function
    ''' <summary>
    ''' Ricalcola computes the worked hours only, with no overtime or shortfall split. On every path
    ''' it returns the total in slot 0 and "0" in the other slots.
    ''' </summary>
    Public Function Ricalcola(ByVal ora1 As String, ByVal ora2 As String, ByVal ora3 As String, ByVal ora4 As String, ByVal ora5 As String, ByVal ora6 As String, oregiornaliere As Double, particolare As Boolean) As String()
        Dim orederisultato(3) As String
        orederisultato(0) = "0"
        orederisultato(1) = "0"
        orederisultato(2) = "0"
        orederisultato(3) = "0"
        Dim orainizio As Double
        Dim orafine As Double
        Dim orainizio2 As Double
        Dim orainizio3 As Double

        If IsDate(ora1) And IsDate(ora2) And IsDate(ora3) And IsDate(ora4) And IsDate(ora5) And IsDate(ora6) Then
            ' Each entry is moved earlier by TolleranzaRitardo minutes, so a small late arrival
            ' still counts from the earlier time.
            orainizio = Ore2Double(CDate(ora1)) - Ore2Double(CDate("00:" & TolleranzaRitardo & ":00"))
            orainizio2 = Ore2Double(CDate(ora3)) - Ore2Double(CDate("00:" & TolleranzaRitardo & ":00"))
            orainizio3 = Ore2Double(CDate(ora5)) - Ore2Double(CDate("00:" & TolleranzaRitardo & ":00"))

            ' With ArrotEcc set, entries go through arrotondaEcc and exits through arrotondaDif.
            ' The GoTo then skips the FrazioneOraria rounding that the other paths get.
            If ArrotEcc Then
                orainizio = arrotondaEcc(orainizio)
                orainizio2 = arrotondaEcc(orainizio2)
                orainizio3 = arrotondaEcc(orainizio3)
                ora2 = arrotondaDif(Ore2Double(CDate(ora2)))
                ora4 = arrotondaDif(Ore2Double(CDate(ora4)))
                ora6 = arrotondaDif(Ore2Double(CDate(ora6)))
                orafine = CDbl(ora2) - orainizio + CDbl(ora4) - orainizio2 + CDbl(ora6) - orainizio3
                GoTo TogliMinuti

            Else
                ' Without ArrotEcc, the shifted entry is kept only when the tolerance changes its
                ' arrotonda value. Otherwise the raw clock time is restored.
                If arrotonda(orainizio) <> arrotonda(Ore2Double(CDate(ora1))) Then Else orainizio = Ore2Double(CDate(ora1))
                If arrotonda(orainizio2) <> arrotonda(Ore2Double(CDate(ora3))) Then Else orainizio2 = Ore2Double(CDate(ora3))
                If arrotonda(orainizio3) <> arrotonda(Ore2Double(CDate(ora5))) Then Else orainizio3 = Ore2Double(CDate(ora5))
                orafine = Ore2Double(CDate(ora2)) - orainizio + Ore2Double(CDate(ora4)) - orainizio2 + Ore2Double(CDate(ora6)) - orainizio3
            End If
        ElseIf IsDate(ora1) And IsDate(ora2) And IsDate(ora3) And IsDate(ora4) Then
            orainizio = Ore2Double(CDate(ora1)) - Ore2Double(CDate("00:" & TolleranzaRitardo & ":00"))
            orainizio2 = Ore2Double(CDate(ora3)) - Ore2Double(CDate("00:" & TolleranzaRitardo & ":00"))
            If ArrotEcc Then
                orainizio = arrotondaEcc(orainizio)
                orainizio2 = arrotondaEcc(orainizio2)
                ora2 = arrotondaDif(Ore2Double(CDate(ora2)))
                ora4 = arrotondaDif(Ore2Double(CDate(ora4)))
                orafine = CDbl(ora2) - orainizio + CDbl(ora4) - orainizio2
                GoTo TogliMinuti
            Else
                If arrotonda(orainizio) <> arrotonda(Ore2Double(CDate(ora1))) Then Else orainizio = Ore2Double(CDate(ora1))
                If arrotonda(orainizio2) <> arrotonda(Ore2Double(CDate(ora3))) Then Else orainizio2 = Ore2Double(CDate(ora3))

                Dim q1 As Double = CDbl(Ore2Double(CDate(ora2)))
                Dim oo1 As Double = orainizio2


                ' r1 is the break between the first exit and the second entry. When NoExtraPausa
                ' is set and the rounded break differs from PausaMin, the first exit is moved so
                ' the break counts as exactly PausaMin. For example, with PausaMin 1 and a
                ' 12:00–12:30 break, the exit becomes 11.5, so the day loses the missing 30
                ' minutes.
                Dim r1 As Double = oo1 - q1
                If arrotondaEcc(r1) <> PausaMin And NoExtraPausa Then
                    q1 = oo1 - PausaMin

                Else
                    q1 = arrotonda(q1)
                End If

                orafine = (q1 - orainizio) + CDbl(Ore2Double(CDate(ora4))) - orainizio2

            End If
        ElseIf IsDate(ora1) And IsDate(ora2) Then
            orainizio = Ore2Double(CDate(ora1)) - Ore2Double(CDate("00:" & TolleranzaRitardo & ":00"))
            If ArrotEcc Then
                orainizio = arrotondaEcc(orainizio)
                ora2 = arrotondaDif(Ore2Double(CDate(ora2)))
                orafine = CDbl(ora2) - orainizio
                GoTo TogliMinuti
            Else
                If arrotonda(orainizio) <> arrotonda(Ore2Double(CDate(ora1))) Then Else orainizio = Ore2Double(CDate(ora1))
                orafine = Ore2Double(CDate(ora2)) - orainizio
            End If
        ElseIf ora1 = "  ." And ora2 = "  ." And ora3 = "  ." And ora4 = "  ." And ora5 = "  ." And ora6 = "  ." Then
            orafine = 0
        ElseIf ora1 = "  :" And ora2 = "  :" And ora3 = "  :" And ora4 = "  :" And ora5 = "  :" And ora6 = "  :" Then
            orafine = 0
        Else
            ' Unrecognised input returns all zeros straight away, without the break deduction.
            Return orederisultato
        End If

        If FrazioneOraria <> 1 Then
            orafine = arrotondaDif(orafine)
        End If

TogliMinuti:
        ' The break is deducted only from a non-zero total, using MinutiDaTogliere with no
        ' toglipausa override.
        If orafine <> 0 Then orafine = orafine - (MinutiDaTogliere / 60)
        ' The tiny nudge is added to every total, including zero, before the midnight check and
        ' arrotonda.
        orafine = orafine + 0.000001
        If orafine < 0 Then
            orafine = orafine + 24
        End If

        ' Slot 0 carries the rounded total, and the other slots are always "0".
        orederisultato(0) = arrotonda(orafine)
        orederisultato(1) = "0"
        orederisultato(2) = "0"
        orederisultato(3) = "0"
        Return orederisultato
    End Function
End Class
