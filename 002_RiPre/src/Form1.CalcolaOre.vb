' Computes worked hours from clock-in/clock-out times. CalcolaOre3, CalcolaOre4 and CalcolaOre1
' read start/end pairs from a DataRow and turn them into decimal hours with Ore2Double. A pair
' whose end falls before its start gets 24 added to its end. The extr hours are then trimmed from
' the latest pairs, and the code adds up how much of each pair overlaps a reference window.
' Ricalcolanew takes six time strings instead and splits the worked total against the expected
' daily hours into a four-slot string array. ArrotEcc chooses between
' arrotondaEcc/arrotondaDif-rounded pairs and raw pairs, and arrotonda rounds every final figure.
Imports System.Data.SQLite
Imports System.Transactions

Imports Syncfusion.XlsIO
Imports Syncfusion.Drawing
Imports DGVEExcelExporting, DGVEExcelExporting.ExcelExportingExtension
Imports DGVEPdfExporting, DGVEPdfExporting.PdfExportingExtension
Imports DGVEHtmlExporting, DGVEHtmlExporting.HtmlExportingExtension


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "settimana"


    ''' <summary>
    ''' Returns the hours of row1's up to three shifts (columns 6-11) that fall inside the window
    ''' given by row2 columns 7 and 8. The first start is moved later by ordin hours, and extr hours
    ''' are removed from the end of the latest shifts first. Any exception, including a bad time
    ''' string, makes the result 0. The 24:00 rewrite changes row1 in place, so the caller's row is
    ''' altered.
    ''' </summary>
    Function CalcolaOre3(ByVal row1 As DataRow, ByVal row2 As DataRow, ByVal extr As Double, ByVal ordin As Double) As Double
        Try
            ' Index 0 of each pair is the start and index 1 is the end, in decimal hours; slots 0,
            ' 1 and 2 are the first, second and third shift.
            Dim bhit(2, 1) As Double

            Dim bhit1, bhit2, sommapresenze As Double


            sommapresenze = 0
            Dim nuovoTurno2 As Boolean
            Dim mezzanottenuovo As Short
            mezzanottenuovo = 24
            nuovoTurno2 = False
            ' Turns 24:00 into 00:00 so that a shift ending at midnight is treated like any other
            ' end earlier than its start, and the wrap below adds 24.
            For i As Integer = 6 To 11
                row1(i) = row1(i).ToString().Replace("24:00", "00:00")
            Next

            bhit(0, 0) = Ore2Double(row1(6))
            ' ordin moves only the first shift's start later; the other shifts keep their start
            ' times.
            bhit(0, 0) = bhit(0, 0) + ordin
            bhit(0, 1) = Ore2Double(row1(7))
            ' An end earlier than the start means the shift crosses midnight, e.g. 22:00-06:00
            ' becomes 22-30. Only the first shift sets nuovoTurno2, which later controls how the
            ' window and rounded pairs are shifted by 24.
            If bhit(0, 1) < bhit(0, 0) Then
                bhit(0, 1) += 24
                mezzanottenuovo = 24
                nuovoTurno2 = True
            End If
            ' An empty start cell marks the shift as absent with 0/0. The loops below rely on a
            ' zero start to stop early.
            If row1(8) = "" Then
                bhit(1, 0) = 0
                bhit(1, 1) = 0
            Else
                bhit(1, 0) = Ore2Double(row1(8))
                bhit(1, 1) = Ore2Double(row1(9))
                If bhit(1, 1) < bhit(1, 0) Then
                    bhit(1, 1) += 24
                    mezzanottenuovo = 24
                End If
            End If
            'terzo turno
            If row1(10) = "" Then
                bhit(2, 0) = 0
                bhit(2, 1) = 0
            Else
                bhit(2, 0) = Ore2Double(row1(10))
                bhit(2, 1) = Ore2Double(row1(11))
                If bhit(2, 1) < bhit(2, 0) Then
                    bhit(2, 1) += 24
                    mezzanottenuovo = 24
                End If
            End If
            ' extr is taken off the last present shift first. If it uses up the whole shift, what
            ' is left over carries to the earlier shift. Example: third shift 15-17 with extr 3
            ' gives an end of 14, which is not after 15, so the shift is dropped and extr becomes
            ' 15-14=1 for the second shift.
            If extr <> 0 Then
                If bhit(2, 0) <> 0 Then
                    bhit(2, 1) = bhit(2, 1) - extr
                    If bhit(2, 1) <= bhit(2, 0) Then
                        extr = bhit(2, 0) - bhit(2, 1)
                        bhit(2, 0) = 0
                        bhit(2, 1) = 0
                    Else
                        extr = 0
                    End If
                End If
            End If
            If extr <> 0 Then
                If bhit(1, 0) <> 0 Then
                    bhit(1, 1) = bhit(1, 1) - extr
                    If bhit(1, 1) <= bhit(1, 0) Then
                        extr = bhit(1, 0) - bhit(1, 1)
                        bhit(1, 0) = 0
                        bhit(1, 1) = 0
                    Else
                        extr = 0
                    End If
                End If

            End If
            ' The first shift is the last to absorb extr. Whatever extr it cannot absorb is
            ' dropped, and the shift is zeroed.
            If extr <> 0 Then
                bhit(0, 1) = bhit(0, 1) - extr
                If bhit(0, 1) <= bhit(0, 0) Then
                    bhit(0, 0) = 0
                    bhit(0, 1) = 0
                End If
            End If
            ' The window values are numbers written with a dot. Appending ".00" and turning dots
            ' into colons makes "8" into "8:00" and "8.30" into "8:30:00" before Ore2Double reads
            ' them.
            bhit1 = Ore2Double((row2(7).ToString() + ".00").Replace(".", ":"))
            bhit2 = Ore2Double((row2(8).ToString() + ".00").Replace(".", ":"))
            ' A window that wraps past midnight is normalised. A start already at 24 or above is
            ' brought back by 24; otherwise the end moves forward a day.
            If bhit2 < bhit1 Then
                If bhit1 >= 24 Then
                    bhit1 -= 24
                Else
                    bhit2 += 24
                End If
            End If
            ' When the first shift crosses midnight, an early-morning window (start before 6)
            ' belongs to the next day. It is moved by 24 so it lines up with the shift's 24+ end.
            If nuovoTurno2 Then
                If (bhit1 < 6) Then
                    bhit1 += 24
                    bhit2 += 24
                End If
            End If

            'arrotondamento eccesso difetto
            If Me.ArrotEcc Then
                ' Each pair has its start rounded with arrotondaEcc and its end with arrotondaDif,
                ' so the overlap uses the rounded bounds.
                For i As Integer = 0 To 2
                    bhit(i, 0) = arrotondaEcc(bhit(i, 0))
                    bhit(i, 1) = arrotondaDif(bhit(i, 1))
                    ' A zero start on the second or third shift ends the loop. An absent second
                    ' shift therefore also skips the third.
                    If bhit(i, 0) = 0 And i > 0 Then
                        Exit For
                    End If
                    ' The string "24" is compared numerically. A pair lying wholly in the next day
                    ' is brought back to the same day unless the first shift crossed midnight.
                    If bhit(i, 0) >= "24" And bhit(i, 1) >= "24" Then
                        If (Not nuovoTurno2) Then
                            bhit(i, 0) -= 24.0
                            bhit(i, 1) -= 24.0
                        End If
                    End If

                    ' When the window starts at 0 (midnight) and this shift ends past midnight,
                    ' the window is moved into the next day so the two can overlap. This does not
                    ' happen when the first shift crosses midnight, because the window was already
                    ' adjusted above.
                    If bhit1 = 0 And bhit(i, 1) >= "24" Then

                        If (Not nuovoTurno2) Then
                            bhit1 += 24
                            bhit2 += 24
                        End If
                    End If
                    ' No overlap at all when the window ends at or before the shift start, or
                    ' starts at or after the shift end; nothing is added.
                    If (bhit1 >= bhit(i, 1) Or bhit2 <= bhit(i, 0)) Then

                    Else
                        ' The window covers the whole shift, so the full shift length counts.
                        If (bhit1 <= bhit(i, 0)) And (bhit1 < bhit(i, 1)) And (bhit2 >= bhit(i, 1)) And (bhit2 >= bhit(i, 0)) Then
                            sommapresenze += bhit(i, 1) - bhit(i, 0)
                        Else
                            ' The window lies inside the shift, so only the window length counts.
                            If (bhit1 >= bhit(i, 0)) And (bhit2 <= bhit(i, 1)) Then
                                sommapresenze += (bhit2 - bhit1)
                            Else
                                ' The window starts inside the shift and runs past its end.
                                ' Example: shift 8-12, window 10-14 gives 12-10=2.
                                If (bhit1 >= bhit(i, 0)) And (bhit2 > bhit(i, 1)) Then
                                    sommapresenze += bhit(i, 1) - bhit1
                                Else
                                    ' The window starts before the shift and ends inside it, so
                                    ' the time from shift start to window end counts.
                                    If (bhit2 >= bhit(i, 0)) And (bhit2 <= bhit(i, 1)) And (bhit1 <= bhit(i, 0)) Then
                                        sommapresenze += bhit2 - bhit(i, 0)
                                    Else
                                        ' Last case: the window start is tested against the shift
                                        ' start with a 24-hour allowance, for a window and shift
                                        ' that sit in different days.
                                        If (bhit1 + 24 >= bhit(i, 0)) And (bhit1 <= bhit(i, 1)) And (bhit2 > bhit(i, 1)) Then
                                            sommapresenze += bhit(i, 1) - bhit1
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                Next i
            Else
                ' Same overlap cases as above, but on the unrounded pairs and without the 24-hour
                ' realignment of each pair.
                For i As Integer = 0 To 2
                    If bhit(i, 0) = 0 And i > 0 Then
                        Exit For
                    End If
                    If (bhit1 >= bhit(i, 1) Or bhit2 <= bhit(i, 0)) Then

                    Else
                        If (bhit1 <= bhit(i, 0)) And (bhit1 < bhit(i, 1)) And (bhit2 >= bhit(i, 1)) And (bhit2 >= bhit(i, 0)) Then
                            sommapresenze += bhit(i, 1) - bhit(i, 0)
                        Else
                            If (bhit1 >= bhit(i, 0)) And (bhit2 <= bhit(i, 1)) Then
                                sommapresenze += (bhit2 - bhit1)
                            Else
                                If (bhit1 >= bhit(i, 0)) And (bhit2 > bhit(i, 1)) Then
                                    sommapresenze += bhit(i, 1) - bhit1
                                Else
                                    If (bhit2 >= bhit(i, 0)) And (bhit2 <= bhit(i, 1)) And (bhit1 <= bhit(i, 0)) Then
                                        sommapresenze += bhit2 - bhit(i, 0)
                                    Else
                                        If (bhit1 + 24 >= bhit(i, 0)) And (bhit1 <= bhit(i, 1)) And (bhit2 > bhit(i, 1)) Then
                                            sommapresenze += bhit(i, 1) - bhit1
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next i
            End If
            ' The summed overlap of all counted shifts is rounded once with arrotonda.
            CalcolaOre3 = arrotonda(sommapresenze)
        Catch ex As Exception
            CalcolaOre3 = 0
        End Try
    End Function
    ''' <summary>
    ''' Works like CalcolaOre3 but for a single shift held in row1 columns 0 and 1. The start
    ''' minutes are first snapped according to minutitolleranzaentrata. The second and third slots
    ''' stay 0, so extr falls straight onto the first shift. The window again comes from row2
    ''' columns 7 and 8, and any exception returns 0.
    ''' </summary>
    Function CalcolaOre4(ByVal row1 As DataRow, ByVal row2 As DataRow, ByVal extr As Double, ByVal ordin As Double) As Double
        Try
            Dim rwo1 As String()
            Try
                ' Columns that are missing or not convertible are ignored here. Later steps on
                ' row1(0) will still fail into the outer Catch.
                row1(0) = row1(0).ToString().Replace("24:00", "00:00")
                row1(1) = row1(1).ToString().Replace("24:00", "00:00")
            Catch ex As Exception

            End Try

            ' The start minutes are snapped. Example with tolerance 10: 08:05 becomes 08:00, 08:17
            ' becomes 08:15 and 08:33 becomes 08:30. Minutes such as 25 or 55 that fall in none of
            ' the ranges are left unchanged.
            rwo1 = row1(0).ToString().Split(":"c)
            If (CInt(rwo1(1)) > CInt(Me.minutitolleranzaentrata)) Then
                If (CInt(rwo1(1)) <= 20 And CInt(rwo1(1)) >= 15) Then
                    row1(0) = rwo1(0) + ":15"
                Else
                    If (CInt(rwo1(1)) <= 35 And CInt(rwo1(1)) >= 30) Then
                        row1(0) = rwo1(0) + ":30"
                    Else
                        If (CInt(rwo1(1)) <= 50 And CInt(rwo1(1)) >= 45) Then
                            row1(0) = rwo1(0) + ":45"
                        End If
                    End If
                End If
            Else
                ' Minutes up to the tolerance count as being on the hour.
                row1(0) = rwo1(0) + ":00"
            End If
            Dim bhit(2, 1) As Double

            Dim bhit1, bhit2, sommapresenze As Double

            sommapresenze = 0
            Dim mezzanotte As Short
            Dim nuovoTurno As Boolean
            mezzanotte = 24
            nuovoTurno = False
            ' Only slot 0 is filled. Slots 1 and 2 keep their default 0, so the extr steps for
            ' them are skipped.
            bhit(0, 0) = Ore2Double(row1(0))
            bhit(0, 0) = bhit(0, 0) + ordin
            bhit(0, 1) = Ore2Double(row1(1))

            If bhit(0, 1) < bhit(0, 0) Then
                bhit(0, 1) += 24
                mezzanotte = 24
                nuovoTurno = True
            End If
            ' The first two extr steps only run if slots 2 and 1 are present, which they never are
            ' here. All of extr is therefore removed from the first shift below.
            If extr <> 0 Then
                If bhit(2, 0) <> 0 Then
                    bhit(2, 1) = bhit(2, 1) - extr
                    If bhit(2, 1) <= bhit(2, 0) Then
                        extr = bhit(2, 0) - bhit(2, 1)
                        bhit(2, 0) = 0
                        bhit(2, 1) = 0
                    Else
                        extr = 0
                    End If
                End If
            End If
            If extr <> 0 Then
                If bhit(1, 0) <> 0 Then
                    bhit(1, 1) = bhit(1, 1) - extr
                    If bhit(1, 1) <= bhit(1, 0) Then
                        extr = bhit(1, 0) - bhit(1, 1)
                        bhit(1, 0) = 0
                        bhit(1, 1) = 0
                    Else
                        extr = 0
                    End If
                End If

            End If
            If extr <> 0 Then
                bhit(0, 1) = bhit(0, 1) - extr
                If bhit(0, 1) <= bhit(0, 0) Then
                    bhit(0, 0) = 0
                    bhit(0, 1) = 0
                End If
            End If
            ' Same window parsing and midnight handling as in CalcolaOre3. Here there is no extra
            ' step that moves the window by 24 when its start is 0.
            bhit1 = Ore2Double((row2(7).ToString() + ".00").Replace(".", ":"))
            bhit2 = Ore2Double((row2(8).ToString() + ".00").Replace(".", ":"))
            If bhit2 < bhit1 Then
                If bhit1 >= 24 Then
                    bhit1 -= 24
                Else
                    bhit2 += 24
                End If
            End If
            If nuovoTurno Then
                If (bhit1 < 6) Then
                    bhit1 += 24
                    bhit2 += 24
                End If
            End If
            'arrotondamento eccesso difetto
            If Me.ArrotEcc Then
                ' Same rounding and overlap rules as CalcolaOre3, limited in practice to the first
                ' pair.
                For i As Integer = 0 To 2
                    bhit(i, 0) = arrotondaEcc(bhit(i, 0))
                    bhit(i, 1) = arrotondaDif(bhit(i, 1))
                    If bhit(i, 0) = 0 And i > 0 Then
                        Exit For
                    End If
                    If bhit(i, 0) >= "24" And bhit(i, 1) >= "24" Then
                        If (Not nuovoTurno) Then
                            bhit(i, 0) -= 24.0
                            bhit(i, 1) -= 24.0
                        End If
                    End If

                    If (bhit1 >= bhit(i, 1) Or bhit2 <= bhit(i, 0)) Then

                    Else
                        If (bhit1 <= bhit(i, 0)) And (bhit1 < bhit(i, 1)) And (bhit2 >= bhit(i, 1)) And (bhit2 >= bhit(i, 0)) Then
                            sommapresenze += bhit(i, 1) - bhit(i, 0)
                        Else
                            If (bhit1 >= bhit(i, 0)) And (bhit2 <= bhit(i, 1)) Then
                                sommapresenze += (bhit2 - bhit1)
                            Else
                                If (bhit1 >= bhit(i, 0)) And (bhit2 > bhit(i, 1)) Then
                                    sommapresenze += bhit(i, 1) - bhit1
                                Else
                                    If (bhit2 >= bhit(i, 0)) And (bhit2 <= bhit(i, 1)) And (bhit1 <= bhit(i, 0)) Then
                                        sommapresenze += bhit2 - bhit(i, 0)
                                    Else
                                        If (bhit1 + 24 >= bhit(i, 0)) And (bhit1 <= bhit(i, 1)) And (bhit2 > bhit(i, 1)) Then
                                            sommapresenze += bhit(i, 1) - bhit1
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                Next i
            Else
                ' Without rounding the loop stops at i=1, because slot 1's start is always 0.
                For i As Integer = 0 To 2
                    If bhit(i, 0) = 0 And i > 0 Then
                        Exit For
                    End If
                    If (bhit1 >= bhit(i, 1) Or bhit2 <= bhit(i, 0)) Then

                    Else
                        If (bhit1 <= bhit(i, 0)) And (bhit1 < bhit(i, 1)) And (bhit2 >= bhit(i, 1)) And (bhit2 >= bhit(i, 0)) Then
                            sommapresenze += bhit(i, 1) - bhit(i, 0)
                        Else
                            If (bhit1 >= bhit(i, 0)) And (bhit2 <= bhit(i, 1)) Then
                                sommapresenze += (bhit2 - bhit1)
                            Else
                                If (bhit1 >= bhit(i, 0)) And (bhit2 > bhit(i, 1)) Then
                                    sommapresenze += bhit(i, 1) - bhit1
                                Else
                                    If (bhit2 >= bhit(i, 0)) And (bhit2 <= bhit(i, 1)) And (bhit1 <= bhit(i, 0)) Then
                                        sommapresenze += bhit2 - bhit(i, 0)
                                    Else
                                        If (bhit1 + 24 >= bhit(i, 0)) And (bhit1 <= bhit(i, 1)) And (bhit2 > bhit(i, 1)) Then
                                            sommapresenze += bhit(i, 1) - bhit1
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next i
            End If

            ' The total is returned through arrotonda, or 0 after any exception.
            CalcolaOre4 = arrotonda(sommapresenze)
        Catch ex As Exception
            CalcolaOre4 = 0
        End Try
    End Function
    ''' <summary>
    ''' Turns up to three time pairs (ora1/ora2, ora3/ora4, ora5/ora6) into a four-slot string
    ''' array. Slot 0 gets the ordinary hours up to oregiornaliere and slot 1 the overtime. Slot 2
    ''' gets oreCappiu or the shortfall against oregiornaliere, and slot 3 is always "0". Input that
    ''' fits none of the patterns returns all "0".
    ''' </summary>
    Public Function Ricalcolanew(ByVal ora1 As String, ByVal ora2 As String, ByVal ora3 As String, ByVal ora4 As String, ByVal ora5 As String, ByVal ora6 As String, ByVal oregiornaliere As Double) As String()
        Dim variabilehit, oreCappiu, primotostringa, secondotostringa, terzotostringa As Double

        Dim orespezzate As Boolean = False

        ' The array is bound to the return value before it is filled. Values written into it later
        ' are returned, including after the early Exit Function.
        Dim risultato As String() = New String(3) {}
        Ricalcolanew = risultato
        oreCappiu = 0
        risultato(0) = "0"
        risultato(1) = "0"
        risultato(2) = "0"
        risultato(3) = "0"

        ' All six valid means three shifts. Each start is moved earlier by TolleranzaRitardo
        ' minutes, built as "00:mm:00" and converted with Ore2Double.
        If IsDate(ora1) And IsDate(ora2) And IsDate(ora3) And IsDate(ora4) And IsDate(ora5) And IsDate(ora6) Then
            'controllo 2 turni
            primotostringa = Ore2Double(ora1) - Ore2Double("00:" + CStr(TolleranzaRitardo) + ":00")
            secondotostringa = Ore2Double(ora3) - Ore2Double("00:" + CStr(TolleranzaRitardo) + ":00")
            terzotostringa = Ore2Double(ora5) - Ore2Double("00:" + CStr(TolleranzaRitardo) + ":00")
            ' When rounding is on, the ends are rounded with arrotondaDif and stored back into the
            ' string parameters. The sum below relies on late-bound conversion of those strings to
            ' Double.
            If Me.ArrotEcc Then
                primotostringa = arrotondaEcc(primotostringa)
                secondotostringa = arrotondaEcc(secondotostringa)
                terzotostringa = arrotondaEcc(terzotostringa)
                ora2 = arrotondaDif(Ore2Double(ora2))
                ora4 = arrotondaDif(Ore2Double(ora4))
                ora6 = arrotondaDif(Ore2Double(ora6))
                variabilehit = (ora2 - primotostringa + ora4 - secondotostringa + ora6 - terzotostringa)
            Else
                ' The start keeps its tolerance-shifted value only if that changes the rounded
                ' figure; otherwise the exact clock time is used.
                If arrotonda(primotostringa) = arrotonda(Ore2Double(ora1)) Then
                    primotostringa = Ore2Double(ora1)
                End If
                If arrotonda(secondotostringa) = arrotonda(Ore2Double(ora3)) Then
                    secondotostringa = Ore2Double(ora3)
                End If
                If arrotonda(terzotostringa) = arrotonda(Ore2Double(ora5)) Then
                    terzotostringa = Ore2Double(ora5)
                End If
                variabilehit = (Ore2Double(ora2) - primotostringa + Ore2Double(ora4) - secondotostringa + Ore2Double(ora6) - terzotostringa)

            End If
        Else

            'controllo 1 turno
            If IsDate(ora1) And IsDate(ora2) And IsDate(ora3) And IsDate(ora4) Then
                ' Four valid values mean two shifts. This path sets oreCappiu and enforces a
                ' minimum break between the two shifts.
                orespezzate = True


                primotostringa = Ore2Double(ora1) - Ore2Double("00:" + CStr(TolleranzaRitardo) + ":00")
                secondotostringa = Ore2Double(ora3) - Ore2Double("00:" + CStr(TolleranzaRitardo) + ":00")
                primotostringa = primotostringa

                ora2 = arrotonda(Ore2Double(ora2))
                ora4 = Ore2Double(ora4)


                ' The break is forced to at least half an hour. Example: first end 12:00 and
                ' second start 12:15 gives a second start of 12.5.
                If (secondotostringa - ora2) < 0.5 Then
                    secondotostringa = ora2 + 0.5
                End If


                ' A start after 9:00 adds the hours past 9 to oreCappiu. Example: start 10:00
                ' gives arrotondaEcc(10) minus 9. Later that amount is taken out of the ordinary
                ' hours and reported in slot 2.
                If primotostringa > 9 Then
                    Dim toltole As Double = arrotondaEcc(primotostringa)
                    oreCappiu += (toltole - 9)
                End If

                primotostringa = Math.Round(primotostringa, 4)

                ora2 = Math.Round(CDbl(ora2), 4)

                ora3 = Math.Round(secondotostringa, 4)
                ora4 = Math.Round(CDbl(ora4), 4)


                ' The sum is built from the values rounded to 4 decimals, so tiny Ore2Double
                ' residues do not build up.
                variabilehit = (ora2 - primotostringa + ora4 - secondotostringa)



            Else
                'panorama
                If IsDate(ora1) And IsDate(ora2) Then

                    ' Only one valid pair: the same tolerance and rounding rules as the
                    ' three-shift case, applied to one shift.
                    primotostringa = Ore2Double(ora1) - Ore2Double("00:" + CStr(TolleranzaRitardo) + ":00")

                    If Me.ArrotEcc Then
                        primotostringa = arrotondaEcc(primotostringa)
                        ora2 = arrotondaDif(Ore2Double(ora2))
                        variabilehit = (ora2 - primotostringa)
                    Else
                        If arrotonda(primotostringa) = arrotonda(Ore2Double(ora1)) Then
                            primotostringa = Ore2Double(ora1)
                        End If
                        variabilehit = (Ore2Double(ora2) - primotostringa)

                    End If
                    'caso tutti punti
                Else
                    ' Every field blank in its masked form, with only the dot or colon separator,
                    ' counts as zero hours.
                    If ora1 = "  ." And ora2 = "  ." And ora3 = "  ." And ora4 = "  ." And ora5 = "  ." And ora6 = "  ." Then
                        variabilehit = 0
                    Else
                        If ora1 = "  :" And ora2 = "  :" And ora3 = "  :" And ora4 = "  :" And ora5 = "  :" And ora6 = "  :" Then
                            variabilehit = 0
                        Else
                            ' Any other mix of valid and invalid times ends here, returning the
                            ' all-"0" array.
                            Exit Function
                        End If
                    End If
                End If
            End If
        End If

        'sottraggo minuti
        If FrazioneOraria <> 1 Then
            ' A FrazioneOraria other than 1 means the total is rounded to 4 decimals and then with
            ' arrotondaDif before the deduction.
            variabilehit = Math.Round(variabilehit, 4)
            variabilehit = arrotondaDif(variabilehit)
        End If
        ' MinutiDaTogliere is a minute count taken off the total, e.g. 30 removes 0.5 hours.
        variabilehit = variabilehit - (Me.MinutiDaTogliere / 60)
        ' Any "99" in the text of the value adds 0.0001. Example: 7.9999 becomes 8.0000, so
        ' arrotonda and the comparisons below see the whole figure.
        If variabilehit.ToString().IndexOf("99") <> -1 Then
            variabilehit = variabilehit + 0.0001
        End If
        ' A negative total means a shift ran past midnight without wrapping. Example: 22:00 to
        ' 02:00 gives -20, and adding 24 gives 4.
        If variabilehit < 0 Then
            variabilehit = variabilehit + 24
        End If
        'sotituisci con previsto in lavoro ordinario
        If arrotonda(variabilehit) = oregiornaliere Then
            ' The total matches the expected hours, so oreCappiu is moved out of the ordinary
            ' hours. It is reported as overtime in slot 1 only when it is at least half an hour.
            risultato(0) = arrotonda(variabilehit - oreCappiu)
            risultato(1) = "0"
            If oreCappiu >= 0.5 Then
                risultato(1) = oreCappiu
            End If

            risultato(2) = oreCappiu
            risultato(3) = "0"

        Else
            ' More than the expected hours. Slot 0 is capped at oregiornaliere less oreCappiu.
            ' Slot 1 holds the excess only when the total plus oreCappiu reaches 8.5, a fixed
            ' threshold that does not depend on oregiornaliere.
            If (arrotonda(variabilehit) + oreCappiu) > oregiornaliere Then

                risultato(0) = arrotonda(oregiornaliere - oreCappiu)
                ' Example: daily 8, total 9.5 and oreCappiu 0 give slot 0 arrotonda(8), and since
                ' 9.5 >= 8.5, slot 1 gets arrotonda(1.5).
                If variabilehit + oreCappiu >= 8.5 Then
                    risultato(1) = arrotonda(variabilehit - oregiornaliere + oreCappiu)
                Else
                    risultato(1) = "0"
                End If

                risultato(2) = oreCappiu
                risultato(3) = "0"
            Else

                ' Fewer hours than expected: slot 0 holds them and slot 2 the shortfall. Example:
                ' daily 8 and total 6.5 give slot 2 = 1.5.
                risultato(0) = arrotonda(variabilehit)
                risultato(1) = "0"
                risultato(2) = Math.Round(oregiornaliere - CDbl(risultato(0)), 4)
                risultato(3) = "0"
            End If
        End If

    End Function


    ''' <summary>
    ''' Same shift and overlap calculation as CalcolaOre3. The window comes from row1 columns 14 and
    ''' 15 rather than a second row, and the rounded total is written into row1 column 16. There is
    ''' no 24:00 rewrite, no early exit on an absent shift, and no moving of the window by 24 when
    ''' the first shift crosses midnight.
    ''' </summary>
    Private Overloads Sub CalcolaOre1(ByVal row1 As DataRow, ByVal extr As Double, ByVal ordin As Double)
        Try

            Dim rwo1 As String()
            Dim indexO As Integer
            Dim bhit(2, 1) As Double
            Dim bhit1, bhit2, sommapresenze As Double


            sommapresenze = 0
            Dim mezzanotte As Short
            Dim nuovoTurno As Boolean

            rwo1 = row1(6).ToString().Split(":"c)

            ' Shifts are parsed as in CalcolaOre3. nuovoTurno stays at its default False unless
            ' the first shift crosses midnight.
            bhit(0, 0) = Ore2Double(row1(6))
            bhit(0, 0) = bhit(0, 0) + ordin
            bhit(0, 1) = Ore2Double(row1(7))
            If bhit(0, 1) < bhit(0, 0) Then
                bhit(0, 1) += 24
                mezzanotte = 24
                nuovoTurno = True
            End If
            If row1(8) = "" Then
                bhit(1, 0) = 0
                bhit(1, 1) = 0
            Else
                bhit(1, 0) = Ore2Double(row1(8))
                bhit(1, 1) = Ore2Double(row1(9))
                If bhit(1, 1) < bhit(1, 0) Then
                    bhit(1, 1) += 24
                    mezzanotte = 24
                End If
            End If
            If row1(10) = "" Then
                bhit(2, 0) = 0
                bhit(2, 1) = 0
            Else
                bhit(2, 0) = Ore2Double(row1(10))
                bhit(2, 1) = Ore2Double(row1(11))
                If bhit(2, 1) < bhit(2, 0) Then
                    bhit(2, 1) += 24
                    mezzanotte = 24
                End If
            End If
            If extr <> 0 Then
                If bhit(2, 0) <> 0 Then
                    bhit(2, 1) = bhit(2, 1) - extr
                    If bhit(2, 1) <= bhit(2, 0) Then
                        extr = bhit(2, 0) - bhit(2, 1)
                        bhit(2, 0) = 0
                        bhit(2, 1) = 0
                    Else
                        extr = 0
                    End If
                End If
            End If
            If extr <> 0 Then
                If bhit(1, 0) <> 0 Then
                    bhit(1, 1) = bhit(1, 1) - extr
                    If bhit(1, 1) <= bhit(1, 0) Then
                        extr = bhit(1, 0) - bhit(1, 1)
                        bhit(1, 0) = 0
                        bhit(1, 1) = 0
                    Else
                        extr = 0
                    End If
                End If

            End If
            If extr <> 0 Then
                bhit(0, 1) = bhit(0, 1) - extr
                If bhit(0, 1) <= bhit(0, 0) Then
                    bhit(0, 0) = 0
                    bhit(0, 1) = 0
                End If
            End If
            ' The window values are passed straight to Ore2Double, so here they must already be
            ' time strings.
            bhit1 = Ore2Double(row1(14))
            bhit2 = Ore2Double(row1(15))
            ' A window that wraps past midnight is normalised the same way as in CalcolaOre3.
            If bhit2 < bhit1 Then
                If bhit1 >= 24 Then
                    bhit1 -= 24
                Else
                    bhit2 += 24
                End If
            End If
            'arrotondamento eccesso difetto
            If Me.ArrotEcc Then
                ' All three slots are rounded and tested even when a slot is 0/0, since nothing
                ' ends the loop early.
                For i As Integer = 0 To 2
                    bhit(i, 0) = arrotondaEcc(bhit(i, 0))
                    bhit(i, 1) = arrotondaDif(bhit(i, 1))
                    If bhit(i, 0) >= "24" And bhit(i, 1) >= "24" Then
                        If (Not nuovoTurno) Then
                            bhit(i, 0) -= 24.0
                            bhit(i, 1) -= 24.0
                        End If
                    End If

                    If (bhit1 >= bhit(i, 1) Or bhit2 <= bhit(i, 0)) Then

                    Else
                        If (bhit1 <= bhit(i, 0)) And (bhit1 < bhit(i, 1)) And (bhit2 >= bhit(i, 1)) And (bhit2 >= bhit(i, 0)) Then
                            sommapresenze += bhit(i, 1) - bhit(i, 0)
                        Else
                            If (bhit1 >= bhit(i, 0)) And (bhit2 <= bhit(i, 1)) Then
                                sommapresenze += (bhit2 - bhit1)
                            Else
                                If (bhit1 >= bhit(i, 0)) And (bhit2 > bhit(i, 1)) Then
                                    sommapresenze += bhit(i, 1) - bhit1
                                Else
                                    If (bhit2 >= bhit(i, 0)) And (bhit2 <= bhit(i, 1)) And (bhit1 <= bhit(i, 0)) Then
                                        sommapresenze += bhit2 - bhit(i, 0)
                                    Else
                                        If (bhit1 + 24 >= bhit(i, 0)) And (bhit1 <= bhit(i, 1)) And (bhit2 > bhit(i, 1)) Then
                                            sommapresenze += bhit(i, 1) - bhit1
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If

                Next i
            Else
                ' Unrounded overlap over all three slots. An absent slot of 0/0 adds nothing,
                ' because the window cannot start before 0.
                For i As Integer = 0 To 2
                    If (bhit1 >= bhit(i, 1) Or bhit2 <= bhit(i, 0)) Then

                    Else
                        If (bhit1 <= bhit(i, 0)) And (bhit1 < bhit(i, 1)) And (bhit2 >= bhit(i, 1)) And (bhit2 >= bhit(i, 0)) Then
                            sommapresenze += bhit(i, 1) - bhit(i, 0)
                        Else
                            If (bhit1 >= bhit(i, 0)) And (bhit2 <= bhit(i, 1)) Then
                                sommapresenze += (bhit2 - bhit1)
                            Else
                                If (bhit1 >= bhit(i, 0)) And (bhit2 > bhit(i, 1)) Then
                                    sommapresenze += bhit(i, 1) - bhit1
                                Else
                                    If (bhit2 >= bhit(i, 0)) And (bhit2 <= bhit(i, 1)) And (bhit1 <= bhit(i, 0)) Then
                                        sommapresenze += bhit2 - bhit(i, 0)
                                    Else
                                        If (bhit1 + 24 >= bhit(i, 0)) And (bhit1 <= bhit(i, 1)) And (bhit2 > bhit(i, 1)) Then
                                            sommapresenze += bhit(i, 1) - bhit1
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next i
            End If
            ' The result goes into the row instead of being returned. A failure anywhere above
            ' writes 0 to the same column.
            row1(16) = arrotonda(sommapresenze)
        Catch ex As Exception
            row1(16) = 0
        End Try
    End Sub
#End Region

End Class
