' Splits an employee's monthly hours from the Cartellino table into overtime bands and stores them
' in the DettaglioStraordinari (monthly totals) and DettaglioStraordinari2 (per-day) tables of the
' SQLite database at PercorsoDatabase. RicavaImpianti is a separate lookup: it builds one key per
' entry time and takes the first three characters of the matching ElencoImpianti entry.
' AggiornaSesta finds "sixth day" hours, caps them at the daily quota, subtracts night hours and
' writes both per-day and monthly rows. AggiornaStraordinari first deletes every row for the
' employee and month from both detail tables, so any sixth-day rows written before it runs are
' removed. It then spends each day's hours on Straordinari bands, highest Maggiorazione first, and
' inserts the accumulated totals in one transaction.
Imports System.Data.SQLite
Imports System.Math
Imports Syncfusion.XlsIO
Imports DGVEExcelExporting
Imports DGVEPdfExporting
Imports DGVEHtmlExporting
Imports System.Security.Cryptography

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Written only by AggiornaStraordinari when Opzione is "dorlelia". Because it is a form field,
    ''' its value also carries over from one call to the next.
    ''' </summary>
    Friend tipostrfenrilia As String

    ''' <summary>
    ''' Returns three strings, one for each of entrata1, entrata2 and entrata3. An element stays ""
    ''' when its entry time is Nothing or when no ElencoImpianti entry contains its key.
    ''' </summary>
    Public Function RicavaImpianti(CodDip As String, Anno As String, Mese As String, Giorno As String, ByVal entrata1 As String, ByVal uscita1 As String, ByVal entrata2 As String, ByVal uscita2 As String, entrata3 As String, uscita3 As String) As String()
        Dim j As Short
        Dim ImpCodice As String
        Dim codic As String

        ' Only the day is zero-padded, so "5" becomes "05". Mese and Anno go into the key exactly
        ' as the caller passes them, so they must already match the stored format.
        If Giorno.Length = 1 Then
            Giorno = "0" & Giorno
        End If

        Dim Trovato() As String
        ImpCodice = ""
        codic = ""
        Dim codic3 As String
        codic3 = ""
        ' ReDim(2) gives three slots. They are set to "" so that callers never receive Nothing.
        ReDim Trovato(2)

        Trovato(0) = ""
        Trovato(1) = ""
        Trovato(2) = ""

        If entrata1 Is Nothing Then
            entrata1 = ""

        Else

            ' The time must have at least five characters, with the hour at positions 0–1 and the
            ' minutes at 3–4. For example, "08:30" adds "0830" to the key. A shorter string makes
            ' Substring throw.
            ImpCodice = CodDip & Giorno & Mese & Anno & entrata1.Substring(0, 2) & entrata1.Substring(3, 2)
            ' IndexOf matches the key anywhere inside an entry, and the loop stops at the first
            ' entry that contains it. If several entries contain the key, list order decides which
            ' one is used.
            For j = 0 To UBound(ElencoImpianti)
                If ElencoImpianti(j).IndexOf(ImpCodice) = -1 Then

                Else
                    Trovato(0) = ElencoImpianti(j).Substring(0, 3)
                    Exit For
                End If
            Next j
        End If
        If entrata2 Is Nothing Then
            entrata2 = ""

        Else

            codic = CodDip & Giorno & Mese & Anno & entrata2.Substring(0, 2) & entrata2.Substring(3, 2)
            For j = 0 To UBound(ElencoImpianti)
                If ElencoImpianti(j).IndexOf(codic) = -1 Then

                Else
                    Trovato(1) = ElencoImpianti(j).Substring(0, 3)
                    Exit For
                End If
            Next j
        End If
        If entrata3 Is Nothing Then
            entrata3 = ""
        Else
            codic3 = CodDip & Giorno & Mese & Anno & entrata3.Substring(0, 2) & entrata3.Substring(3, 2)
            For j = 0 To UBound(ElencoImpianti)
                If ElencoImpianti(j).IndexOf(codic3) = -1 Then

                Else
                    Trovato(2) = ElencoImpianti(j).Substring(0, 3)
                    Exit For
                End If
            Next j

        End If

        Return Trovato
    End Function
    ''' <summary>
    ''' Column 5 holds the weekday abbreviation, column 12 the hours and column 4 the day. For each
    ''' day that counts as a sixth working day, it replaces that day's "Sesta giornata 25%" row in
    ''' DettaglioStraordinari2. The monthly total is written only if it is nonzero. If the total is
    ''' zero, any earlier monthly row is left in place.
    ''' </summary>
    Public Sub AggiornaSesta(Coddip As Integer, CognomeNome As String, mese As Integer, anno As Integer, qual As String, sesta As Int16, giornaliere As Double)
        Dim Selec As String
        Selec = "SELECT * FROM Cartellino WHERE Anno = " & anno & " AND Mese = " & mese & " AND CodDip = " & Coddip
        Dim dataset As DataSet
        dataset = GestioneDB.Seleziona(Selec, PercorsoDatabase, "")
        Dim i As Integer
        Dim sestaora, totsesta As Double
        totsesta = 0
        Dim contatore As Short
        contatore = 0
        For i = 0 To dataset.Tables(0).Rows.Count - 1
            sestaora = 0
            ' A Sunday's hours always count, and the run of consecutive working days starts again
            ' from zero.
            If dataset.Tables(0).Rows(i).Item(5).ToString = "Do" Then
                sestaora = CDbl(dataset.Tables(0).Rows(i).Item(12))
                contatore = 0
            Else
                ' A day with zero hours does not reset contatore. Only a Sunday does.
                If CDbl(dataset.Tables(0).Rows(i).Item(12)) > 0 Then
                    contatore = contatore + 1
                    Try
                        ' VB's And evaluates both sides, so Rows(i + 1) is read for every worked
                        ' day. On the last row this throws for any weekday, and the Catch handles
                        ' it. A Saturday counts here when the following day has no hours.
                        If dataset.Tables(0).Rows(i).Item(5).ToString = "Sa" And CDbl(dataset.Tables(0).Rows(i + 1).Item(12)) = 0 Then
                            sestaora = CDbl(dataset.Tables(0).Rows(i).Item(12))
                        End If
                    Catch ex As Exception
                        ' This is the last row of the month, so there is no following day to
                        ' check. For example, a Sunday followed by six worked days from Monday to
                        ' Saturday gives contatore = 6, and those Saturday hours count.
                        If dataset.Tables(0).Rows(i).Item(5).ToString = "Sa" And contatore = 6 Then
                            sestaora = CDbl(dataset.Tables(0).Rows(i).Item(12))
                        End If
                    End Try
                End If
            End If
            If Not sestaora = 0 Then
                ' For example, 9 hours with giornaliere = 8 is capped to 8.
                If sestaora > giornaliere Then
                    sestaora = giornaliere
                End If
                Dim Selec2 As String
                Dim dataset5 As DataSet
                Dim sestaora2 As Double
                'VERIFYCA SE HA UN ORARIO SE SI LO ALTRIMENTI NO
                Selec2 = "SELECT * FROM DettaglioStraordinari2 WHERE Anno = " & anno & " AND Mese = " & mese & " AND CodDip = " & Coddip & " AND Descrizione = 'Notturna' AND giorno = '" & dataset.Tables(0).Rows(i).Item(4) & "'"
                ' Column 8 of the 'Notturna' row is taken as the night hours. With 8 capped hours
                ' and 3 night hours, 5 remain. If night hours exceed the capped hours, nothing
                ' remains. If there is no 'Notturna' row, Rows(0) throws, the error is swallowed,
                ' and the hours stay unchanged.
                dataset5 = GestioneDB.Seleziona(Selec2, PercorsoDatabase, "")
                Try
                    sestaora2 = dataset5.Tables(0).Rows(0).Item(8)
                    If sestaora2 > sestaora Then
                        sestaora = 0
                    Else
                        sestaora = sestaora - sestaora2
                    End If
                Catch ex As Exception

                End Try
                ' The existing row for the day is deleted first, so repeated runs keep one row per
                ' day. The insert still runs when the night subtraction has brought the value to
                ' 0, because the nonzero check came before that subtraction.
                Selec2 = "DELETE FROM DettaglioStraordinari2 WHERE Anno = " & anno & " AND Mese = " & mese & " AND CodDip = " & Coddip & " AND Descrizione = 'Sesta giornata 25%' AND giorno = '" & dataset.Tables(0).Rows(i).Item(4) & "'"
                GestioneDB.Aggiorna(Selec2, PercorsoDatabase, "")

                ' Replacing the comma turns a comma-decimal value such as "7,5" into the SQL
                ' literal 7.5. Doubling apostrophes keeps a name containing a quote inside the
                ' string literal.
                Selec2 = "Insert Into DettaglioStraordinari2 (Coddip, CognomeNome, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) Values ('" & Coddip & "','" & CognomeNome.Replace("'", "''") & "','" & anno & "','" & mese & "','" & dataset.Tables(0).Rows(i).Item(4) & "','" & "Sesta giornata 25%" & "','" & "25%" & "','" & sestaora.ToString.Replace(",", ".") & "')"
                GestioneDB.Aggiorna(Selec2, PercorsoDatabase, "")
            End If
            totsesta = totsesta + sestaora
        Next i

        ' The monthly row is replaced only when some day contributed hours.
        If Not totsesta = 0 Then
            Selec = "DELETE FROM DettaglioStraordinari WHERE Anno = " & anno & " AND Mese = " & mese & " AND CodDip = " & Coddip & " AND Descrizione = 'Sesta giornata 25%'"
            GestioneDB.Aggiorna(Selec, PercorsoDatabase, "")
            Dim scrivi As String
            scrivi = "Insert into DettaglioStraordinari (Coddip, CognomeNome, Anno, Mese, Descrizione, Maggiorazione, TotaleOre) Values ('" & Coddip & "','" & CognomeNome.Replace("'", "''") & "','" & anno & "','" & mese & "','" & "Sesta giornata 25%" & "','" & "25%" & "','" & totsesta.ToString.Replace(",", ".") & "')"
            GestioneDB.Aggiorna(scrivi, PercorsoDatabase, "")
        End If
    End Sub
    ''' <summary>
    ''' Takes every Sunday when sesta = 6 and every Saturday when sesta = 5, with no cap, no night
    ''' subtraction and no prior delete. Calling it twice for the same month inserts the same rows
    ''' again.
    ''' </summary>
    Public Sub AggiornaSestaold(Coddip As Integer, CognomeNome As String, mese As Integer, anno As Integer, qual As String, sesta As Int16)
        Dim Selec As String
        Selec = "SELECT * FROM Cartellino WHERE Anno = " & anno & " AND Mese = " & mese & " AND CodDip = " & Coddip
        Dim dataset As DataSet
        dataset = GestioneDB.Seleziona(Selec, PercorsoDatabase, "")
        Dim i As Integer
        Dim sestaora, totsesta As Double
        totsesta = 0
        For i = 0 To dataset.Tables(0).Rows.Count - 1
            sestaora = 0
            ' Any other value of sesta selects no day, so nothing is written.
            If (sesta = 6 And dataset.Tables(0).Rows(i).Item(5).ToString = "Do") Then
                sestaora = CDbl(dataset.Tables(0).Rows(i).Item(12))
            ElseIf (sesta = 5 And dataset.Tables(0).Rows(i).Item(5).ToString = "Sa") Then
                sestaora = CDbl(dataset.Tables(0).Rows(i).Item(12))
            End If
            ' Each selected day is written to DettaglioStraordinari2 with its full column-12
            ' hours.
            If Not sestaora = 0 Then
                Dim scrivi As String
                scrivi = "Insert Into DettaglioStraordinari2 (Coddip, CognomeNome, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) Values ('" & Coddip & "','" & CognomeNome.Replace("'", "''") & "','" & anno & "','" & mese & "','" & dataset.Tables(0).Rows(i).Item(4) & "','" & "Sesta giornata 25%" & "','" & "25%" & "','" & sestaora.ToString.Replace(",", ".") & "')"
                GestioneDB.Aggiorna(scrivi, PercorsoDatabase, "")
            End If
            totsesta = totsesta + sestaora
        Next i

        ' The total goes to DettaglioStraordinari only if at least one Saturday or Sunday had
        ' hours.
        If Not totsesta = 0 Then
            Dim scrivi As String
            scrivi = "Insert into DettaglioStraordinari (Coddip, CognomeNome, Anno, Mese, Descrizione, Maggiorazione, TotaleOre) Values ('" & Coddip & "','" & CognomeNome.Replace("'", "''") & "','" & anno & "','" & mese & "','" & "Sesta giornata 25%" & "','" & "25%" & "','" & totsesta.ToString.Replace(",", ".") & "')"
            GestioneDB.Aggiorna(scrivi, PercorsoDatabase, "")
        End If
    End Sub

    ''' <summary>
    ''' Two band lists are loaded for the qualification: 'ordinarie' bands, which consume column 12
    ''' (straordinario), and 'straordinarie' bands, which consume column 14 (straordinarioML). Both
    ''' are sorted by Maggiorazione in descending order, so the highest-rate band is filled first.
    ''' </summary>
    Public Sub AggiornaStraordinari(Coddip As Integer, CognomeNome As String, mese As Integer, anno As Integer, qual As String)
        Dim Selec As String
        Dim percorsodb As String
        percorsodb = PercorsoDatabase
        Dim connessione As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & percorsodb)
        Dim dataAdapter As New SQLiteDataAdapter(Selec, connessione)
        Dim datasetEST As New DataSet
        ' The qualification is passed as a parameter. When it is Nothing, "" is sent instead.
        Selec = "SELECT * FROM Straordinari WHERE Qualifica = @qual AND TipoOre = 'ordinarie' ORDER BY Maggiorazione DESC"
        Dim datasetSTOSPESO As New DataSet
        dataAdapter = New SQLiteDataAdapter(Selec, connessione)
        dataAdapter.SelectCommand.Parameters.AddWithValue("@qual", If(qual, ""))
        connessione.Open()
        dataAdapter.Fill(datasetSTOSPESO, "Straordinari")
        connessione.Close()
        Selec = "SELECT * FROM Straordinari WHERE Qualifica = @qual AND TipoOre = 'straordinarie' ORDER BY Maggiorazione DESC"
        Dim datasetSTOSP As New DataSet
        dataAdapter = New SQLiteDataAdapter(Selec, connessione)
        dataAdapter.SelectCommand.Parameters.AddWithValue("@qual", If(qual, ""))
        connessione.Open()
        dataAdapter.Fill(datasetSTOSP, "Straordinari")
        connessione.Close()
        ' All of the month's days are loaded when ordinarie bands exist or Opzione is "ralritro"
        ' or "Evratro". Otherwise only days with nonzero Straordinarie are loaded.
        If datasetSTOSPESO.Tables(0).Rows.Count <> 0 Or Opzione = "ralritro" Or Opzione = "Evratro" Then
            Selec = "SELECT * FROM Cartellino WHERE Anno = " & anno & " AND Mese = " & mese & " AND CodDip = " & Coddip
        Else
            Selec = "SELECT * FROM Cartellino WHERE Anno = " & anno & " AND Mese = " & mese & " AND CodDip = " & Coddip & " AND Straordinarie <> 0"
        End If

        dataAdapter = New SQLiteDataAdapter(Selec, connessione)
        connessione.Open()
        dataAdapter.Fill(datasetEST, "Cartellino")
        connessione.Close()

        ' The month is cleared from both detail tables before any day is processed. The call to
        ' AggiornaStraordinari2 further down therefore runs after these deletes, and its results
        ' are not removed by them.
        Selec = "DELETE FROM DettaglioStraordinari WHERE Anno = " & anno & " AND Mese = " & mese & " AND CodDip = " & Coddip
        Dim Comando As New SQLiteCommand(Selec, connessione)
        connessione.Open()
        Dim RowOperate As Integer
        RowOperate = Comando.ExecuteNonQuery()
        Selec = "DELETE FROM DettaglioStraordinari2 WHERE Anno = " & anno & " AND Mese = " & mese & " AND CodDip = " & Coddip
        Comando = New SQLiteCommand(Selec, connessione)
        RowOperate = Comando.ExecuteNonQuery()
        connessione.Close()

        Dim straordinario, straordinarioos, straordinarioML As Double
        Dim tipologia As String

        ' Holds up to 32 accumulation slots: description, maggiorazione, accumulated hours and the
        ' day value of the first day that opened the slot. Slots fill in order, with one slot per
        ' description, so the same band on different days adds to a single total. Hours for a 33rd
        ' distinct description are not stored.
        Dim OrePeriodo(31, 3) As String
        Dim indice As Integer
        Dim giornosettimana As Integer
        Dim transazione4 As SQLiteTransaction


        ' Each row is one day. The hours left to distribute are reduced band by band.
        For Each myDataRow As DataRow In datasetEST.Tables(0).Rows
            giornosettimana = myDataRow(4)
            straordinario = myDataRow(12)
            straordinarioML = myDataRow(14)

            If Opzione = "dorlelia" Then
                ' tipostrfenrilia is set only when both hour columns are nonzero. Otherwise it
                ' keeps the value from an earlier day.
                If Not straordinario = 0 And Not straordinarioML = 0 Then
                    If myDataRow(5).ToString.ToLower = "sa" Or myDataRow(5).ToString.ToLower = "do" Then
                        tipostrfenrilia = "Straordinari 65%"
                    Else
                        tipostrfenrilia = "Straordinari 30%"
                    End If
                End If

            End If
            tipologia = ""
            ' The DBNull check comes first because CStr cannot convert DBNull. Days marked
            ' "RipComp" send their column-14 hours to a single RipComp slot.
            If Not Convert.IsDBNull(myDataRow(13)) Then
                If CStr(myDataRow(13)) = "RipComp" Then
                    tipologia = "RipComp"

                End If
            End If

            ' A day with both hour columns at zero is skipped entirely, including the
            ' AggiornaStraordinari2 call.
            If straordinario = 0 And straordinarioML = 0 Then
            Else
                If Not straordinario = 0 Then
                    ' A band is used only if its column 7 is filled. The loop stops as soon as the
                    ' remaining hours reach 0.
                    For Each myDataRow_o As DataRow In datasetSTOSPESO.Tables(0).Rows
                        straordinarioos = 0
                        If myDataRow_o(7) = "" Then

                        Else
                            ' With "Evratro", only Saturdays, Sundays and days whose column 15
                            ' reads "festivo" take ordinary bands. On other days these hours stay
                            ' unassigned.
                            If Opzione = "Evratro" Then
                                If myDataRow(5).ToString.ToLower = "do" Or myDataRow(15).tolower = "festivo" Or myDataRow(5).ToString.ToLower = "sa" Then
                                    ' On a non-festive Saturday whose start time (column 6) is
                                    ' later than its end time (column 7), each band is offered the
                                    ' Ore2Double value of the end time, limited by the hours
                                    ' remaining. For example, a value of 2 with 3 hours remaining
                                    ' gives 2 to the first band and 1 to the next.
                                    If myDataRow(5).ToString.ToLower = "sa" And Not myDataRow(15).tolower = "festivo" Then
                                        If Ore2Double(CDate(myDataRow(6))) > Ore2Double(CDate(myDataRow(7))) Then
                                            straordinarioos = Ore2Double(CDate(myDataRow(7)))
                                            GoTo registraFascia
                                        End If

                                    End If

                                    ' On a Sunday with the same crossing, each band is offered the
                                    ' Ore2Double difference between 23:59 and the start time.
                                    If myDataRow(5).ToString.ToLower = "do" Then
                                        If Ore2Double(CDate(myDataRow(6))) > Ore2Double(CDate(myDataRow(7))) Then
                                            Dim org, org2, org3 As Double
                                            org = Ore2Double(CDate("23:59"))
                                            org2 = Ore2Double(CDate(myDataRow(6)))
                                            org3 = org - org2
                                            straordinarioos = org3
                                            GoTo registraFascia
                                        End If


                                    End If

                                    straordinarioos = CalcolaOre(myDataRow, myDataRow_o, straordinarioML, 0)
registraFascia:
                                    ' A band never receives more than the hours still left, so the
                                    ' amounts across all bands add up to no more than the day's
                                    ' hours.
                                    If straordinarioos > straordinario Then straordinarioos = straordinario
                                    If Not straordinarioos = 0 Then
                                        ' The first empty slot opens a new entry. A slot with the
                                        ' same description collects the hours instead. The same
                                        ' scan is repeated in the other branches.
                                        For indice = 0 To 31
                                            If OrePeriodo(indice, 0) = Nothing Then
                                                OrePeriodo(indice, 0) = myDataRow_o(1)
                                                OrePeriodo(indice, 1) = myDataRow_o(2)
                                                OrePeriodo(indice, 2) = straordinarioos
                                                OrePeriodo(indice, 3) = giornosettimana
                                                Exit For
                                            ElseIf OrePeriodo(indice, 0) = myDataRow_o(1) Then
                                                OrePeriodo(indice, 2) = CDbl(OrePeriodo(indice, 2)) + straordinarioos
                                                Exit For
                                            End If
                                        Next
                                    End If
                                    ' The remaining hours are rounded with arrotonda after each
                                    ' band. A tiny leftover from the subtraction then reaches zero
                                    ' and ends the loop at the check below.
                                    straordinario = arrotonda(straordinario - straordinarioos)
                                End If

                            Else

                                straordinarioos = CalcolaOre(myDataRow, myDataRow_o, straordinarioML, 0)
                                If straordinarioos > straordinario Then straordinarioos = straordinario
                                If Not straordinarioos = 0 Then
                                    For indice = 0 To 31
                                        If OrePeriodo(indice, 0) = Nothing Then
                                            OrePeriodo(indice, 0) = myDataRow_o(1)
                                            OrePeriodo(indice, 1) = myDataRow_o(2)
                                            OrePeriodo(indice, 2) = straordinarioos
                                            OrePeriodo(indice, 3) = giornosettimana
                                            Exit For
                                        ElseIf OrePeriodo(indice, 0) = myDataRow_o(1) Then
                                            OrePeriodo(indice, 2) = CDbl(OrePeriodo(indice, 2)) + straordinarioos
                                            Exit For
                                        End If
                                    Next
                                End If
                                straordinario = arrotonda(straordinario - straordinarioos)
                            End If


                        End If

                        ' Once a day's ordinary hours are fully assigned, no further band is
                        ' visited.
                        If straordinario <= 0 Then
                            Exit For
                        End If
                    Next
                End If

                If Not straordinarioML = 0 Then
                    ' A RipComp day stores its hours with maggiorazione "0", so the final CDbl on
                    ' column 1 still succeeds.
                    If tipologia = "RipComp" Then
                        For indice = 0 To 31
                            If OrePeriodo(indice, 0) = Nothing Then
                                OrePeriodo(indice, 0) = "RipComp"
                                OrePeriodo(indice, 1) = "0"
                                OrePeriodo(indice, 2) = straordinarioML
                                OrePeriodo(indice, 3) = giornosettimana
                                Exit For
                            ElseIf OrePeriodo(indice, 0) = "RipComp" Then
                                OrePeriodo(indice, 2) = CDbl(OrePeriodo(indice, 2)) + straordinarioML
                                Exit For
                            End If
                        Next
                    Else
                        For Each myDataRow_o As DataRow In datasetSTOSP.Tables(0).Rows
                            straordinarioos = 0
                            ' Bands marked "lavorativo" are skipped when the day has no column-12
                            ' hours, and "festivo" bands are skipped when it does. The band type
                            ' therefore follows whether the day also had ordinary hours.
                            If myDataRow_o(4) = "lavorativo" And myDataRow(12) = 0 Then

                            ElseIf myDataRow_o(4) = "festivo" And Not myDataRow(12) = 0 Then

                            Else
                                If Not myDataRow_o(7) = "" Then

                                    ' When CalcolaOre returns a nonzero amount, it is kept only
                                    ' above the column-6 threshold. For example, with ML 5,
                                    ' threshold 2 and CalcolaOre 4, the excess is 3, so 3 is
                                    ' recorded. Without a threshold, or with ML at or below it,
                                    ' the band gets 0.
                                    straordinarioos = CalcolaOre(myDataRow, myDataRow_o, 0, myDataRow(12))
                                    If straordinarioos = 0 Then
                                        GoTo prossimaFascia
                                    End If
                                    If Not myDataRow_o(6) = "" AndAlso straordinarioML > CDbl(myDataRow_o(6)) Then
                                        Dim oreOltreSoglia As Double
                                        oreOltreSoglia = straordinarioML - CDbl(myDataRow_o(6))
                                        If straordinarioos > oreOltreSoglia Then
                                            straordinarioos = oreOltreSoglia
                                        End If
                                    Else
                                        straordinarioos = 0
                                    End If

                                ElseIf Not myDataRow_o(6) = "" AndAlso straordinarioML > CDbl(myDataRow_o(6)) Then
                                    ' When the band has no column 7, it takes everything above the
                                    ' column-6 threshold. For example, ML 5 with threshold 2 gives
                                    ' 3.
                                    Dim oreOltreSoglia As Double
                                    oreOltreSoglia = straordinarioML - CDbl(myDataRow_o(6))
                                    straordinarioos = oreOltreSoglia
                                ElseIf Not myDataRow_o(5) = "" AndAlso straordinarioML <= CDbl(myDataRow_o(5)) Then
                                    straordinarioos = straordinarioML
                                End If

                                If Not straordinarioos = 0 Then

                                    For indice = 0 To 31
                                        If OrePeriodo(indice, 0) = Nothing Then
                                            OrePeriodo(indice, 0) = myDataRow_o(1)
                                            OrePeriodo(indice, 1) = myDataRow_o(2)
                                            OrePeriodo(indice, 2) = straordinarioos
                                            OrePeriodo(indice, 3) = giornosettimana
                                            Exit For
                                        ElseIf OrePeriodo(indice, 0) = myDataRow_o(1) Then
                                            OrePeriodo(indice, 2) = CDbl(OrePeriodo(indice, 2)) + straordinarioos
                                            Exit For
                                        End If

                                    Next
                                    ' The hours taken by this band are subtracted, so the later,
                                    ' lower-rate bands see only what is left.
                                    straordinarioML = straordinarioML - straordinarioos
                                End If
                            End If
prossimaFascia:
                        Next
                    End If

                End If

                ' Runs once per day that had nonzero hours, with column 4 as its last argument.
                AggiornaStraordinari2(Coddip, CognomeNome, mese, anno, qual, giornosettimana)
            End If

        Next
        ' All slot inserts run inside one transaction, so either every total is stored or none is.
        connessione.Open()
        transazione4 = connessione.BeginTransaction()
        Try
        ' Slots are filled without gaps, so the first empty one marks the end of the list.
        For indice = 0 To 31
            If OrePeriodo(indice, 0) = Nothing Then
                Exit For
            End If
            Selec = "INSERT INTO DettaglioStraordinari (CodDip, CognomeNome, Anno, Mese, Descrizione, Maggiorazione, TotaleOre) VALUES (" & Coddip & " , '" & CognomeNome.Replace("'", "''") & "', " & anno & ", " & mese & ", '" & OrePeriodo(indice, 0).Replace("'", "''") & "', " & CDbl(OrePeriodo(indice, 1)).ToString.Replace(",", ".") & " , " & CDbl(OrePeriodo(indice, 2)).ToString.Replace(",", ".") & ")"
            Comando = New SQLiteCommand(Selec, connessione)
            RowOperate = Comando.ExecuteNonQuery()
        Next
        transazione4.Commit()
        Catch
            ' The error is rethrown after the rollback. The connection is closed in Finally either
            ' way.
            transazione4.Rollback()
            Throw
        Finally
        connessione.Close()
        End Try
        ' Runs only after the totals have been committed, using the current texts of ComboBox2 and
        ' ComboBox3.
        If Opzione = "renberix" Then
            straordinarirenberix(ComboBox2.Text, ComboBox3.Text, Coddip)
        End If

        Exit Sub

    End Sub
End Class
