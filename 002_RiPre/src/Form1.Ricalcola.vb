' Turns up to three entry/exit punch pairs for one employee's day into a four-slot string array:
' ordinary hours, overtime, shortfall, and a fourth slot that the standard path leaves at "0".
' Per-employee settings from the dipendenti table (hour fraction, overtime threshold,
' qualification) adjust shared form-level values before the calculation starts. Opzione then picks
' either a separate routine that fills all four slots, or tweaks to the punches and daily hours
' ahead of the common arithmetic. The common path subtracts the lateness tolerance, rounds entries
' and exits, deducts breaks and splits the total against the daily hours. Every path, delegated
' ones included, ends at label 13, where the global overtime filters apply.
Imports DGVE = DataGridViewExtension
Imports DGVEXE = DGVEExcelExporting
Imports DGVEPDF = DGVEPdfExporting
Imports DGVEHTML = DGVEHtmlExporting
Imports Syncfusion.XlsIO

Imports System.Security.Cryptography
Imports System.Net.Mail

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' The six punches arrive as time text, and a pair counts only when both of its ends pass
    ''' IsDate. oregiornaliere is the expected daily total that worked time is split against. When
    ''' codult is nonzero it replaces oregiornaliere as the target for shortfall. pausetta is an
    ''' extra break in minutes, removed from any nonzero total.
    ''' </summary>
    Public Function Ricalcola(ByVal ora1 As String, ByVal ora2 As String, ByVal ora3 As String, ByVal ora4 As String, ByVal ora5 As String, ByVal ora6 As String, _
                              ByVal oregiornaliere As Double, ByVal giorno As String, ByVal coddip As String, ByVal codult As Integer, pausetta As Short) As String()
        If coddip = "247" And ora1 = "09:30" Then
            Dim a = ""
        End If
        Dim Tempo As Double
        ' Every slot starts at "0", so paths that jump straight to label 13, such as unrecognised
        ' punch patterns, return zeros.
        Dim Orario As String() = New String(3) {}
        Orario(0) = "0"
        Orario(1) = "0"
        Orario(2) = "0"
        Orario(3) = "0"
        ' FrazioneOraria is shared state. Resetting it to the main value on each call stops one
        ' employee's personalised fraction from carrying over into the next call, and contrfrazora
        ' is called again whenever the value changes.
        FrazioneOraria = FrazioneOrariaPrincipale
        ' Kept as two-digit text because it is spliced into the "00:" & TolleranzaRitardo & ":00"
        ' time strings below.
        If TolleranzaRitardo = 0 Then
            TolleranzaRitardo = "00"
        End If
        contrfrazora()
        Dim temp As Short
        Try
            ' If the employee row is missing or a column cannot be converted, the exceptions are
            ' swallowed and the defaults stand: temp stays 0 and FrazioneOraria keeps the main
            ' value.
            Dim sqlfraz = "Select FrazioneOrariaPersonalizzata, StraordinariDopo from dipendenti where id = '" & Replace(coddip.ToString, "'", "''") & "'"
            Dim dsfraz As New DataSet
            dsfraz = GestioneDB.Seleziona(sqlfraz, PercorsoDatabase, "")
            Try
                If dsfraz.Tables(0).Rows(0).Item(1).ToString <> "" Then '' errore su conversione stringa in short
                    temp = CInt(dsfraz.Tables(0).Rows(0).Item(1).ToString)
                End If
            Catch ex As Exception
            End Try
            ' An empty value or "0" means there is no personalised fraction, so the main one is
            ' kept.
            If dsfraz.Tables(0).Rows(0).Item(0).ToString <> "" And dsfraz.Tables(0).Rows(0).Item(0).ToString <> "0" Then
                FrazioneOraria = dsfraz.Tables(0).Rows(0).Item(0).ToString
                contrfrazora()
            End If

        Catch ex As Exception

        End Try



        ' Branches that jump to 13 take all four values from their own routine and skip pause
        ' deduction, the split and MinimoExtra. Jumps to 12 skip only the punch arithmetic. A
        ' dradavex or melnovo employee whose Qualifica does not match falls through to the
        ' standard calculation.
        Select Case Opzione
            Case "milavo"
                Dim or2 = Ricalcolanew(ora1, ora2, ora3, ora4, ora5, ora6, oregiornaliere)
                Orario(0) = or2(0)
                Orario(1) = or2(1)
                Orario(2) = or2(2)
                Orario(3) = or2(3)
                GoTo 13
            Case "dradavex"

                ' Only a Qualifica of dirigente or dirigenti, in any letter case, gets the flat
                ' credit. With daily hours of 8, both first punches give 8, the first punch alone
                ' gives 4, and none gives 0. Breaks are still deducted at label 12.
                Dim sql = "Select Qualifica from dipendenti where id = '" & Replace(coddip.ToString, "'", "''") & "'"
                Dim la = False
                If coddip = "3" Then la = True
                Dim ds As New DataSet
                ds = GestioneDB.Seleziona(sql, PercorsoDatabase, "")
                If ds.Tables(0).Rows(0).Item(0).ToString.ToLower = "dirigente" Or ds.Tables(0).Rows(0).Item(0).ToString.ToLower = "dirigenti" Then
                    If IsDate(ora1) And IsDate(ora2) Then
                        Tempo = oregiornaliere
                    ElseIf IsDate(ora1) And Not IsDate(ora2) Then
                        Tempo = oregiornaliere / 2
                    Else
                        Tempo = 0
                    End If
                    GoTo 12
                End If
            Case "melnovo"

                Dim sql = "Select Qualifica from dipendenti where id = '" & Replace(coddip.ToString, "'", "''") & "'"
                Dim ds As New DataSet
                ds = GestioneDB.Seleziona(sql, PercorsoDatabase, "")
                ' Drivers are credited the full daily hours only when the first punch exists
                ' without its exit; any other pattern gives 0.
                If ds.Tables(0).Rows(0).Item(0).ToString.ToLower = "autista" Or ds.Tables(0).Rows(0).Item(0).ToString.ToLower = "autisti" Then
                    If IsDate(ora1) And Not IsDate(ora2) Then
                        Tempo = oregiornaliere
                    Else
                        Tempo = 0
                    End If
                    GoTo 12
                End If

            Case "welrono"
                ' Entry punches are snapped: minutes below minutitolleranzaentrata drop to the
                ' full hour, and minutes 31 to 35 drop to half past. With a tolerance of 10, 08:07
                ' becomes 08:00 and 08:33 becomes 08:30. Exits are left as they are, and the case
                ' then continues into the standard calculation.
                If IsDate(ora1) Then
                    Dim orac = ora1.Split(":")
                    If CDbl(orac(1)) < minutitolleranzaentrata Then
                        ora1 = orac(0) & ":00"
                    End If
                    If orac(1) > 30 And orac(1) <= 35 Then
                        ora1 = orac(0) & ":30"
                    End If
                End If
                If IsDate(ora3) Then
                    Dim orac = ora3.Split(":")
                    If CDbl(orac(1)) < minutitolleranzaentrata Then
                        ora3 = orac(0) & ":00"
                    End If
                    If orac(1) > 30 And orac(1) <= 35 Then
                        ora3 = orac(0) & ":30"
                    End If

                End If
                If IsDate(ora5) Then
                    Dim orac = ora5.Split(":")
                    If CDbl(orac(1)) < minutitolleranzaentrata Then
                        ora5 = orac(0) & ":00"
                    End If
                    If orac(1) > 30 And orac(1) <= 35 Then
                        ora5 = orac(0) & ":30"
                    End If
                End If
            ' Same entry snapping as welrono.
            Case "dordanix"
                If IsDate(ora1) Then
                    Dim orac = ora1.Split(":")
                    If CDbl(orac(1)) < minutitolleranzaentrata Then
                        ora1 = orac(0) & ":00"
                    End If
                    If orac(1) > 30 And orac(1) <= 35 Then
                        ora1 = orac(0) & ":30"
                    End If
                End If
                If IsDate(ora3) Then
                    Dim orac = ora3.Split(":")
                    If CDbl(orac(1)) < minutitolleranzaentrata Then
                        ora3 = orac(0) & ":00"
                    End If
                    If orac(1) > 30 And orac(1) <= 35 Then
                        ora3 = orac(0) & ":30"
                    End If
                End If
                If IsDate(ora5) Then
                    Dim orac = ora5.Split(":")
                    If CDbl(orac(1)) < minutitolleranzaentrata Then
                        ora5 = orac(0) & ":00"
                    End If
                    If orac(1) > 30 And orac(1) <= 35 Then
                        ora5 = orac(0) & ":30"
                    End If
                End If
            Case "welleromessina"
                ' Both wellero options pass giorno and True, while valtato and skill share
                ' Ricalcolanew5, which also receives the employee id and codult.
                Dim or2 = Ricalcolanew2(ora1, ora2, ora3, ora4, ora5, ora6, oregiornaliere, giorno, True)
                Orario(0) = or2(0)
                Orario(1) = or2(1)
                Orario(2) = or2(2)
                Orario(3) = or2(3)
                GoTo 13
            Case "welleromalta"
                Dim or2 = Ricalcolanew3(ora1, ora2, ora3, ora4, ora5, ora6, oregiornaliere, giorno, True)
                Orario(0) = or2(0)
                Orario(1) = or2(1)
                Orario(2) = or2(2)
                Orario(3) = or2(3)
                GoTo 13

            Case "valtato"
                Dim or5 = Ricalcolanew5(ora1, ora2, ora3, ora4, ora5, ora6, oregiornaliere, giorno, coddip, codult)
                Orario(0) = or5(0)
                Orario(1) = or5(1)
                Orario(2) = or5(2)
                Orario(3) = or5(3)
                GoTo 13

            Case "skill"
                Dim or5 = Ricalcolanew5(ora1, ora2, ora3, ora4, ora5, ora6, oregiornaliere, giorno, coddip, codult)
                Orario(0) = or5(0)
                Orario(1) = or5(1)
                Orario(2) = or5(2)
                Orario(3) = or5(3)
                GoTo 13


            Case "telvatec"
                ' With only the first pair punched, the start time sets the daily hours: 00:00
                ' gives 6.5 and 14:30 gives 8, and any other start keeps the value passed in.
                If ora3 = "" And ora4 = "" Then
                    If ora1 = "00:00" Then
                        oregiornaliere = 6.5
                    ElseIf ora1 = "14:30" Then
                        oregiornaliere = 8

                    End If
                Else
                    ' A final exit of 23:59 is rewritten as 00:00 and the daily hours are raised:
                    ' to 8 when the day also starts at 00:00, and to 9.5 otherwise.
                    If ora1 = "00:00" And ora4 = "23:59" Then
                        ora4 = "00:00"
                        oregiornaliere = 8
                    ElseIf ora4 = "23:59" Or ora4 = "00:00" Then
                        oregiornaliere = 9.5
                        ora4 = "00:00"
                    End If
                End If


        End Select
        ' arrot decides whether entries and exits go through arrotondaEcc and arrotondaDif below;
        ' it starts from the global ArrotEcc.
        Dim arrot = ArrotEcc

        ' When every present entry punch falls within quantotolleri minutes past the hour,
        ' rounding is turned off for the day. With quantotolleri 5, entries at 08:04 and 14:03 set
        ' arrot to False. Exit punches are not checked.
        If quantotolleri <> 0 Then
            If IsDate(ora1) And IsDate(ora2) And IsDate(ora3) And IsDate(ora4) And IsDate(ora5) And IsDate(ora6) Then
                Dim da As DateTime = ora1
                Dim a As DateTime = ora3
                Dim b As DateTime = ora5
                If da.Minute <= quantotolleri And a.Minute <= quantotolleri And b.Minute <= quantotolleri Then
                    arrot = False
                End If

            ElseIf IsDate(ora1) And IsDate(ora2) And IsDate(ora3) And IsDate(ora4) Then
                Dim da As DateTime = ora1
                Dim a As DateTime = ora3

                If da.Minute <= quantotolleri And a.Minute <= quantotolleri Then
                    arrot = False
                End If
            ElseIf IsDate(ora1) And IsDate(ora2) Then
                Dim da As DateTime = ora1

                If da.Minute <= quantotolleri Then
                    arrot = False
                End If
            End If

        End If


        If IsDate(ora1) And IsDate(ora2) And IsDate(ora3) And IsDate(ora4) And IsDate(ora5) And IsDate(ora6) Then
            Dim tempo2 As Double
            Dim tempo4 As Double

            Dim tempo6 As Double
            ' Each entry is moved earlier by the lateness tolerance, so a delay within the
            ' tolerance is not charged.
            tempo2 = Ore2Double(CDate(ora1)) - Ore2Double(CDate("00:" & TolleranzaRitardo & ":00"))
            tempo4 = Ore2Double(CDate(ora3)) - Ore2Double(CDate("00:" & TolleranzaRitardo & ":00"))

            tempo6 = Ore2Double(CDate(ora5)) - Ore2Double(CDate("00:" & TolleranzaRitardo & ":00"))

            If arrot = True Then
                tempo2 = arrotondaEcc(tempo2)
                tempo4 = arrotondaEcc(tempo4)

                tempo6 = arrotondaEcc(tempo6)
                ora2 = arrotondaDif(Ore2Double(CDate(ora2)))
                ora4 = arrotondaDif(Ore2Double(CDate(ora4)))

                ora6 = arrotondaDif(Ore2Double(CDate(ora6)))
                Tempo = ora2 - tempo2 + ora4 - tempo4 + ora6 - tempo6
                GoTo 12
            Else
                ' Without rounding, the tolerance is kept only when it changes the arrotonda value
                ' of the entry. If the entry rounds the same with or without it, the raw entry is
                ' used instead.
                If arrotonda(tempo2) = arrotonda(Ore2Double(CDate(ora1))) Then
                    tempo2 = Ore2Double(CDate(ora1))
                End If
                If arrotonda(tempo4) = arrotonda(Ore2Double(CDate(ora3))) Then
                    tempo4 = Ore2Double(CDate(ora3))
                End If
                If arrotonda(tempo6) = arrotonda(Ore2Double(CDate(ora5))) Then
                    tempo6 = Ore2Double(CDate(ora5))
                End If
                Tempo = Ore2Double(CDate(ora2)) - tempo2 + Ore2Double(CDate(ora4)) - tempo4 + Ore2Double(CDate(ora6)) - tempo6
            End If


        ElseIf IsDate(ora1) And IsDate(ora2) And IsDate(ora3) And IsDate(ora4) Then
            Dim tempo2 As Double
            Dim tempo4 As Double
            tempo2 = Ore2Double(CDate(ora1)) - Ore2Double(CDate("00:" & TolleranzaRitardo & ":00"))
            tempo4 = Ore2Double(CDate(ora3)) - Ore2Double(CDate("00:" & TolleranzaRitardo & ":00"))
            If arrot = True Then
                tempo2 = arrotondaEcc(tempo2)
                tempo4 = arrotondaEcc(tempo4)
                ora2 = arrotondaDif(Ore2Double(CDate(ora2)))
                ora4 = arrotondaDif(Ore2Double(CDate(ora4)))
                Tempo = ora2 - tempo2 + ora4 - tempo4
                GoTo 12
            Else
                If arrotonda(tempo2) = arrotonda(Ore2Double(CDate(ora1))) Then
                    tempo2 = Ore2Double(CDate(ora1))
                End If
                If arrotonda(tempo4) = arrotonda(Ore2Double(CDate(ora3))) Then
                    tempo4 = Ore2Double(CDate(ora3))
                End If

                ' The lunch break is the gap from the first exit to the second entry, with the
                ' tolerance already applied. If it is shorter than PausaMin and NoExtraPausa is
                ' set, the first exit is pulled back so that exactly PausaMin is charged. For
                ' example, a gap of 0.5 against a PausaMin of 1 cuts 0.5 from the morning.
                Dim entraPom = Ore2Double(CDate(ora2))
                Dim uscitaPom = tempo4
                Dim pausaPom As Double = uscitaPom - entraPom

                '' CALCOLO SOLO IL MINIMO DI PAUSA , DA TOGLIERE AL DIPENDENTE, DA PRENDERE IN SEGUITO
                If arrotondaEcc(pausaPom) < PausaMin And NoExtraPausa = True Then
                    entraPom = uscitaPom - PausaMin
                Else
                    entraPom = entraPom
                End If

                Tempo = entraPom - tempo2 + Ore2Double(CDate(ora4)) - tempo4
            End If
        ElseIf IsDate(ora1) And IsDate(ora2) Then   'se rimane scoperto un cartellino
            Dim tempo2 As Double
            tempo2 = Ore2Double(CDate(ora1)) - Ore2Double(CDate("00:" & TolleranzaRitardo & ":00"))
            If arrot = True Then
                tempo2 = arrotondaEcc(tempo2)
                ora2 = arrotondaDif(Ore2Double(CDate(ora2)))
                Tempo = ora2 - tempo2
                GoTo 12
            Else
                If arrotonda(tempo2) = arrotonda(Ore2Double(CDate(ora1))) Then
                    tempo2 = Ore2Double(CDate(ora1))
                End If
                Tempo = Ore2Double(CDate(ora2)) - tempo2

            End If
        ElseIf ora1 = "  ." And ora2 = "  ." And ora3 = "  ." And ora4 = "  ." And ora5 = "  ." And ora6 = "  ." Then

            ' A day whose six punches all hold the literal "  ." (or all hold "  :") counts as
            ' zero worked time. It still goes through the split, so a shortfall is recorded.
            Tempo = 0
        ElseIf ora1 = "  :" And ora2 = "  :" And ora3 = "  :" And ora4 = "  :" And ora5 = "  :" And ora6 = "  :" Then

            Tempo = 0
        Else
            ' Any other pattern, such as a first punch without its exit, returns the all-zero
            ' array, subject only to the label 13 filters.
            GoTo 13
        End If
        ' Only the unrounded paths reach this line, since the rounded ones jump straight to label
        ' 12.
        If FrazioneOraria <> 1 Then
            Tempo = arrotondaDif(Tempo)   'se la variabile "frazione oraria" è uguale a determinati valori , allora ...
        End If
12:     Dim pausa As Double
        ' pausa stays 0 when pausetta is 0.
        If pausetta <> 0 Then
            pausa = Ore2Double(CDate("00:" & pausetta & ":00"))
        End If

        ' MinutiDaTogliere and pausetta are minutes converted to hours, so 30 removes 0.5. A day
        ' with no worked time is left at zero.
        If Tempo <> 0 Then
            Tempo = Tempo - (MinutiDaTogliere / 60) - pausa
        End If
        ' A total whose text contains "99" is nudged up by a ten-thousandth, so 7.9999 becomes 8
        ' before the comparisons with the daily hours.
        If Tempo.ToString.IndexOf("99") <> -1 Then
            Tempo += 0.0001
        End If
        ' A negative total means the punches crossed midnight, and adding 24 restores the span:
        ' 22:00 to 06:00 gives 6 - 22 = -16, then 8.
        If Tempo < 0 Then
            Tempo += 24
        End If

        ' dorlelia books the whole total as ordinary hours, with no overtime or shortfall.
        If Opzione = "dorlelia" Then
            Orario(0) = Tempo
            Orario(1) = "0"
            Orario(2) = "0"
            Orario(3) = "0"
            GoTo 13
        End If

        ' The comparison uses the arrotonda value of the total. With 8 daily hours, a total that
        ' arrotonda leaves at 9.25 gives 8 ordinary and 1.25 overtime, while 6.5 gives 6.5
        ' ordinary and a shortfall of 1.5 in Orario(2).
        If arrotonda(Tempo) = oregiornaliere Then 'se non sono necessarie né decurtazioni o straordinari allora via
            Orario(0) = oregiornaliere
            Orario(1) = "0"
            Orario(2) = "0"
            Orario(3) = "0"
        ElseIf arrotonda(Tempo) > oregiornaliere Then
            Orario(0) = oregiornaliere
            Orario(1) = arrotonda(Tempo - oregiornaliere)
            Orario(2) = "0"
            Orario(3) = "0"

        Else
            Orario(0) = arrotonda(Tempo)
            Orario(1) = "0"
            ' When codult is set, shortfall is measured against it instead, and stays at "0" if
            ' the worked time already reaches it; with codult 6, 6.5 worked gives no shortfall.
            If codult <> 0 Then
                If Orario(0) < codult Then
                    Orario(2) = Math.Round(codult - Orario(0), 4)
                End If
            Else
                Orario(2) = Math.Round(oregiornaliere - Orario(0), 4)
            End If

            Orario(3) = "0"
        End If
        ' Overtime smaller than MinimoExtra is dropped entirely: with MinimoExtra 0.5, overtime of
        ' 0.25 becomes 0 while 0.75 is kept. Only the standard path applies this.
        If MinimoExtra <> 0 Then
            If MinimoExtra > Orario(1) Then
                Orario(1) = "0"
            End If
        End If

13:     If Noextra = True Then
            ' Noextra clears overtime for every employee except employee "1" under lordevio.
            If Opzione = "lordevio" And coddip = "1" Then

            Else
                Orario(1) = "0"
            End If
        End If

        ' This runs after the Noextra clearing, so when both flags are set the overtime is already
        ' "0" and nothing is moved into ordinary hours.
        If Noextra2 = True Then
            Orario(0) = CDbl(Orario(0)) + CDbl(Orario(1))
            Orario(1) = "0"
        End If
        Try

            ' Applies only while Form10's CheckBox23 is unchecked. On giorno "5", overtime is kept
            ' unless straordinarisabato is "no", in which case the Straordinari column decides.
            ' giorno "6" always keeps overtime, and any other day clears it when Straordinari is
            ' "no". A lookup failure leaves the array unchanged.
            If Opzione = "renberix" And Form10.CheckBox23.Checked = False Then
                Dim ora = "Select Straordinari, straordinarisabato from dipendenti where id = '" & Replace(coddip, "'", "''") & "'"
                Dim des = New DataSet
                des = GestioneDB.Seleziona(ora, PercorsoDatabase, "")
                If giorno = "5" And des.Tables(0).Rows(0).Item(1).ToString.ToLower <> "no" Then

                Else
                    If giorno = "6" Then GoTo fineRenberix

                    If des.Tables(0).Rows(0).Item(0).ToString.ToLower = "no" Then
                        Orario(1) = "0"
                    End If
                End If
fineRenberix:
            End If
        Catch ex As Exception

        End Try

        ' minimostraordinari is a count of minutes, converted the same way as the lateness
        ' tolerance, and overtime below it is zeroed; "15" drops anything under a quarter hour.
        If minimostraordinari <> "" And minimostraordinari <> "00" And minimostraordinari <> Nothing Then
            Dim bb = Ore2Double(CType("00:" & minimostraordinari & ":00", DateTime))
            If Orario(1) < bb Then Orario(1) = 0
        End If

        ' The same kind of threshold, but per employee and taken from StraordinariDopo, applied
        ' after the global one. A value of 0, which is also what a failed lookup leaves, disables
        ' it.
        If temp <> 0 Then
            Dim Oree = Ore2Double(CType("00:" & temp & ":00", DateTime))
            If Orario(1) < Oree Then Orario(1) = 0
        End If
        Return Orario
    End Function

End Class
