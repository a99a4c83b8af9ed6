' Computes the hours worked on a shift day from up to two clock-in/clock-out pairs and splits them
' into ordinary and overtime hours, returned as strings. Ricalcolanew4 picks the daily quota from
' which times fall at midnight, measures the first pair with a late tolerance and optional
' rounding, then adds the second pair to the ordinary total. arrotondaEcc rounds a decimal time up
' to a multiple of a chosen fraction of an hour.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Indexes 2 and 3 of the result stay "0" on every path; the passed oregiornaliere survives
    ''' only when a second pair exists and ora4 is not midnight.
    ''' </summary>
    Public Function Ricalcolanew4(ByVal ora1 As String, ByVal ora2 As String, ByVal ora3 As String, ByVal ora4 As String, ByVal ora5 As String, ByVal ora6 As String, ByVal oregiornaliere As Double, ByVal giorno As String, ByVal pausa As Boolean) As String()
        Dim elab(3) As String
        Dim somma As Double = 0
        Dim orar1 As Double
        ' 23:59 is treated as midnight, so the quota checks below see it as "00:00".
        If ora4 = "23:59" Then ora4 = "00:00"
        If ora2 = "23:59" Then ora2 = "00:00"

        ' One pair gives a 6.5-hour quota when it starts at midnight, otherwise 8; two pairs from
        ' midnight to midnight give 8, and any other second pair ending at midnight gives 9.5.
        If ora3 = "" And ora4 = "" Then
            If ora1 = "00:00" Then
                oregiornaliere = 6.5
            Else
                oregiornaliere = 8
            End If
        Else
            If ora1 = "00:00" And ora4 = "00:00" Then
                oregiornaliere = 8
            ElseIf ora4 = "00:00" Then
                oregiornaliere = 9.5
            End If
        End If
        elab(0) = "0"
        elab(1) = "0"
        elab(2) = "0"
        elab(3) = "0"

        Dim arrotondaEccesso = ArrotEcc
        If IsDate(ora1) And IsDate(ora2) Then
            ' Moving the start back by the late tolerance lets a slightly late clock-in count from
            ' the earlier time.
            orar1 = Ore2Double(ora1) - Ore2Double("00:" & TolleranzaRitardo & ":00")
            If arrotondaEccesso Then
                orar1 = arrotondaEcc(orar1)
                ora2 = arrotondaDif(Ore2Double(ora2))
                somma = ora2 - orar1
            Else
                'se è tra x e x+30 diventa x
                If (arrotonda(orar1) = arrotonda(Ore2Double(ora1))) Then
                    orar1 = (Ore2Double(ora1))
                End If
                somma = (Ore2Double(ora2)) - orar1
            End If
        Else
            If ora1 = "  ." And ora2 = "  ." And ora3 = "  ." And ora4 = "  ." And ora5 = "  ." And ora6 = "  ." Then
                somma = 0

            ElseIf ora1 = "  :" And ora2 = "  :" And ora3 = "  :" And ora4 = "  :" And ora5 = "  :" And ora6 = "  :" Then
                somma = 0
            End If
        End If
        If FrazioneOraria <> 1 Then
            somma = arrotondaDif(somma)
        End If

        'Prima somma se giornata ha prima parte senza mensa poi aggiungo la seconda
        'e dò la priorità alla prima parte (per il caso in cui vi sia uno slot in piu
        Do While 1
            somma -= MinutiDaTogliere / 60
            ' Lifts values left just short by floating-point error, such as 7.9999, so the
            ' rounding below reaches the whole figure.
            If somma.ToString.IndexOf("99") <> -1 Then somma += 0.0001
            ' A negative span means the pair crossed midnight: 22:00 to 06:00 with no tolerance or
            ' deduction gives -16, plus 24 is 8.
            If somma < 0 Then somma += 24
            If arrotonda(somma) = oregiornaliere Then
                elab(0) = oregiornaliere
                elab(1) = "0"
                elab(2) = "0"
                elab(3) = "0"
            ElseIf arrotonda(somma) > oregiornaliere Then
                elab(0) = oregiornaliere
                elab(1) = arrotonda(somma - oregiornaliere)
                elab(2) = "0"
                elab(3) = "0"
            Else
                elab(0) = arrotonda(somma)
                elab(1) = "0"
                elab(3) = "0"
            End If
            If (IsDate(ora3) And IsDate(ora4)) Or (IsDate(ora3) = True And ora4 = "00:00") Then
                somma = 0
                orar1 = Ore2Double(ora3) - Ore2Double("00:" & TolleranzaRitardo & ":00")
                If arrotondaEccesso Then
                    orar1 = arrotondaEcc(orar1)
                    ora4 = arrotondaDif(Ore2Double(ora4))
                    somma = ora4 - orar1
                Else
                    If (arrotonda(orar1) = arrotonda(Ore2Double(ora3))) Then
                        orar1 = (Ore2Double(ora3))
                    End If
                    somma = (Ore2Double(ora4)) - orar1
                End If

                If somma < 0 Then somma += 24
                ' Second-pair hours go to ordinary hours only, with no overtime split and no
                ' deduction.
                elab(0) += somma
                'qua in caso di giornata spezzata
            End If
            ' The loop body runs once.
            Exit Do
        Loop

        If MinimoExtra <> 0 Then
            ' Overtime below the minimum is dropped entirely.
            If MinimoExtra > elab(1) Then elab(1) = "0"
        End If
        Return elab
    End Function

    ''' <summary>
    ''' If the fraction converts to 0.25, then 7.3 gives decint 1.2 and becomes 7 + 2×0.25 = 7.5,
    ''' while exact multiples stay unchanged.
    ''' </summary>
    Public Function arrotondaEcc(ByVal arr As Double, ByVal frazione As String) As Double
        'arrotonda a quarto, o a scelta, di ora
        Dim inter As Integer
        Dim dec As Double
        Dim decint As Double
        Dim resto As Double
        inter = Math.Floor(arr)
        dec = arr - inter
        decint = dec / Ore2Double(frazione + ":00")
        If decint = 0 Then
            arr = inter
        ElseIf decint - Int(decint) = 0 Then
            arr = inter + (decint * Ore2Double(frazione + ":00"))
        Else
            arr = inter + ((Math.Floor(decint) + 1) * Ore2Double(frazione + ":00"))
        End If
        ' Truncates to four decimals.
        resto = Math.Floor(arr * 10000)
        arrotondaEcc = (resto / 10000)


    End Function

End Class
