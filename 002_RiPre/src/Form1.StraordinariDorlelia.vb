' Rebuilds one employee's overtime detail for one day. It reads that day's Cartellino rows and the
' Straordinari bands for the qualification, splits the row's extra and holiday hours across those
' bands, then rewrites DettaglioStraordinari2 for that day. Ordinary bands (rsx) take the extra
' hours in column 12, and straordinary bands (rsy) take the holiday hours in column 14, each in
' falling Maggiorazione order. Totals are gathered per description in the oretot array before
' anything is written. The delete, the inserts and the Cartellino update then run in one
' transaction, using the form-level Opzione, PercorsoDatabase and tipostrfenrilia.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is returned; the result is the rewritten detail rows and possibly the TipoStraord
    ''' column of the day's Cartellino row.
    ''' </summary>
    Sub AggiornaStraordinari8(ByVal Coddip As Integer, ByVal CognomeNome As String, ByVal mese As Integer, ByVal anno As Integer, ByVal qual As String, ByVal giornata As Int16)
        Dim rsc As DataSet
        Dim rsx As DataSet
        Dim rsy As DataSet
        Dim ss As String
        Dim myAdapter As SQLite.SQLiteDataAdapter
        Dim cn As SQLite.SQLiteConnection
        Dim conn As String

        ' Numeric keys are concatenated straight into the SQL, and every row returned for this day
        ' and employee is processed by the loop below.
        ss = "SELECT * FROM Cartellino WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & CInt(giornata) & " AND CodDip = " & Coddip

        'apertura connessione
        conn = PercorsoDatabase
        ' The same connection is opened and closed around each fill, then reopened for the write
        ' transaction.
        cn = New SQLite.SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & conn)

        myAdapter = New SQLite.SQLiteDataAdapter(ss, cn)
        rsc = New DataSet
        cn.Open()
        myAdapter.Fill(rsc, "Cartellino")
        cn.Close()

        ' Sorting by Maggiorazione descending makes the loops below give hours to the highest rate
        ' first.
        ss = "SELECT * FROM Straordinari WHERE Qualifica = @qual AND TipoOre = 'ordinarie' ORDER BY Maggiorazione DESC"
        rsx = New DataSet
        myAdapter = New SQLite.SQLiteDataAdapter(ss, cn)
        myAdapter.SelectCommand.Parameters.AddWithValue("@qual", qual)
        cn.Open()
        myAdapter.Fill(rsx, "Straordinari")
        cn.Close()


        ss = "SELECT * FROM Straordinari WHERE Qualifica = @qual AND TipoOre = 'straordinarie' ORDER BY Maggiorazione DESC"
        rsy = New DataSet
        myAdapter = New SQLite.SQLiteDataAdapter(ss, cn)
        myAdapter.SelectCommand.Parameters.AddWithValue("@qual", qual)
        cn.Open()
        myAdapter.Fill(rsy, "Straordinari")
        cn.Close()

        Dim rsMag = New DataSet
        ' The employee code is compared as quoted text against codrilvir.
        ss = "SELECT MaggiorazioneDomenica FROM dipendenti WHERE codrilvir = '" & Coddip & "'"
        myAdapter = New SQLite.SQLiteDataAdapter(ss, cn)
        cn.Open()
        myAdapter.Fill(rsMag, "magg")
        cn.Close()

        Try
            ' If there is no employee row or the value is null, the exception is swallowed and
            ' tipostrfenrilia keeps its earlier value.
            If rsMag.Tables(0).Rows(0).Item(0).ToString.ToLower = "si" Then
                tipostrfenrilia = "Maggiorazione 20%"
            End If
        Catch ex As Exception

        End Try

        Dim j As SQLite.SQLiteCommand
        j = New SQLite.SQLiteCommand(ss, cn)

        Dim ind As Integer
        Dim nore As Double
        Dim norestr As Double
        Dim norefest As Double
        Dim Maggiorazione As String
        ' Holds up to 32 entries (indices 0 to 31) as strings: description, rate, accumulated
        ' hours and the day value from column 4. Slots fill contiguously from index 0, and the
        ' write loop relies on that.
        Dim oretot(31, 3) As String
        Dim index As Integer
        Dim nore1 As Double
        Dim check As Integer
        Dim rag As Boolean
        Dim f As Int16
        Dim mesef As SQLite.SQLiteTransaction
        ' check comes from column 4 and is later written as Giorno; column 13 holding "RipComp"
        ' sends the holiday hours to compensatory rest.
        For Each riga As DataRow In rsc.Tables(0).Rows
            check = riga.Item(4)
            norestr = riga.Item(12)
            norefest = riga.Item(14)
            Maggiorazione = ""
            If Not Convert.IsDBNull(riga.Item(13)) Then
                If CStr(riga.Item(13)) = "RipComp" Then
                    Maggiorazione = "RipComp"
                End If
            End If

            If norestr = 0 And norefest = 0 Then GoTo avanti

            If norestr <> 0 Then
                For Each riga1 As DataRow In rsx.Tables(0).Rows
                    nore = 0
                    ' Bands with no value in column 7 take no ordinary extra hours.
                    If riga1.Item(3) = "straordinarie" Then GoTo avant1
                    If riga1.Item(7) = "" Then GoTo Avant1

                    ' Under Alvitro, or with no holiday hours, CalcolaOre3 is called with zero for
                    ' both extra arguments; otherwise CalcolaOre receives norefest as its third
                    ' argument.
                    If Opzione = "Alvitro" Or norefest = 0 Then
                        nore = CalcolaOre3(riga, riga1, 0, 0)
                    Else
                        nore = CalcolaOre(riga, riga1, norefest, 0)

                    End If
                    ' A band never gets more than the extra hours still unassigned: with norestr
                    ' 1.5 and nore 2, nore becomes 1.5 and norestr then drops to 0.
                    If nore > norestr Then nore = norestr

                    If nore <> 0 Then
                        index = 0
                        While 1
                            ' The first empty slot is claimed for a new description, and a slot
                            ' with the same description gets the hours added. String plus Double
                            ' is summed as numbers and stored back as text. Past index 31 the
                            ' hours are not stored.
                            If oretot(index, 0) = vbNullString Then
                                oretot(index, 0) = riga1.Item(1)
                                oretot(index, 1) = riga1.Item(2)
                                oretot(index, 2) = nore
                                oretot(index, 3) = check
                                Exit While
                            End If
                            If oretot(index, 0) = riga1.Item(1) Then
                                oretot(index, 2) = oretot(index, 2) + nore
                                Exit While
                            End If

                            index = index + 1

                            If index > 31 Then Exit While
                        End While
                    End If
                    ' The loop ends once none of the remaining extra hours is left.
                    norestr = arrotonda(norestr - nore)
Avant1:
                    If norestr <= 0 Then GoTo Avant2
                Next
            End If
Avant2:
            If norefest <> 0 Then
                ' With RipComp, the whole holiday total goes to a single RipComp entry with rate
                ' 0, and no straordinary band is consulted.
                If Maggiorazione = "RipComp" Then
                    index = 0
                    While 1
                        If oretot(index, 0) = vbNullString Then
                            oretot(index, 0) = "RipComp"
                            oretot(index, 1) = "0"
                            oretot(index, 2) = norefest
                            oretot(index, 3) = check
                            Exit While
                        End If
                        If oretot(index, 0) = "RipComp" Then
                            oretot(index, 2) = oretot(index, 2) + norefest
                            Exit While
                        End If

                        index = index + 1

                        If index > 31 Then Exit While
                    End While
                Else
                    For Each riga1 As DataRow In rsy.Tables(0).Rows
                        nore = 0
                        If riga1.Item(3) = "ordinarie" Then GoTo avant3

                        ' Working-day bands are skipped when the row has no extra hours, except
                        ' under MelvoNix or dorlelia. Holiday bands are skipped when it has extra
                        ' hours, and also on "Sa" under MelvoNix.
                        If riga1.Item(4) = "lavorativo" And riga.Item(12) = 0 And Opzione <> "MelvoNix" And Opzione <> "dorlelia" Then GoTo avant3
                        If riga1.Item(4) = "festivo" And riga.Item(12) <> 0 Then GoTo Avant3
                        If riga.Item(5) = "Sa" And Opzione = "MelvoNix" And riga1.Item(4) = "festivo" Then GoTo Avant3
                        ' When column 7 is set, CalcolaOre's result is capped at the hours above
                        ' the threshold in column 6, and is 0 when there is no threshold or it is
                        ' not exceeded: threshold 2, norefest 5 and CalcolaOre 4 give 3. Without
                        ' column 7, a threshold gives all hours above it. Failing that, a ceiling
                        ' in column 5 gives the whole total when norefest is within it, so ceiling
                        ' 8 and 5 hours give 5.
                        If riga1.Item(7) <> "" Then
                            nore = CalcolaOre(riga, riga1, 0, riga.Item(12))
                            If nore = 0 Then GoTo Avant3
                            If riga1.Item(6) <> "" AndAlso norefest > CDbl(riga1.Item(6)) Then
                                nore1 = norefest - CDbl(riga1.Item(6))
                                If nore > nore1 Then
                                    nore = nore1
                                End If
                            Else
                                nore = 0
                            End If
                        ElseIf riga1.Item(6) <> "" AndAlso norefest > CDbl(riga1.Item(6)) Then
                            nore1 = norefest - CDbl(riga1.Item(6))
                            nore = nore1
                        ElseIf riga1.Item(5) <> "" AndAlso norefest <= CDbl(riga1.Item(5)) Then
                            nore = norefest
                        End If
                        If nore <> 0 Then
                            index = 0
                            While 1
                                If oretot(index, 0) = vbNullString Then
                                    Dim str() As String
                                    ' A new slot is named after tipostrfenrilia, not the band. Its
                                    ' rate is the second word without "%", so "Maggiorazione 20%"
                                    ' gives 20, which needs at least two space-separated words.
                                    str = tipostrfenrilia.Split(" ")
                                    oretot(index, 0) = tipostrfenrilia.ToString
                                    oretot(index, 1) = str(1).Replace("%", "")
                                    oretot(index, 2) = nore
                                    oretot(index, 3) = check
                                    Exit While
                                End If
                                ' An existing slot is reused only when its description equals
                                ' tipostrfenrilia.
                                If oretot(index, 0) = tipostrfenrilia.ToString Then
                                    oretot(index, 2) = oretot(index, 2) + nore
                                    Exit While
                                End If
                                index = index + 1

                                If index > 31 Then Exit While
                            End While
                            ' Hours taken by this band are removed before the next, lower-rated
                            ' band is sized.
                            norefest = norefest - nore
                        End If
Avant3:
                    Next
                End If
            End If
Avant4:
avanti:
        Next

        rag = False

        cn.Open()
        ' The delete and all inserts share one transaction, so a failure leaves the previous
        ' detail rows in place.
        mesef = cn.BeginTransaction
        Try

        ' The day's existing detail rows are removed first, so repeated runs replace them instead
        ' of duplicating them.
        ss = "DELETE FROM DettaglioStraordinari2 WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip
        j = New SQLite.SQLiteCommand(ss, cn)
        ind = j.ExecuteNonQuery()
        For index = 0 To 31
            ' The first empty slot jumps past the loop straight to the commit, since filled slots
            ' are contiguous.
            If oretot(index, 0) = vbNullString Then
                GoTo avanti1
            End If

            Dim or1 As Double
            ' Descriptions containing "straordinar" are written with the raw total; all other
            ' entries are written with arrotondaDif's value.
            or1 = arrotondaDif(oretot(index, 2))
            If oretot(index, 0).IndexOf("straordinar") <> -1 Then
                ' Numbers are converted with the current culture and any comma is swapped for a
                ' dot, so SQLite reads them as decimal literals.
                ss = "INSERT INTO DettaglioStraordinari2 (CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) VALUES (" & Coddip & " , @nome, " & anno & ", " & mese & ", " & oretot(index, 3) & ", @descr, " & CDbl(oretot(index, 1)).ToString.Replace(",", ".") & " , " & CDbl(oretot(index, 2)).ToString.Replace(",", ".") & ")"
            Else
                ss = "INSERT INTO DettaglioStraordinari2 (CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) VALUES (" & Coddip & " , @nome, " & anno & ", " & mese & ", " & oretot(index, 3) & ", @descr, " & CDbl(oretot(index, 1)).ToString.Replace(",", ".") & " , " & or1.ToString.Replace(",", ".") & ")"
            End If

            j = New SQLite.SQLiteCommand(ss, cn)
            j.Parameters.AddWithValue("@nome", CognomeNome)
            j.Parameters.AddWithValue("@descr", oretot(index, 0))
            ind = j.ExecuteNonQuery()
            ' Only the first entry whose description matches a straordinarie band in rsy sets
            ' Cartellino.TipoStraord; rag keeps later matches from overwriting it.
            If rag = False Then
                For f = 0 To rsy.Tables(0).Rows.Count - 1
                    If rsy.Tables(0).Rows(f).Item(1) = oretot(index, 0) Then
                        If rsy.Tables(0).Rows(f).Item(3) = "straordinarie" Then
                            ss = "UPDATE Cartellino SET TipoStraord = @tipo WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip
                            j = New SQLite.SQLiteCommand(ss, cn)
                            j.Parameters.AddWithValue("@tipo", oretot(index, 0))
                            ind = j.ExecuteNonQuery()
                            rag = True
                        End If
                    End If
                Next
            End If
        Next
avanti1:
        mesef.Commit()
        Catch
            ' Any failure rolls back the whole day's rewrite and rethrows the exception; Finally
            ' closes the connection in both cases.
            mesef.Rollback()
            Throw
        Finally
        cn.Close()
        End Try
Avanti2:
    End Sub

End Class
