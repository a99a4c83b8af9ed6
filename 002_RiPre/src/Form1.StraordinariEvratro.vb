' Splits one employee's recorded hours for a single day into pay bands and rewrites that day's
' rows in DettaglioStraordinari2. AggiornaStraordinari9 reads the day's Cartellino rows and the
' employee's qualifica bands, which come in two sets: 'ordinarie' and 'straordinarie'. It first
' spreads the hours to consolidate over the ordinary bands. It then spreads the hours to extract
' over the overtime bands, or books them whole as "RipComp". Totals build up per band description
' in an in-memory table, which is then written inside one transaction after the day's old detail
' rows are deleted.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.SQLite
Imports DGVPrinterHelper
Imports System.Net.Mail

Imports SD = System.Drawing
Imports WF = System.Windows.Forms

Imports Syncfusion.XlsIO
Imports Syncfusion.XlsIO.Implementation
Imports Syncfusion.XlsIO.Enums
Imports Syncfusion.Drawing
Imports DataGridViewExtension.DataGridViewExtension
Imports DGVEExcelExporting
Imports DGVEPdfExporting
Imports DGVEHtmlExporting


Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Reads from and writes to the SQLite file at PercorsoDatabase, and branches on the form-level
    ''' Opzione value. The connection is opened and closed around each read and held open only for
    ''' the write transaction.
    ''' </summary>
    Public Sub AggiornaStraordinari9(ByVal Coddip As Integer, ByVal CognomeNome As String, ByVal mese As Integer, ByVal anno As Integer, ByVal qual As String, ByVal giornata As Int16)
        'RiCalcola Straordinari checkato quelli provenienti da Piano Ferie - Comp in ORe
        Dim strSQL As String = "SELECT * FROM Cartellino WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip
        Dim strConnessione As String = (PercorsoDatabase)
        Dim sqlConnessioneLettura As New SQLiteConnection("Providername=System.Data.SQLite;Data Source=" & strConnessione)
        Dim sqlAdapter As New SQLiteDataAdapter(strSQL, sqlConnessioneLettura)
        Dim dts As New DataSet()
        'riempimento del dataset
        sqlConnessioneLettura.Open()
        sqlAdapter.Fill(dts, "Cartellino")
        sqlConnessioneLettura.Close()

        ' Descending Maggiorazione order means higher-rate bands are tried first and take hours
        ' before the remainder runs out.
        strSQL = "SELECT * FROM Straordinari WHERE Qualifica = @qual AND TipoOre = 'ordinarie'" & " ORDER BY Maggiorazione DESC"
        'Then carica tabella Straordinari
        Dim dtsstraord As New DataSet()
        sqlAdapter = New SQLiteDataAdapter(strSQL, sqlConnessioneLettura)
        ' A Nothing qualifica is bound as an empty string rather than as a database null.
        sqlAdapter.SelectCommand.Parameters.AddWithValue("@qual", If(qual, ""))
        sqlConnessioneLettura.Open()
        sqlAdapter.Fill(dtsstraord, "Straordinari")
        sqlConnessioneLettura.Close()

        strSQL = "SELECT * FROM Straordinari WHERE Qualifica = @qual AND TipoOre = 'straordinarie'" & " ORDER BY Maggiorazione DESC"
        'Then carica tabella Straordinari
        Dim dtsstraordstraord As New DataSet()
        sqlAdapter = New SQLiteDataAdapter(strSQL, sqlConnessioneLettura)
        sqlAdapter.SelectCommand.Parameters.AddWithValue("@qual", If(qual, ""))
        sqlConnessioneLettura.Open()
        sqlAdapter.Fill(dtsstraordstraord, "Straordinari")
        sqlConnessioneLettura.Close()

        Dim sqlcomm As New SQLiteCommand(strSQL, sqlConnessioneLettura)

        Dim i As Integer

        Dim Ore As Double
        Dim OreConsolidare As Double
        Dim OreDaEstrarreComprendendoContrario As Double
        Dim DescrizioneContratto As String
        ' Each row is one band total. Column 0 holds the description, used as the key; column 1
        ' the maggiorazione; column 2 the hours as text; column 3 TotaleOreRiconosciute. Rows fill
        ' from index 0 with no gaps, and the write loop depends on that because it stops at the
        ' first empty row. With 32 rows in use, a new description finds no free slot and its hours
        ' are dropped.
        Dim matrice(31, 3) As String
        Dim y As Integer
        Dim vanno As Double
        Dim TotaleOreRiconosciute As Integer
        Dim temp As Boolean
        Dim y2 As Short
        Dim sqltrans As SQLiteTransaction

        For Each rigaCartellino As DataRow In dts.Tables(0).Rows
            ' Cartellino fields are read by position, so index 4 is recognised hours, 12 hours to
            ' consolidate, 13 a contract tag, 14 hours to extract, 5 the weekday, 6 and 7 start
            ' and end times, and 15 the day type. Reordering the table's columns changes what
            ' every one of these reads.
            TotaleOreRiconosciute = rigaCartellino.Item(4)
            OreConsolidare = rigaCartellino.Item(12)
            OreDaEstrarreComprendendoContrario = rigaCartellino.Item(14)
            DescrizioneContratto = ""
            If Not Convert.IsDBNull(rigaCartellino.Item(13)) Then
                If CStr(rigaCartellino.Item(13)) = "RipComp" Then
                    DescrizioneContratto = "RipComp"
                End If
            End If


            ' A row with nothing to consolidate and nothing to extract adds no totals.
            If OreConsolidare = 0 And OreDaEstrarreComprendendoContrario = 0 Then Continue For

            'Consolidamento
            If Not OreConsolidare = 0 Then
                For Each rigaFascia As DataRow In dtsstraord.Tables(0).Rows
                    Ore = 0
                    If rigaFascia.Item(3) = "straordinarie" Then
                        Continue For
                    End If
                    ' A band with an empty column 7 has no time range, so it cannot take
                    ' consolidated hours.
                    If rigaFascia.Item(7) = "" Then
                        Continue For
                    End If
                    ' Alvitro, or a day without overtime, computes band hours without taking
                    ' overtime into account.
                    If Opzione = "Alvitro" Or OreDaEstrarreComprendendoContrario = 0 Then
                        Ore = CalcolaOre3(rigaCartellino, rigaFascia, 0, 0)
                    Else
                        Ore = CalcolaOre(rigaCartellino, rigaFascia, OreDaEstrarreComprendendoContrario, 0)
                    End If
                    ' For Evratro, hours are booked only on Saturdays, Sundays and holidays. On
                    ' other days nothing is stored and the remainder is not reduced.
                    If Opzione = "Evratro" Then
                        ' The check is true on Sunday, on Saturday, or on any day whose column 15
                        ' is "festivo".
                        If rigaCartellino(5).ToString.ToLower = "do" Or rigaCartellino(15).tolower = "festivo" Or rigaCartellino(5).ToString.ToLower = "sa" Then
                            If rigaCartellino(5).ToString.ToLower = "sa" And rigaCartellino(15).tolower <> "festivo" Then
                                ' On a non-holiday Saturday whose shift runs past midnight, for
                                ' example from 22:00 to 02:00, Ore becomes the converted end time
                                ' alone. CalcolaOre is then skipped.
                                Dim OraIniziale As Double = Ore2Double(rigaCartellino(6))
                                Dim OraFinale As Double = Ore2Double(rigaCartellino(7))
                                If OraIniziale > OraFinale Then
                                    Ore = OraFinale
                                    GoTo registraOre
                                End If
                            End If
                            If rigaCartellino(5).ToString.ToLower = "do" Then
                                ' On a Sunday shift that crosses midnight, Ore counts only from
                                ' the start time to 23:59. This holds whether or not the day is
                                ' marked festivo.
                                Dim OraIniziale As Double = Ore2Double(rigaCartellino(6))
                                Dim OraFinale As Double = Ore2Double(rigaCartellino(7))
                                If OraIniziale > OraFinale Then
                                    Dim OraFine As Double = Ore2Double("23:59")
                                    Ore = OraFine - OraIniziale
                                    GoTo registraOre
                                End If
                            End If
                            Ore = CalcolaOre(rigaCartellino, rigaFascia, OreDaEstrarreComprendendoContrario, 0)
registraOre:
                            ' A band never takes more than the ordinary hours still left to
                            ' consolidate.
                            If Ore > OreConsolidare Then Ore = OreConsolidare
                            If Not Ore = 0 Then
                                'riga del dtr
                                y = 0
                                ' Adds Ore to this band's existing row if the description is
                                ' already present, or else fills the first free row. Because of
                                ' this, repeated bands or several Cartellino rows build one total
                                ' per description. matrice(y, 2) + Ore converts the stored text to
                                ' a number before adding.
                                Do
                                    If matrice(y, 0) = vbNullString Then
                                        matrice(y, 0) = rigaFascia.Item(1)
                                        matrice(y, 1) = rigaFascia.Item(2)
                                        matrice(y, 2) = Ore
                                        matrice(y, 3) = TotaleOreRiconosciute
                                        Exit Do
                                    Else
                                        If matrice(y, 0) = rigaFascia.Item(1) Then
                                            matrice(y, 2) = matrice(y, 2) + Ore
                                            Exit Do
                                        End If
                                    End If
                                    y = y + 1
                                Loop While y <= 31
                            End If
                            ' The loop stops once no remainder is left.
                            OreConsolidare = arrotonda(OreConsolidare - Ore)
                        End If
                    Else
                        ' This is the same cap-and-accumulate step as the Evratro branch. Here it
                        ' runs for every day, using the Ore computed above.
                        If Ore > OreConsolidare Then Ore = OreConsolidare
                        If Not Ore = 0 Then
                            'riga del dtr
                            y = 0
                            Do
                                If matrice(y, 0) = vbNullString Then
                                    matrice(y, 0) = rigaFascia.Item(1)
                                    matrice(y, 1) = rigaFascia.Item(2)
                                    matrice(y, 2) = Ore
                                    matrice(y, 3) = TotaleOreRiconosciute
                                    Exit Do
                                Else
                                    If matrice(y, 0) = rigaFascia.Item(1) Then
                                        matrice(y, 2) = matrice(y, 2) + Ore
                                        Exit Do
                                    End If
                                End If
                                y = y + 1
                            Loop While y <= 31
                        End If
                        OreConsolidare = arrotonda(OreConsolidare - Ore)
                    End If
                    ' The remainder is only ever lowered by Ore, which is capped at the remainder.
                    ' With values above zero, it reaches zero exactly when the bands have absorbed
                    ' all the ordinary hours.
                    If OreConsolidare <= 0 Then Exit For
                Next
            End If

            If Not OreDaEstrarreComprendendoContrario = 0 Then
                ' For a "RipComp" row, all the extracted hours go into a single "RipComp" total
                ' with maggiorazione "0", and the overtime bands are skipped.
                If DescrizioneContratto = "RipComp" Then
                    y = 0
                    Do
                        If matrice(y, 0) = vbNullString Then
                            matrice(y, 0) = "RipComp"
                            matrice(y, 1) = "0"
                            matrice(y, 2) = OreDaEstrarreComprendendoContrario
                            matrice(y, 3) = TotaleOreRiconosciute
                            Exit Do
                        Else
                            If matrice(y, 0) = "RipComp" Then
                                matrice(y, 2) = matrice(y, 2) + OreDaEstrarreComprendendoContrario
                                Exit Do
                            End If
                        End If
                        y = y + 1
                    Loop While y <= 31
                Else
                    ' The bands come in descending Maggiorazione order. Each band takes part of
                    ' the remaining extracted hours, and later bands see only what is left.
                    For Each rigaStraordinaria As DataRow In dtsstraordstraord.Tables(0).Rows
                        Ore = 0
                        Dim Descrizione As String = rigaStraordinaria.Item(1).ToString
                        If rigaStraordinaria.Item(3) = "ordinarie" Then
                            Continue For
                        End If
                        ' Workday bands are used only when there are ordinary hours to
                        ' consolidate, except for MelvoNix. Holiday bands are used only when there
                        ' are none.
                        If rigaStraordinaria.Item(4) = "lavorativo" And rigaCartellino(12) = 0 And Not Opzione = "MelvoNix" Then
                            Continue For
                        End If
                        If rigaStraordinaria.Item(4) = "festivo" And rigaCartellino(12) <> 0 Then
                            Continue For
                        Else
                            ' MelvoNix never uses holiday bands on Saturday.
                            If rigaCartellino(5) = "Sa" And Opzione = "MelvoNix" And rigaStraordinaria.Item(4) = "festivo" Then
                                Continue For
                            End If
                        End If
                        ' The last argument to CalcolaOre is column 12, the row's original
                        ' ordinary hours, not the reduced OreConsolidare.
                        If rigaStraordinaria.Item(7) <> "" Then 'c'è una fascia oraria
                            'Calcola Ore
                            Ore = CalcolaOre(rigaCartellino, rigaStraordinaria, 0, rigaCartellino(12))
                            ' A timed band that yields no hours for this row is skipped before its
                            ' threshold is checked.
                            If Ore = 0 Then
                                Continue For
                            End If
                            ' Only hours above the column 6 threshold count. For example, with 5
                            ' hours remaining, a threshold of 2 and 4 band hours, vanno is 3 and
                            ' Ore is capped to 3. With 2 or fewer hours remaining, or an empty
                            ' threshold, the band gets nothing.
                            If rigaStraordinaria.Item(6) <> "" AndAlso OreDaEstrarreComprendendoContrario > CDbl(rigaStraordinaria.Item(6)) Then
                                vanno = OreDaEstrarreComprendendoContrario - CDbl(rigaStraordinaria.Item(6))
                                If Ore > vanno Then
                                    Ore = vanno
                                End If
                            Else
                                Ore = 0
                            End If
                        ElseIf rigaStraordinaria.Item(6) <> "" AndAlso OreDaEstrarreComprendendoContrario > CDbl(rigaStraordinaria.Item(6)) Then
                            vanno = OreDaEstrarreComprendendoContrario - CDbl(rigaStraordinaria.Item(6))
                            Ore = vanno
                        ElseIf rigaStraordinaria.Item(5) <> "" AndAlso OreDaEstrarreComprendendoContrario <= CDbl(rigaStraordinaria.Item(5)) Then
                            Ore = OreDaEstrarreComprendendoContrario
                        End If
                        If Not Ore = 0 Then
                            y = 0
                            Do
                                If matrice(y, 0) = vbNullString Then
                                    matrice(y, 0) = rigaStraordinaria.Item(1)
                                    matrice(y, 1) = rigaStraordinaria.Item(2)
                                    matrice(y, 2) = Ore
                                    matrice(y, 3) = TotaleOreRiconosciute
                                    Exit Do
                                Else
                                    If matrice(y, 0) = rigaStraordinaria.Item(1) Then
                                        matrice(y, 2) = matrice(y, 2) + Ore
                                        Exit Do
                                    End If
                                End If
                                y = y + 1
                            Loop While y <= 31
                            ' The remaining extracted hours shrink by what each band took. The
                            ' loop still visits every band, so a band can match with nothing left
                            ' and then add nothing.
                            OreDaEstrarreComprendendoContrario = OreDaEstrarreComprendendoContrario - Ore
                        End If


                    Next
                End If
            End If


        Next

        ' temp makes sure Cartellino.TipoStraord is set only once, from the first written total
        ' that matches an overtime band.
        temp = False
        sqlConnessioneLettura.Open()
        ' The delete, the inserts and the Cartellino update either all commit or all roll back.
        sqltrans = sqlConnessioneLettura.BeginTransaction
        Try

        ' Deleting the day's rows first means that running this again for the same day replaces
        ' its totals instead of duplicating them.
        strSQL = "DELETE FROM DettaglioStraordinari2 WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip
        sqlcomm = New SQLiteCommand(strSQL, sqlConnessioneLettura)
        i = sqlcomm.ExecuteNonQuery

        For y = 0 To 31
            If matrice(y, 0) = vbNullString Then Exit For
            ' The rounded value is used only for totals whose description lacks "straordinar".
            ' Those totals keep their raw accumulated hours.
            vanno = arrotondaDif(matrice(y, 2))
            If Not matrice(y, 0).IndexOf("straordinar") = -1 Then
                ' Decimal commas are replaced with dots so the numbers form valid SQL literals.
                ' Apostrophes in CognomeNome are doubled. Column 3 of matrice fills the Giorno
                ' field.
                strSQL = "INSERT INTO DettaglioStraordinari2 (CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) VALUES (" & Coddip & " , '" & CognomeNome.Replace("'", "''") & "', " & anno & ", " & mese & ", " & matrice(y, 3) & ", @Descrizione, " & CDbl(matrice(y, 1)).ToString.Replace(",", ".") & " , " & CDbl(matrice(y, 2)).ToString.Replace(",", ".") & ")"
            Else
                strSQL = "INSERT INTO DettaglioStraordinari2 (CodDip, CognomeNome, Anno, Mese, Giorno, Descrizione, Maggiorazione, TotaleOre) VALUES (" & Coddip & " , '" & CognomeNome.Replace("'", "''") & "', " & anno & ", " & mese & ", " & matrice(y, 3) & ", @Descrizione, " & CDbl(matrice(y, 1)).ToString.Replace(",", ".") & " , " & vanno.ToString.Replace(",", ".") & ")"
            End If
            sqlcomm = New SQLiteCommand(strSQL, sqlConnessioneLettura)
            sqlcomm.Parameters.AddWithValue("@Descrizione", matrice(y, 0))
            i = sqlcomm.ExecuteNonQuery
            If Not temp Then
                ' The written description is matched against the overtime bands' column 1. The
                ' update happens only when that band's column 3 is "straordinarie".
                For y2 = 0 To CShort(dtsstraordstraord.Tables(0).Rows.Count - 1)
                    If dtsstraordstraord.Tables(0).Rows.Item(y2).Item(1) = matrice(y, 0) Then
                        If dtsstraordstraord.Tables(0).Rows.Item(y2).Item(3) = "straordinarie" Then
                            strSQL = "UPDATE Cartellino SET TipoStraord = @TipoStraord WHERE Anno = " & anno & " AND Mese = " & mese & " AND Giorno = " & giornata & " AND CodDip = " & Coddip
                            sqlcomm = New SQLiteCommand(strSQL, sqlConnessioneLettura)
                            sqlcomm.Parameters.AddWithValue("@TipoStraord", matrice(y, 0))
                            i = sqlcomm.ExecuteNonQuery
                            temp = True
                        End If
                    End If
                Next
            End If
        Next
        sqltrans.Commit()
        Catch
            ' After any failure, nothing from this write is kept and the exception passes to the
            ' caller. The Finally block still closes the connection.
            sqltrans.Rollback()
            Throw
        Finally
            sqltrans.Dispose()
            sqlConnessioneLettura.Close()
        End Try

    End Sub

End Class
