' Splits one employee's recorded extra hours for a single day into rate bands and stores the
' split. AggiornaStraordinari7 reads the day's Cartellino rows and the Straordinari bands for the
' employee's qualification. It asks CalcolaOre, or CalcolaOre3, how many hours of each band's time
' window fall inside the worked periods, and sums the results per band in a 32-slot array. It then
' replaces the day's DettaglioStraordinari2 rows with those totals inside one transaction, and may
' set Cartellino.TipoStraord. CalcolaOre and CalcolaOre2 share one model: up to three worked
' periods from a Cartellino row, where a period crossing midnight is extended past 24, intersected
' with a band's start–end window.
Imports System.Data.SQLite

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub AggiornaStraordinari7(ByVal Coddip As Integer, ByVal CognomeNome As String, ByVal mese As Integer, ByVal anno As Integer, ByVal qual As String, ByVal giornata As Short)
        'guarda lo straordinario maggiore
        'calcola le ore di straordinario da passare
        'passa la riga di riferimento e le ore
        'aggiorna la riga riferimento scalando le ore usate
        'esce quando le ore sono tutte scalate
        Dim sqlquery As String = "SELECT * FROM Cartellino WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip
        Dim vConnString = "Providername=System.Data.SQLite;Data Source=" & PercorsoDatabase
        Dim Connection As New SQLiteConnection(vConnString)
        Dim adapter As New SQLiteDataAdapter(sqlquery, Connection)
        Dim DS1 As New DataSet
        Connection.Open()
        adapter.Fill(DS1, "Cartellino")
        Connection.Close()

        ' Bands are ordered by Maggiorazione descending, so the loops below fill the highest-rate
        ' band first. DS2 holds the 'ordinarie' bands and DS3 the 'straordinarie' bands.
        sqlquery = "SELECT * FROM Straordinari WHERE Qualifica = @qual AND TipoOre = 'ordinarie' ORDER BY Maggiorazione DESC"
        Dim DS2 As New DataSet
        adapter = New SQLiteDataAdapter(sqlquery, Connection)
        adapter.SelectCommand.Parameters.AddWithValue("@qual", qual)
        Connection.Open()
        adapter.Fill(DS2, "Straordinari")
        Connection.Close()

        sqlquery = "SELECT * FROM Straordinari WHERE Qualifica = @qual AND TipoOre = 'straordinarie' ORDER BY Maggiorazione DESC"
        Dim DS3 As New DataSet
        adapter = New SQLiteDataAdapter(sqlquery, Connection)
        adapter.SelectCommand.Parameters.AddWithValue("@qual", qual)
        Connection.Open()
        adapter.Fill(DS3, "Straordinari")
        Connection.Close()

        ' GgSett is compared with "6" below to choose the whole-day rule instead of the band
        ' split.
        Dim GgSett As String = GiornoSettimana2(giornata, mese, anno)

        Dim command As SQLiteCommand = New SQLiteCommand(sqlquery, Connection)
        Dim righeAggiornate As Integer
        Dim TotStraord As Double, TotRiposCompens As Double
        Dim strTipoStraord As String
        ' Each slot holds 0 = description (band name), 1 = Maggiorazione, 2 = hours, 3 = employee
        ' code. Slots fill from 0 upward without gaps, so the first Nothing marks the end; the
        ' write loop depends on this.
        Dim arSalva(31, 3) As String
        Dim DiffMin As Double, x As Integer, y As Short, CodDipRiga As Integer
        Dim Ore As Double

        For Each row1 As DataRow In DS1.Tables(0).Rows
            ' Cartellino columns used here: 4 is the employee code, 12 the overtime hours, 13 the
            ' overtime type and 14 the compensatory-rest hours. Columns 6–11 are read by
            ' CalcolaOre.
            CodDipRiga = row1.Item(4)
            TotStraord = row1.Item(12)
            TotRiposCompens = row1.Item(14)
            strTipoStraord = ""
            If Not Convert.IsDBNull(row1.Item(13)) Then
                If CStr(row1.Item(13)) = "RipComp" Then
                    strTipoStraord = "RipComp"
                End If
            End If

            'GESTIONE DI DOMENICA LAVORATA
            If GgSett = "6" And (TotStraord <> 0 Or TotRiposCompens <> 0) Then
                ' All hours, rest included, go into one "Domenicale" slot at rate 75. Exit For
                ' then ends the row loop, so no band split runs and any later rows are ignored.
                TotStraord = TotStraord + TotRiposCompens
                TotRiposCompens = 0
                arSalva(x, 0) = "Domenicale"
                arSalva(x, 1) = "75"
                arSalva(x, 2) = TotStraord
                arSalva(x, 3) = CodDipRiga
                Exit For
            ElseIf TotStraord = 0 And TotRiposCompens = 0 Then
                ' A row with no hours of either kind adds nothing.
                Continue For
            End If

            If TotStraord <> 0 Then
                For Each row2 As DataRow In DS2.Tables(0).Rows
                    'Se è una riga di straord la salto
                    Ore = 0
                    If row2.Item(3) = "straordinarie" Then
                        Continue For
                    End If
                    If row2.Item(7) = "" Then
                        Continue For
                    End If
                    ' With Opzione "Fum", or with no rest hours, CalcolaOre3 is called with zero
                    ' adjustments. Otherwise CalcolaOre first trims the rest hours off the end of
                    ' the worked periods, so those hours are not counted in the ordinary bands.
                    If Opzione = "Fum" Or TotRiposCompens = 0 Then
                        Ore = CalcolaOre3(row1, row2, 0, 0) 'qui ci metto il calcolo delle ore
                    Else
                        Ore = CalcolaOre(row1, row2, TotRiposCompens, 0)
                    End If
                    If Ore = 0 Then Continue For
                    ' A band never takes more than what remains. Example: with 3 hours left and a
                    ' band overlap of 4.5, 3 hours are recorded, the remainder becomes 0 and the
                    ' loop exits.
                    If Ore > TotStraord Then Ore = TotStraord
                    x = 0
                    ' Linear search: add to the slot with the same description, otherwise take the
                    ' first empty slot. If all 32 slots hold other descriptions, these hours are
                    ' not recorded.
                    Do
                        If arSalva(x, 0) = Nothing Then
                            arSalva(x, 0) = row2.Item(1)
                            arSalva(x, 1) = row2.Item(2)
                            arSalva(x, 2) = Ore
                            arSalva(x, 3) = CodDipRiga
                            Exit Do
                        ElseIf arSalva(x, 0) = row2.Item(1) Then
                            arSalva(x, 2) = arSalva(x, 2) + Ore
                            Exit Do
                        End If
                        x = x + 1
                    Loop Until x > 31
                    ' The remaining overtime shrinks so later, lower bands see less. The loop ends
                    ' as soon as none is left.
                    TotStraord = arrotonda(TotStraord - Ore)
                    If TotStraord <= 0 Then Exit For
                Next
            End If
            If TotRiposCompens <> 0 Then
                ' "RipComp" rows keep all their rest hours together in one slot at rate 0 instead
                ' of splitting them by band.
                If strTipoStraord = "RipComp" Then
                    x = 0
                    Do
                        If arSalva(x, 0) = Nothing Then
                            arSalva(x, 0) = "RipComp"
                            arSalva(x, 1) = "0"
                            arSalva(x, 2) = TotRiposCompens
                            arSalva(x, 3) = CodDipRiga
                            Exit Do
                        ElseIf arSalva(x, 0) = "RipComp" Then
                            arSalva(x, 2) = arSalva(x, 2) + TotRiposCompens
                            Exit Do
                        End If
                        x = x + 1
                    Loop Until x > 31
                Else
                    For Each row2 As DataRow In DS3.Tables(0).Rows
                        'Se è una riga di ordinarie la salto
                        Ore = 0
                        Dim stor As String = row2.Item(1).ToString
                        If row2.Item(3) = "ordinarie" Then
                            Continue For
                        End If
                        ' Band filters: 'lavorativo' bands are skipped when the row has no
                        ' overtime, except under one Opzione value. 'festivo' bands are skipped
                        ' when the row has overtime, and under that same Opzione a "Sa" day also
                        ' skips 'festivo' bands.
                        If row2.Item(4) = "lavorativo" And row1.Item(12) = 0 And Opzione <> "MarioRossi" Then Continue For
                        If row2.Item(4) = "festivo" And row1.Item(12) <> 0 Then Continue For
                        If row1.Item(5) = "Sa" And Opzione = "MarioRossi" And row2.Item(4) = "festivo" Then Continue For
                        ' Items 7 and 8 are the band's time window. Item 6 is an hour threshold
                        ' that the rest hours must exceed, and item 5 a limit they must not
                        ' exceed.
                        If row2.Item(7) <> "" Then
                            ' The overlap is measured with period 0's start pushed later by the
                            ' row's overtime hours (ordin). It is then capped at the rest hours
                            ' above the item-6 threshold; with no threshold, or without exceeding
                            ' it, the band gets nothing. Example: threshold 2, rest 3.5 and
                            ' overlap 2 give DiffMin 1.5, so Ore is 1.5.
                            Ore = CalcolaOre(row1, row2, 0, row1.Item(12))
                            If Ore = 0 Then Continue For
                            If row2.Item(6) <> "" AndAlso TotRiposCompens > CDbl(row2.Item(6)) Then
                                DiffMin = TotRiposCompens - CDbl(row2.Item(6))
                                If Ore > DiffMin Then Ore = DiffMin
                            Else
                                Ore = 0
                            End If
                        ElseIf row2.Item(6) <> "" AndAlso TotRiposCompens > CDbl(row2.Item(6)) Then
                            DiffMin = TotRiposCompens - CDbl(row2.Item(6))
                            Ore = DiffMin
                        ElseIf row2.Item(5) <> "" AndAlso TotRiposCompens <= CDbl(row2.Item(5)) Then
                            Ore = TotRiposCompens
                        End If
                        If Ore = 0 Then Continue For
                        x = 0
                        Do
                            If arSalva(x, 0) = Nothing Then
                                arSalva(x, 0) = row2.Item(1)
                                arSalva(x, 1) = row2.Item(2)
                                arSalva(x, 2) = Ore
                                arSalva(x, 3) = CodDipRiga
                                Exit Do
                            ElseIf arSalva(x, 0) = row2.Item(1) Then
                                arSalva(x, 2) = arSalva(x, 2) + Ore
                                Exit Do
                            End If
                            x = x + 1
                        Loop Until x > 31
                        ' Unlike the overtime loop, there is no early exit and no rounding here;
                        ' later bands see the reduced total.
                        TotRiposCompens = TotRiposCompens - Ore
                    Next
                End If
            End If
        Next

        'cancellare la tabella DettaglioStraordinari2
        Dim StraordTrovato As Boolean = False
        ' Everything up to Commit runs in one transaction. On any error the delete and the inserts
        ' are rolled back and the exception is rethrown; the connection is closed either way.
        Connection.Open()
        Dim cmdTrans As SQLiteTransaction
        cmdTrans = Connection.BeginTransaction
        Try
        ' The day's old detail rows are removed first, so recalculating the same day replaces them
        ' rather than duplicating them.
        sqlquery = "DELETE FROM DettaglioStraordinari2 WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip
        command = New SQLiteCommand(sqlquery, Connection)
        righeAggiornate = command.ExecuteNonQuery

        'scarica arSalva inserendo le sue occorrenze nella tabella DettaglioStraordinari2
        For x = 0 To 31
            If arSalva(x, 0) = Nothing Then Exit For
            Dim OreRound As Double = arrotondaDif(arSalva(x, 2)) 'arrotondo al secondo più vicino
            ' Descriptions containing "straordinar" store the summed hours unrounded; the others
            ' store the value rounded by arrotondaDif. Decimal commas from the current culture are
            ' replaced with points so the SQL numeric literal parses.
            If arSalva(x, 0).IndexOf("straordinar") <> -1 Then
                sqlquery = "INSERT INTO DettaglioStraordinari2 (CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) VALUES (" & Coddip & " , @nome, " & anno & ", " & mese & ", " & giornata & ", @descr, " & CDbl(arSalva(x, 1)).ToString.Replace(",", ".") & " , " & CDbl(arSalva(x, 2)).ToString.Replace(",", ".") & ")"
            Else
                sqlquery = "INSERT INTO DettaglioStraordinari2 (CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) VALUES (" & Coddip & " , @nome, " & anno & ", " & mese & ", " & giornata & ", @descr, " & CDbl(arSalva(x, 1)).ToString.Replace(",", ".") & " , " & OreRound.ToString.Replace(",", ".") & ")"
            End If

            command = New SQLiteCommand(sqlquery, Connection)
            command.Parameters.AddWithValue("@nome", CognomeNome)
            command.Parameters.AddWithValue("@descr", arSalva(x, 0))
            righeAggiornate = command.ExecuteNonQuery
            'gestione del campo TipoStraord
            If StraordTrovato = False Then
                For y = 0 To DS3.Tables(0).Rows.Count - 1
                    If DS3.Tables(0).Rows(y).Item(1) = arSalva(x, 0) Then
                        If DS3.Tables(0).Rows(y).Item(3) = "straordinarie" Then
                            sqlquery = "UPDATE Cartellino SET TipoStraord = @tipo WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip
                            command = New SQLiteCommand(sqlquery, Connection)
                            command.Parameters.AddWithValue("@tipo", arSalva(x, 0))
                            righeAggiornate = command.ExecuteNonQuery
                            StraordTrovato = True
                        End If
                    End If
                Next
            End If
        Next
        cmdTrans.Commit()
        Catch
            cmdTrans.Rollback()
            Throw
        Finally
        Connection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the rounded number of hours of the row2 band window that fall inside row1's worked
    ''' periods, after extr hours are removed from the end of the work. Any exception, such as an
    ''' unparseable time or a DBNull, returns 0. Unlike CalcolaOre, the midnight shift is added to
    ''' the window once instead of testing the window in two positions.
    ''' </summary>
    Public Function CalcolaOre2(ByVal row1 As DataRow, ByVal row2 As DataRow, ByVal extr As Double) As Double
        '1. prendo le ore lavorative
        '2. creo un array a due dimensioni che contiene le ore lavorative
        '   con inizio e fine in formato Double
        '3. Se c'è extr tolgo dal periodo pomeridiano ed, eventualmente,
        '   dal mattutino. Se non bastano il periodo resta a zero
        '4. creo l'array con i parametri innizio attività e fine attività
        '5. Se il periodo notturno riporto a -24 le due valorizzazioni
        '6. passo alla routine di calcolo lo ciclo per tre volte,
        '   solo per il periodo pomeridiano e totalizzo ogni volta le ore fatte
        Try
            Dim oreLavor(2, 1) As Double
            Dim inizio, fine As Double
            Dim quantOre As Double = 0
            Dim perNotturno As Short = 0

            'riempimento array con le ore lavorative
            oreLavor(0, 0) = Ore2Double(CDate(row1.Item(6)))
            oreLavor(0, 1) = Ore2Double(CDate(row1.Item(7)))
            If oreLavor(0, 1) < oreLavor(0, 0) Then
                oreLavor(0, 1) += 24
                perNotturno = 24
            End If
            ' Empty periods are stored as 0–0. The overlap loop stops at the first such period
            ' after period 0.
            If row1.Item(8) = "" Then
                oreLavor(1, 0) = 0
                oreLavor(1, 1) = 0
            Else
                oreLavor(1, 0) = Ore2Double(CDate(row1.Item(8)))
                oreLavor(1, 1) = Ore2Double(CDate(row1.Item(9)))
                If oreLavor(1, 1) < oreLavor(1, 0) Then
                    oreLavor(1, 1) += 24
                    perNotturno = 24
                End If
            End If
            If row1.Item(10) = "" Then
                oreLavor(2, 0) = 0
                oreLavor(2, 1) = 0
            Else
                oreLavor(2, 0) = Ore2Double(CDate(row1.Item(10)))
                oreLavor(2, 1) = Ore2Double(CDate(row1.Item(11)))
                If oreLavor(2, 1) < oreLavor(2, 0) Then
                    oreLavor(2, 1) += 24
                    perNotturno = 24
                End If
            End If

            'elimino dalle ore ordinarie lavorative quelle pomeridiane
            If extr <> 0 Then
                'elimino pomeridiano
                If oreLavor(2, 0) <> 0 Then
                    oreLavor(2, 1) = oreLavor(2, 1) - extr
                    If oreLavor(2, 1) <= oreLavor(2, 0) Then
                        extr = oreLavor(2, 0) - oreLavor(2, 1)
                        oreLavor(2, 0) = 0
                        oreLavor(2, 1) = 0
                    Else
                        extr = 0
                    End If
                End If
            End If

            If extr <> 0 Then
                'elimino mattutino
                If oreLavor(1, 0) <> 0 Then
                    oreLavor(1, 1) = oreLavor(1, 1) - extr
                    If oreLavor(1, 1) <= oreLavor(1, 0) Then
                        extr = oreLavor(1, 0) - oreLavor(1, 1)
                        oreLavor(1, 0) = 0
                        oreLavor(1, 1) = 0
                    Else
                        extr = 0
                    End If
                End If
            End If
            If extr <> 0 Then
                'elimino notturno
                oreLavor(0, 1) = oreLavor(0, 1) - extr
                If oreLavor(0, 1) <= oreLavor(0, 0) Then
                    oreLavor(0, 0) = 0
                    oreLavor(0, 1) = 0
                End If
            End If


            'riempimento array con le ore di straordinario
            inizio = Ore2Double(CDate((row2.Item(7).ToString & ".00").Replace(".", ":"))) + perNotturno
            fine = Ore2Double(CDate((row2.Item(8).ToString & ".00").Replace(".", ":"))) + perNotturno
            ' A window that crosses midnight is unwrapped. If the night shift already pushed the
            ' start to 24 or more, the start is pulled back; otherwise the end gets 24. Example:
            ' band 22–6 with perNotturno 24 gives 46–30, then 22–30.
            If fine < inizio Then
                If inizio >= 24 Then
                    inizio = inizio - 24
                Else
                    fine = fine + 24
                End If
            End If

            For i As Integer = 0 To 2
                'l'ultimo straordinario termina appena c'è un buco nel periodo pomeridiano
                If oreLavor(i, 0) = 0 And i > 0 Then Exit For
                'giro per il notturno
                If inizio < oreLavor(i, 0) And fine < oreLavor(i, 0) Then Continue For
                'giro per il mattutino
                If inizio > oreLavor(i, 1) And fine > oreLavor(i, 1) Then Continue For

                ' There are four overlap cases: the window covers the period, ends inside it,
                ' starts inside it and runs past, or lies wholly inside it. Windows entirely
                ' before or after the period were skipped above. Example: period 8–12 and window
                ' 10–14 give 2 hours.
                If inizio < oreLavor(i, 0) And fine > oreLavor(i, 1) Then
                    quantOre += oreLavor(i, 1) - oreLavor(i, 0)
                ElseIf inizio < oreLavor(i, 0) And fine <= oreLavor(i, 1) Then
                    quantOre += fine - oreLavor(i, 0)
                ElseIf inizio >= oreLavor(i, 0) And fine >= oreLavor(i, 1) Then
                    quantOre += oreLavor(i, 1) - inizio
                ElseIf inizio >= oreLavor(i, 0) And fine < oreLavor(i, 1) Then
                    quantOre += fine - inizio
                End If
            Next

            Return arrotonda(quantOre)
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Works like CalcolaOre2, but ordin hours delay the start of period 0. When any period crosses
    ''' midnight, the band window is tested twice: once as given and once shifted by 24.
    ''' </summary>
    Public Function CalcolaOre(ByVal row1 As DataRow, ByVal row2 As DataRow, ByVal extr As Double, ByVal ordin As Double) As Double
        '1. prendo le ore lavorative
        '2. creo un array a due dimensioni che contiene le ore lavorative
        '   con inizio e fine in formato Double
        '3. Se c'è extr tolgo dal periodo pomeridiano ed, eventualmente,
        '   dal mattutino. Se non bastano il periodo resta a zero
        '4. creo l'array con i parametri innizio attività e fine attività e se
        '   Se è notturno riporto a -24 le due valorizzazioni
        '5. creo una variabile nuova che chiamo periodo notturno
        '5. passo alla routine di calcolo lo ciclo per tre volte,
        '   solo per il periodo pomeridiano e totalizzo ogni volta le ore fatte
        Try
            Dim oreLavor(2, 1) As Double
            Dim inizio, fine As Double
            Dim quantOre As Double = 0
            Dim perNotturno As Short = 0

            'riempimento array con le ore lavorative
            oreLavor(0, 0) = Ore2Double(CDate(row1.Item(6)))
            oreLavor(0, 1) = Ore2Double(CDate(row1.Item(7)))
            If oreLavor(0, 1) < oreLavor(0, 0) Then
                oreLavor(0, 1) += 24
                perNotturno = 24
            End If
            ' Pushing period 0's start later by ordin removes its first ordin hours from matching.
            ' Example: 8–17 with ordin 8 becomes 16–17, leaving one hour to match.
            oreLavor(0, 0) = oreLavor(0, 0) + ordin
            If row1.Item(8) = "" Then
                oreLavor(1, 0) = 0
                oreLavor(1, 1) = 0
            Else
                oreLavor(1, 0) = Ore2Double(CDate(row1.Item(8)))
                oreLavor(1, 1) = Ore2Double(CDate(row1.Item(9)))
                If oreLavor(1, 1) < oreLavor(1, 0) Then
                    oreLavor(1, 1) += 24
                    perNotturno = 24
                End If
            End If
            If row1.Item(10) = "" Then
                oreLavor(2, 0) = 0
                oreLavor(2, 1) = 0
            Else
                oreLavor(2, 0) = Ore2Double(CDate(row1.Item(10)))
                oreLavor(2, 1) = Ore2Double(CDate(row1.Item(11)))
                If oreLavor(2, 1) < oreLavor(2, 0) Then
                    oreLavor(2, 1) += 24
                    perNotturno = 24
                End If
            End If

            'elimino dalle ore ordinarie lavorative quelle pomeridiane
            If extr <> 0 Then
                'elimino pomeridiano
                If oreLavor(2, 0) <> 0 Then
                    oreLavor(2, 1) = oreLavor(2, 1) - extr
                    If oreLavor(2, 1) <= oreLavor(2, 0) Then
                        extr = oreLavor(2, 0) - oreLavor(2, 1)
                        oreLavor(2, 0) = 0
                        oreLavor(2, 1) = 0
                    Else
                        extr = 0
                    End If
                End If
            End If

            If extr <> 0 Then
                'elimino mattutino
                If oreLavor(1, 0) <> 0 Then
                    oreLavor(1, 1) = oreLavor(1, 1) - extr
                    If oreLavor(1, 1) <= oreLavor(1, 0) Then
                        extr = oreLavor(1, 0) - oreLavor(1, 1)
                        oreLavor(1, 0) = 0
                        oreLavor(1, 1) = 0
                    Else
                        extr = 0
                    End If
                End If
            End If
            If extr <> 0 Then
                'elimino notturno
                oreLavor(0, 1) = oreLavor(0, 1) - extr
                If oreLavor(0, 1) <= oreLavor(0, 0) Then
                    oreLavor(0, 0) = 0
                    oreLavor(0, 1) = 0
                End If
            End If


            'riempimento array con le ore di straordinario
            inizio = Ore2Double(CDate((row2.Item(7).ToString & ".00").Replace(".", ":")))
            fine = Ore2Double(CDate((row2.Item(8).ToString & ".00").Replace(".", ":")))
            If fine < inizio Then
                If inizio >= 24 Then
                    inizio = inizio - 24
                Else
                    fine = fine + 24
                End If
            End If

            ' This is the window's next-day position, used only when some period crossed midnight.
            Dim inizio2, fine2 As Double
            inizio2 = inizio + perNotturno
            fine2 = fine + perNotturno

            'giro di calcolo straordinario X in base all'orario lavorativo
            For i As Integer = 0 To 2
                'l'ultimo straordinario termina appena c'è un buco nel periodo pomeridiano
                If oreLavor(i, 0) = 0 And i > 0 Then Exit For

                ' A miss in this first pass falls through without Continue, so the shifted window
                ' is still tested for the same period.
                If inizio < oreLavor(i, 0) And fine < oreLavor(i, 0) Then
                    'giro per il notturno
                ElseIf inizio > oreLavor(i, 1) And fine > oreLavor(i, 1) Then
                    'giro per il mattutino
                ElseIf inizio < oreLavor(i, 0) And fine > oreLavor(i, 1) Then
                    quantOre += oreLavor(i, 1) - oreLavor(i, 0)
                ElseIf inizio < oreLavor(i, 0) And fine <= oreLavor(i, 1) Then
                    quantOre += fine - oreLavor(i, 0)
                ElseIf inizio >= oreLavor(i, 0) And fine >= oreLavor(i, 1) Then
                    quantOre += oreLavor(i, 1) - inizio
                ElseIf inizio >= oreLavor(i, 0) And fine < oreLavor(i, 1) Then
                    quantOre += fine - inizio
                End If
                If perNotturno = 0 Then Continue For

                'giro per secondo straordinario straordinario del notturno
                If inizio2 < oreLavor(i, 0) And fine2 < oreLavor(i, 0) Then Continue For
                'giro per il mattutino
                If inizio2 > oreLavor(i, 1) And fine2 > oreLavor(i, 1) Then Continue For

                ' Example: work 20:00–04:00 becomes 20–28, and band 00–06 gives 0–6, which misses
                ' in the first pass. In the second pass the window is 24–30, which yields 28 − 24
                ' = 4 hours.
                If inizio2 < oreLavor(i, 0) And fine2 > oreLavor(i, 1) Then
                    quantOre += oreLavor(i, 1) - oreLavor(i, 0)
                ElseIf inizio2 < oreLavor(i, 0) And fine2 <= oreLavor(i, 1) Then
                    quantOre += fine2 - oreLavor(i, 0)
                ElseIf inizio2 >= oreLavor(i, 0) And fine2 >= oreLavor(i, 1) Then
                    quantOre += oreLavor(i, 1) - inizio2
                ElseIf inizio2 >= oreLavor(i, 0) And fine2 < oreLavor(i, 1) Then
                    quantOre += fine2 - inizio2
                End If

            Next
            ' The result sums both passes over all periods, then is rounded by arrotonda.
            Return arrotonda(quantOre)
        Catch ex As Exception
            Return 0
        End Try
    End Function
End Class
