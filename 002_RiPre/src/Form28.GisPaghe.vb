' Exports a month of timecard data as a fixed-width text file. For each employee row selected in
' DataGridView1 it reads that month's Cartellino days, the employee's weekly schedule and the
' day's extra entries, and turns them into text lines gathered in one string. Every line uses the
' same field sequence: the employee prefix, a code, the day as dd/mm/yyyy, a letter H or I, three
' value slots, an hours field, then "G" and two spaces. A day can yield a pay line, an absence
' line and one line per extra entry, or a single rest or non-working line when none of those apply
' and no hours are scheduled. Nothing goes to disk until every employee has been processed, and
' the code relies on Form1's year, month and database path being set first.
Imports System.IO

Partial Public Class Form28
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds Valdetia.txt in the application folder for the year and month chosen in Form1. It
    ''' writes one fixed-width record per day entry for each selected employee. On success it shows
    ''' a message and closes the form. On any error it shows the message with the last day read, and
    ''' the file is left empty.
    ''' </summary>
    Public Sub opzioneGisPaghe()
        ' Collects every output line in memory. It starts as Nothing, which VB string
        ' concatenation treats as empty. If no line is produced it is still Nothing when written,
        ' and the file ends up with no content.
        Dim resetExport As String
        ' Holds the key of the last day whose extra entries were queried, so the error message can
        ' point at the failing employee and day. It stays empty if the failure happens before the
        ' first such query.
        Dim queryPoint As String = ""
        Try

            Dim errore As String = ""
            Dim tmp As String
            Dim tmp2 As String
            Dim codiceStr As String
            Dim i As Int16
            Dim g As Int16
            Dim writerFile As StreamWriter
            Dim DsCart As DataSet
            Dim codiceDipendente As String
            Dim codiceDatore As String
            Dim codiceSede As String
            Dim codiceInternoDitta As String
            Dim codiceMese As String
            Dim codiceOre As String
            Dim dsTrasfertaEstero As DataSet
            Dim codiceTrasferEstero As String
            Dim tipoTrasfertaEstero As String
            Dim ValoreTrasfertaEstero As String
            Dim ds As DataSet
            Dim VT As String
            Dim IT As Double
            Dim IA As Double
            Dim readerFile As StreamReader
            Dim fields As String()
            Dim DsStraord As DataSet
            Dim assenzaValorizzata As String
            Dim giorno As String
            Dim giornoLav As Boolean
            Dim anno As String
            Dim mese As String
            Dim oreGiorno As String
            Dim valoreStr() As String
            Dim oreStr() As String
            Dim retribuzioneVariabileGioraliera As String
            Dim valoreGiornaliero As String
            Dim ValoriOre() As String
            Dim codiceAssenza As String
            Dim nameAssenza As String
            Dim CodOrarioDip As String
            Dim DsAssenze As DataSet
            Dim query As String
            Dim rowCount As Integer
            Dim columnPart As String
            Dim columnPart2 As String
            Dim index As Int16
            Dim rowlar As Integer
            Dim ColumnExStr As String
            Dim columnEx As String
            Dim columnEx2 As String
            Dim columnEx3 As String
            Dim columnEx4 As String
            tmp2 = ""
            tmp = "Cartellino"
            ' Database path handed to GestioneDB.Seleziona. Some calls below read
            ' Form1.PercorsoDatabase directly, which is the same value.
            codiceStr = Form1.PercorsoDatabase
            ' Opening and closing a writer here clears any earlier export before work starts,
            ' because the real content is only written after every employee has been processed.
            writerFile = New StreamWriter(Application.StartupPath & "/Valdetia.txt")
            writerFile.Write("")
            writerFile.Close()
            ' Each selected grid row is one employee. Cell 0 is the id used in every query, cell 5
            ' goes into the line prefix, and cells 9 to 14 hold the thresholds and amounts for the
            ' travel and overnight allowances.
            For i = 0 To DataGridView1.SelectedRows.Count - 1
                DsCart = New DataSet
                codiceDipendente = DataGridView1.SelectedRows(i).Cells(0).Value.ToString()
                ' Year and month come from Form1's combo boxes through CInt, and the id goes
                ' through CLng, so a non-numeric value throws and the outer handler ends the whole
                ' export. Ordering by Giorno makes the lines run day by day.
                DsCart = GestioneDB.Seleziona("Select * FROM Cartellino WHERE Anno = " & CInt(Form1.ComboBox2.Text) & " AND Mese = " & CInt(Form1.ComboBox3.Text) & " AND CodDip = " & CLng(DataGridView1.SelectedRows(i).Cells(0).Value) & " ORDER BY Giorno ", codiceStr, "")
                codiceDatore = ""
                ' The first three parts of the prefix are fixed strings, identical for every
                ' employee.
                codiceDatore = "000"
                codiceSede = ""
                codiceSede = "000261"
                codiceInternoDitta = ""
                codiceInternoDitta = "0000"
                codiceOre = ""
                codiceOre = DataGridView1.SelectedRows(i).Cells(5).Value
                Dim lengthOre As Integer
                lengthOre = 0
                lengthOre = codiceOre.Length()
                Dim cicloOre As Integer
                cicloOre = 0
                Dim attaccoOre As String
                attaccoOre = ""
                ' Runs 6 minus the length times, left-padding the value to six characters: "123"
                ' becomes "000123". A value of six or more characters is left unchanged.
                For cicloOre = lengthOre To 5
                    attaccoOre = attaccoOre & "0"
                Next
                codiceOre = attaccoOre & codiceOre
                ' Prefix of 3 + 6 + 4 + 6 = 19 characters that starts every line written for this
                ' employee.
                columnEx = codiceDatore & codiceSede & codiceInternoDitta & codiceOre
                '**************************SEZIONE TRASFERTA ECONOMICA (NON RIMBORSATA)************************'
                dsTrasfertaEstero = New DataSet
                ValoriOre = New String(150) {}
                index = 0
                ' Default code for Trasferta lines. It is reset for each employee and replaced
                ' only by a match in codiciTrasf.txt.
                tipoTrasfertaEstero = "TRAS "
                Try
                    Dim DsTrasEst As New DataSet
                    ' Counts this month's "Trasferta" extra entries for the employee. If the count
                    ' exceeds cell 9, IA takes cell 10, otherwise cell 11. Example: a count of 12
                    ' against a threshold of 10 picks cell 10. Any error, such as an empty cell,
                    ' sets IA to 0.
                    DsTrasEst = GestioneDB.Seleziona("Select count(descrizione) from dettagliostraordinari2 where anno = '" & Form1.ComboBox2.Text.Replace("'", "''") & "' and mese = '" & Form1.ComboBox3.Text.Replace("'", "''") & "' and descrizione = 'Trasferta' and coddip = '" & DataGridView1.SelectedRows(i).Cells(0).Value.ToString().Replace("'", "''") & "'", Form1.PercorsoDatabase, "")
                    If DsTrasEst.Tables(0).Rows.Count <> 0 Then
                        If CDbl(DsTrasEst.Tables(0).Rows(0)(0)) > CDbl(DataGridView1.SelectedRows(i).Cells(9).Value) Then
                            IA = DataGridView1.SelectedRows(i).Cells(10).Value
                        Else
                            IA = DataGridView1.SelectedRows(i).Cells(11).Value
                        End If

                    End If
                Catch ex As Exception
                    IA = 0
                End Try
                Try
                    If IA <> 0 Then
                        ' codiciTrasf.txt is read as "code;amount" lines. Every line is scanned
                        ' and the last one whose amount equals IA supplies the code, so a later
                        ' duplicate wins. With IA at 0 the file is not read at all.
                        readerFile = New StreamReader(Application.StartupPath & "/codiciTrasf.txt")

                        Do
                            fields = readerFile.ReadLine.Split(";")
                            If CDbl(fields(1)) = IA Then
                                tipoTrasfertaEstero = fields(0)
                            End If
                        Loop While Not readerFile.EndOfStream
                        readerFile.Close()
                    End If

                Catch ex As Exception

                    ' A missing or empty file, a line without a semicolon or a non-numeric amount
                    ' lands here. The code goes back to "TRAS " even if a match was found before
                    ' the failing line.
                    tipoTrasfertaEstero = "TRAS "
                End Try

                Try

                    Dim DsPern As New DataSet
                    ' Same threshold rule as for Trasferta, applied to "Pernottamento" entries
                    ' with cells 12, 13 and 14. The result goes into IT, and any error gives 0.
                    DsPern = GestioneDB.Seleziona("Select count(descrizione) from dettagliostraordinari2 where anno = '" & Form1.ComboBox2.Text.Replace("'", "''") & "' and mese = '" & Form1.ComboBox3.Text.Replace("'", "''") & "' and descrizione = 'Pernottamento' and coddip = '" & DataGridView1.SelectedRows(i).Cells(0).Value.ToString().Replace("'", "''") & "'", Form1.PercorsoDatabase, "")
                    If DsPern.Tables(0).Rows.Count <> 0 Then
                        If CDbl(DsPern.Tables(0).Rows(0)(0)) > CDbl(DataGridView1.SelectedRows(i).Cells(12).Value) Then
                            IT = DataGridView1.SelectedRows(i).Cells(13).Value
                        Else
                            IT = DataGridView1.SelectedRows(i).Cells(14).Value
                        End If

                    End If

                Catch ex As Exception
                    IT = 0
                End Try
                codiceTrasferEstero = ""
                ds = New DataSet
                ' Column 0 is the schedule id used for OrariLavoro, and column 1 is the
                ' foreign-travel code. If there is no row for the id, Rows(0) throws and the
                ' export stops.
                ds = GestioneDB.Seleziona("Select CodiceOrario, TrasfertaEstero from dipendenti where id = " & CLng(codiceDipendente), codiceStr, "")

                DsAssenze = New DataSet
                ' The columns come Sunday first (do to sa). This matches the 0 to 6 numbering of
                ' DayOfWeek used below to pick the day's scheduled hours.
                DsAssenze = GestioneDB.Seleziona("Select do, lu, ma, me, gi, ve, sa from OrariLavoro where id = '" & ds.Tables(0).Rows(0)(0).ToString().Replace("'", "''") & "'", codiceStr, "")
                codiceTrasferEstero = ds.Tables(0).Rows(0)(1).ToString()
                ValoriOre = New String(6) {}
                ' Fills ValoriOre(0..6) with the schedule's hours, Sunday to Saturday.
                For g = 0 To 6
                    ValoriOre(g) = DsAssenze.Tables(0).Rows(0)(g).ToString()
                Next
                ' Fixed fields. "H" places the amount in the middle of the three 10-digit slots,
                ' the two zero strings fill the other slots, and "G" plus two spaces end the line.
                ' They are restored at the end of each day.
                columnPart = "H"
                columnPart2 = "0000000000"
                ColumnExStr = "0000000000"
                columnEx2 = "G"
                columnEx3 = "  "
                'ciclomensile
                For g = 0 To DsCart.Tables(0).Rows.Count - 1
                    If g = 6 Then
                        tmp = ""
                    End If
                    tmp = ""
                    giornoLav = False
                    giorno = ""
                    anno = ""
                    mese = ""
                    ' Columns are read by position from SELECT *: 2 year, 3 month, 4 day, 12 daily
                    ' pay, 15 absence description, 16 absence value. Reordering the table's
                    ' columns would shift these.
                    anno = DsCart.Tables(0).Rows(g)(2).ToString()
                    mese = DsCart.Tables(0).Rows(g)(3).ToString()
                    giorno = DsCart.Tables(0).Rows(g)(4).ToString()
                    ' Month and day are padded to two digits, so the date field reads dd/mm/yyyy
                    ' and the per-day extra-entry query below uses the padded forms.
                    If mese.Length = 1 Then
                        mese = "0" & mese
                    End If
                    If giorno.Length = 1 Then
                        giorno = "0" & giorno
                    End If
                    tmp = giorno & "/" & mese & "/" & anno
                    retribuzioneVariabileGioraliera = ""
                    ' Turning "." into "," lets values stored with either separator be split on
                    ' the comma below.
                    retribuzioneVariabileGioraliera = DsCart.Tables(0).Rows(g)(12).ToString().Replace(".", ",")
                    codiceAssenza = ""
                    codiceAssenza = "ORD  "
                    valoreGiornaliero = ""
                    ' Builds a 10-digit amount: 8 integer digits plus 2 decimals. "12,5" becomes
                    ' "00000012" + "50" = "0000001250". Only 1- and 2-digit integer parts are
                    ' padded when a comma is present, and extra decimals are cut to two.
                    If retribuzioneVariabileGioraliera.ToString().IndexOf(",") <> -1 Then
                        valoreStr = retribuzioneVariabileGioraliera.ToString().Split(",")
                        If valoreStr(0).Length = 1 Then
                            valoreStr(0) = "0000000" + valoreStr(0)
                        ElseIf valoreStr(0).Length = 2 Then
                            valoreStr(0) = "000000" + valoreStr(0)
                        End If
                        If valoreStr(1).Length > 2 Then
                            valoreStr(1) = valoreStr(1).Substring(0, 2)
                        ElseIf valoreStr(1).Length = 1 Then
                            valoreStr(1) = valoreStr(1) + "0"
                        End If
                        valoreGiornaliero = valoreStr(0) + valoreStr(1)
                        valoreStr(0) = ""
                        valoreStr(1) = ""
                    Else
                        Dim Stringa As String
                        Stringa = ""
                        Dim lun As Integer
                        lun = retribuzioneVariabileGioraliera.Length
                        Dim con As Integer
                        ' Adds 8 minus the length zeros. "45" becomes "00000045" + "00" =
                        ' "0000004500", while an empty or "0" value yields ten zeros.
                        For con = lun To 7
                            Stringa = Stringa & "0"
                        Next
                        valoreGiornaliero = Stringa + retribuzioneVariabileGioraliera + "00"
                    End If
                    ' CDate parses the dd/mm/yyyy string with the current culture. The DayOfWeek
                    ' result is kept as a numeric string, "0" for Sunday to "6" for Saturday,
                    ' which serves as the schedule index here and as the Sunday test further down.
                    CodOrarioDip = CDate(tmp).DayOfWeek
                    oreGiorno = ValoriOre(CInt(CodOrarioDip))
                    ' A day with no scheduled hours counts as "0", which formats to "0000".
                    If oreGiorno = "" Then
                        oreGiorno = "0"
                    End If
                    codiceMese = ""
                    ' Builds the 4-digit hours field: two integer digits followed by two decimal
                    ' digits. "8,5" becomes "0850", "8" becomes "0800" and "10" becomes "1000".
                    ' The fallback test below reads this field back with CInt.
                    If oreGiorno.ToString().IndexOf(",") <> -1 Then
                        oreStr = oreGiorno.ToString().Split(",")
                        If oreStr(0).Length = 1 Then
                            oreStr(0) = "0" + oreStr(0)
                        ElseIf oreStr(0).Length = 2 Then
                            oreStr(0) = oreStr(0) + ""
                        End If
                        If oreStr(1).Length > 2 Then
                            oreStr(1) = oreStr(1).Substring(0, 2)
                        ElseIf oreStr(1).Length = 1 Then
                            oreStr(1) = oreStr(1) + "0"
                        End If
                        codiceMese = oreStr(0) + oreStr(1)
                        oreStr(0) = ""
                        oreStr(1) = ""
                    Else
                        If oreGiorno.Length = 1 Then
                            codiceMese = "0" + oreGiorno + "00"
                        Else
                            codiceMese = oreGiorno + "00"
                        End If
                    End If
                    ' The ORD pay line is written only when the amount is not ten zeros, so an
                    ' empty or zero daily pay produces no line here.
                    If valoreGiornaliero = "0000000000" Then
                    Else
                        resetExport += columnEx & codiceAssenza & tmp & columnPart & columnPart2 & valoreGiornaliero & ColumnExStr & codiceMese & columnEx2 & columnEx3
                        resetExport += vbCrLf
                        giornoLav = True
                    End If
25:                 ValoreTrasfertaEstero = ""
                    VT = ""
                    assenzaValorizzata = DsCart.Tables(0).Rows(g)(14).ToString()
                    ValoreTrasfertaEstero = DsCart.Tables(0).Rows(g)(15).ToString()
                    VT = DsCart.Tables(0).Rows(g)(16).ToString().Replace(".", ",")
                    ' Only an exact "0" value skips the absence line. An empty value still goes on
                    ' and is written with ten zeros.
                    If VT.ToString() = "0" Then
                    Else
                        ' A "festivo" description, in any letter case, adds no line.
                        If ValoreTrasfertaEstero.ToString().ToLower() = "festivo" Then
                        Else
                            ' Looks up the absence by description. Column 4 gives the code, which
                            ' is padded with spaces to five characters when it has 2 or 3
                            ' characters. A missing row or any other length gives five spaces.
                            query = "Select * from Assenze where descrizione = '" & ValoreTrasfertaEstero.ToString().Replace("'", "''") & "'"
                            Dim dsAss As New DataSet
                            dsAss = GestioneDB.Seleziona(query, codiceStr, "")
                            Dim assenzaCod As String
                            assenzaCod = ""
                            If dsAss.Tables(0).Rows.Count = 0 Then
                                assenzaCod = "     "
                            Else
                                assenzaCod = dsAss.Tables(0).Rows(0)(4).ToString()
                                If assenzaCod.Length() = 2 Then
                                    assenzaCod = assenzaCod & "   "
                                ElseIf assenzaCod.Length() = 3 Then
                                    assenzaCod = assenzaCod & "  "
                                Else
                                    assenzaCod = "     "
                                End If

                            End If

                            columnEx4 = ""
                            ' Same 10-digit formatting as the daily pay. "8" becomes "0000000800".
                            If VT.ToString().IndexOf(",") <> -1 Then
                                valoreStr = VT.ToString().Split(",")
                                If valoreStr(0).Length = 1 Then
                                    valoreStr(0) = "0000000" + valoreStr(0)
                                ElseIf valoreStr(0).Length = 2 Then
                                    valoreStr(0) = "000000" + valoreStr(0)
                                End If
                                If valoreStr(1).Length > 2 Then
                                    valoreStr(1) = valoreStr(1).Substring(0, 2)
                                ElseIf valoreStr(1).Length = 1 Then
                                    valoreStr(1) = valoreStr(1) + "0"
                                End If
                                columnEx4 = valoreStr(0) + valoreStr(1)
                                valoreStr(0) = ""
                                valoreStr(1) = ""
                            Else
                                Dim Stringa As String
                                Stringa = ""
                                Dim lun As Integer
                                lun = VT.Length
                                Dim con As Integer
                                For con = lun To 7
                                    Stringa = Stringa & "0"
                                Next
                                columnEx4 = Stringa + VT + "00"
                            End If
                            ' Absence lines use the H layout and carry the day's scheduled hours,
                            ' like the pay line.
                            resetExport += columnEx & assenzaCod & tmp & columnPart & columnPart2 & columnEx4 & ColumnExStr & codiceMese & columnEx2 & columnEx3
                            resetExport += vbCrLf
                            giornoLav = True
                        End If
                    End If
26:                 query = "Select * from dettagliostraordinari2 where anno = '" & anno.Replace("'", "''") & "' and mese = '" & mese.Replace("'", "''") & "' and giorno = '" & giorno.Replace("'", "''") & "' and coddip = '" & DataGridView1.SelectedRows(i).Cells(0).Value.ToString().Replace("'", "''") & "'"
                    ' Same key as the query, without quote doubling, kept only for the error
                    ' message.
                    queryPoint = "anno = '" & anno & "' and mese = '" & mese & "' and giorno = '" & giorno & "' and coddip = '" & DataGridView1.SelectedRows(i).Cells(0).Value & "'"
                    DsStraord = New DataSet
                    ' Each returned row becomes one line. Column 6 is the entry type, column 7 is
                    ' the code source for types not listed below, and column 8 is the amount.
                    DsStraord = GestioneDB.Seleziona(query, Form1.PercorsoDatabase, "")

                    Dim rrr As Boolean
                    If giorno = "06" And DataGridView1.SelectedRows(i).Cells(0).Value.ToString() = "117" Then
                        rrr = True
                    End If
                    ' Every branch in this loop writes a line and sets giornoLav, so a day with
                    ' any extra entry never reaches the rest/non-working fallback.
                    For rowCount = 0 To DsStraord.Tables(0).Rows.Count - 1
                        codiceAssenza = ""
                        nameAssenza = ""
                        ' Type names must match exactly, including case and punctuation.
                        ' "Straordinario Fisso" shares code Z30 with "STRAORDINARIO DIURNO 30%".
                        If DsStraord.Tables(0).Rows(rowCount)(6).ToString() = "Straordinario Fisso" Then
                            codiceAssenza = "Z30  "
                            columnPart = "H"
                            ' Converts the comma to a dot, left-pads the integer part to 8 digits
                            ' and right-pads the decimals to 2 without cutting them. "2.5" becomes
                            ' "0000000250" and "3" becomes "0000000300". The hours field on these
                            ' lines is "0000".
                            nameAssenza = DsStraord.Tables(0).Rows(rowCount)(8).ToString().Replace(",", ".")

                            If nameAssenza.IndexOf(".") = -1 Then
                                For rowlar = nameAssenza.Length To 7
                                    nameAssenza = "0" & nameAssenza
                                Next
                                nameAssenza += "00"
                            Else
                                Dim columnExArr() As String = nameAssenza.Split(".")

                                For rowlar = columnExArr(0).Length To 7
                                    columnExArr(0) = "0" & columnExArr(0)
                                Next
                                For rowlar = columnExArr(1).Length To 1
                                    columnExArr(1) = columnExArr(1) & "0"
                                Next
                                nameAssenza = columnExArr(0) & columnExArr(1)
                            End If
                            ' H layout: zeros, the amount, zeros.
                            resetExport += columnEx & codiceAssenza & tmp & columnPart & columnPart2 & nameAssenza & ColumnExStr & "0000" & columnEx2 & columnEx3
                            resetExport += vbCrLf
                            giornoLav = True
                        ElseIf DsStraord.Tables(0).Rows(rowCount)(6).ToString() = "Trasferta" Then
                            ' The code comes from the codiciTrasf.txt lookup, and the amount is
                            ' IA, not the row's own value. With the letter I, the amount follows
                            ' both zero slots, in the third position.
                            codiceAssenza = tipoTrasfertaEstero

                            columnPart = "I"
                            ' Double.ToString follows the current culture and may produce a comma,
                            ' so it is normalised to a dot before the split. Example: 38.5 becomes
                            ' "0000003850".
                            nameAssenza = IA.ToString().Replace(",", ".")
                            If nameAssenza.IndexOf(".") = -1 Then

                                For rowlar = nameAssenza.Length To 7
                                    nameAssenza = "0" & nameAssenza
                                Next
                                nameAssenza += "00"
                            Else
                                Dim columnExArr() As String = nameAssenza.Split(".")

                                For rowlar = columnExArr(0).Length To 7
                                    columnExArr(0) = "0" & columnExArr(0)
                                Next
                                For rowlar = columnExArr(1).Length To 1
                                    columnExArr(1) = columnExArr(1) & "0"

                                Next

                                nameAssenza = columnExArr(0) & columnExArr(1)
                            End If
                            resetExport += columnEx & codiceAssenza & tmp & columnPart & columnPart2 & ColumnExStr & nameAssenza & "0000" & columnEx2 & columnEx3
                            resetExport += vbCrLf
                            giornoLav = True
                        ElseIf DsStraord.Tables(0).Rows(rowCount)(6).ToString() = "TrasfertaEstero" Then
                            ' The code is the employee's foreign-travel code plus one space, which
                            ' fills five characters when the stored code has four.
                            codiceAssenza = codiceTrasferEstero & " "

                            columnPart = "I"
                            If codiceTrasferEstero = "TR10" Then
                                nameAssenza = "38,50"
                            ElseIf codiceTrasferEstero = "TR11" Then
                                nameAssenza = "77,00"
                            ElseIf codiceTrasferEstero = "TRA9" Then
                                nameAssenza = "96,47"
                            End If
                            nameAssenza = IA.ToString().Replace(",", ".")
                            If nameAssenza.IndexOf(".") = -1 Then

                                For rowlar = nameAssenza.Length To 7
                                    nameAssenza = "0" & nameAssenza
                                Next
                                nameAssenza += "00"
                            Else
                                Dim columnExArr() As String = nameAssenza.Split(".")

                                For rowlar = columnExArr(0).Length To 7
                                    columnExArr(0) = "0" & columnExArr(0)
                                Next
                                For rowlar = columnExArr(1).Length To 1
                                    columnExArr(1) = columnExArr(1) & "0"

                                Next

                                nameAssenza = columnExArr(0) & columnExArr(1)
                            End If
                            resetExport += columnEx & codiceAssenza & tmp & columnPart & columnPart2 & ColumnExStr & nameAssenza & "0000" & columnEx2 & columnEx3
                            resetExport += vbCrLf
                            giornoLav = True
                            'Pernottamento Ditta
                        ElseIf DsStraord.Tables(0).Rows(rowCount)(6).ToString() = "Pernottamento" Then
                            codiceAssenza = "PERNT"

                            columnPart = "I"
                            nameAssenza = IT.ToString().Replace(",", ".")
                            If nameAssenza.IndexOf(".") = -1 Then

                                For rowlar = nameAssenza.Length To 7
                                    nameAssenza = "0" & nameAssenza
                                Next
                                nameAssenza += "00"
                            Else
                                Dim columnExArr() As String = nameAssenza.Split(".")

                                For rowlar = columnExArr(0).Length To 7
                                    columnExArr(0) = "0" & columnExArr(0)
                                Next
                                For rowlar = columnExArr(1).Length To 1
                                    columnExArr(1) = columnExArr(1) & "0"

                                Next
                                nameAssenza = columnExArr(0) & columnExArr(1)

                            End If

                            resetExport += columnEx & codiceAssenza & tmp & columnPart & columnPart2 & ColumnExStr & nameAssenza & "0000" & columnEx2 & columnEx3
                            resetExport += vbCrLf
                            giornoLav = True
                        ElseIf DsStraord.Tables(0).Rows(rowCount)(6).ToString() = "STRAORD. SABATO 50%" Then
                            ' Each of these named overtime types maps to a fixed code (ZS5, Z30,
                            ' Z50, Z65, Z75) with the H layout and the row's own amount.
                            codiceAssenza = "ZS5  "
                            columnPart = "H"
                            nameAssenza = DsStraord.Tables(0).Rows(rowCount)(8).ToString().Replace(",", ".")
                            If nameAssenza.IndexOf(".") = -1 Then

                                For rowlar = nameAssenza.Length To 7
                                    nameAssenza = "0" & nameAssenza

                                Next
                                nameAssenza += "00"
                            Else
                                Dim columnExArr() As String = nameAssenza.Split(".")

                                For rowlar = columnExArr(0).Length To 7
                                    columnExArr(0) = "0" & columnExArr(0)
                                Next
                                For rowlar = columnExArr(1).Length To 1
                                    columnExArr(1) = columnExArr(1) & "0"
                                Next
                                nameAssenza = columnExArr(0) & columnExArr(1)
                            End If
                            resetExport += columnEx & codiceAssenza & tmp & columnPart & columnPart2 & nameAssenza & ColumnExStr & "0000" & columnEx2 & columnEx3
                            resetExport += vbCrLf
                            giornoLav = True

                        ElseIf DsStraord.Tables(0).Rows(rowCount)(6).ToString() = "STRAORDINARIO DIURNO 30%" Then
                            codiceAssenza = "Z30  "
                            columnPart = "H"
                            nameAssenza = DsStraord.Tables(0).Rows(rowCount)(8).ToString().Replace(",", ".")
                            If nameAssenza.IndexOf(".") = -1 Then
                                For rowlar = nameAssenza.Length To 7
                                    nameAssenza = "0" & nameAssenza
                                Next
                                nameAssenza += "00"
                            Else
                                Dim columnExArr() As String = nameAssenza.Split(".")

                                For rowlar = columnExArr(0).Length To 7
                                    columnExArr(0) = "0" & columnExArr(0)
                                Next
                                For rowlar = columnExArr(1).Length To 1
                                    columnExArr(1) = columnExArr(1) & "0"
                                Next
                                nameAssenza = columnExArr(0) & columnExArr(1)
                            End If

                            resetExport += columnEx & codiceAssenza & tmp & columnPart & columnPart2 & nameAssenza & ColumnExStr & "0000" & columnEx2 & columnEx3
                            resetExport += vbCrLf
                            giornoLav = True
                        ElseIf DsStraord.Tables(0).Rows(rowCount)(6).ToString() = "STR. NOTTURNO 50%" Then
                            codiceAssenza = "Z50  "
                            columnPart = "H"
                            nameAssenza = DsStraord.Tables(0).Rows(rowCount)(8).ToString().Replace(",", ".")
                            If nameAssenza.IndexOf(".") = -1 Then

                                For rowlar = nameAssenza.Length To 7
                                    nameAssenza = "0" & nameAssenza
                                Next
                                nameAssenza += "00"
                            Else
                                Dim columnExArr() As String = nameAssenza.Split(".")

                                For rowlar = columnExArr(0).Length To 7
                                    columnExArr(0) = "0" & columnExArr(0)
                                Next
                                For rowlar = columnExArr(1).Length To 1
                                    columnExArr(1) = columnExArr(1) & "0"
                                Next

                                nameAssenza = columnExArr(0) & columnExArr(1)
                            End If
                            resetExport += columnEx & codiceAssenza & tmp & columnPart & columnPart2 & nameAssenza & ColumnExStr & "0000" & columnEx2 & columnEx3
                            resetExport += vbCrLf
                            giornoLav = True

                        ElseIf DsStraord.Tables(0).Rows(rowCount)(6).ToString() = "STRAOR. FEST. 65%" Then
                            codiceAssenza = "Z65  "
                            columnPart = "H"
                            nameAssenza = DsStraord.Tables(0).Rows(rowCount)(8).ToString().Replace(",", ".")
                            If nameAssenza.IndexOf(".") = -1 Then

                                For rowlar = nameAssenza.Length To 7
                                    nameAssenza = "0" & nameAssenza
                                Next
                                nameAssenza += "00"

                            Else
                                Dim columnExArr() As String = nameAssenza.Split(".")

                                For rowlar = columnExArr(0).Length To 7
                                    columnExArr(0) = "0" & columnExArr(0)
                                Next
                                For rowlar = columnExArr(1).Length To 1
                                    columnExArr(1) = columnExArr(1) & "0"
                                Next
                                nameAssenza = columnExArr(0) & columnExArr(1)
                            End If
                            resetExport += columnEx & codiceAssenza & tmp & columnPart & columnPart2 & nameAssenza & ColumnExStr & "0000" & columnEx2 & columnEx3
                            resetExport += vbCrLf
                            giornoLav = True

                        ElseIf DsStraord.Tables(0).Rows(rowCount)(6).ToString() = "STRAOR. FEST. NOTT 75%" Then
                            codiceAssenza = "Z75  "
                            columnPart = "H"
                            nameAssenza = DsStraord.Tables(0).Rows(rowCount)(8).ToString().Replace(",", ".")
                            If nameAssenza.IndexOf(".") = -1 Then

                                For rowlar = nameAssenza.Length To 7
                                    nameAssenza = "0" & nameAssenza
                                Next
                                nameAssenza += "00"

                            Else
                                Dim columnExArr() As String = nameAssenza.Split(".")

                                For rowlar = columnExArr(0).Length To 7
                                    columnExArr(0) = "0" & columnExArr(0)
                                Next
                                For rowlar = columnExArr(1).Length To 1
                                    columnExArr(1) = columnExArr(1) & "0"
                                Next
                                nameAssenza = columnExArr(0) & columnExArr(1)
                            End If
                            resetExport += columnEx & codiceAssenza & tmp & columnPart & columnPart2 & nameAssenza & ColumnExStr & "0000" & columnEx2 & columnEx3
                            resetExport += vbCrLf
                            giornoLav = True
                        Else
                            ' Any other type takes the first five characters of column 7 as its
                            ' code. A shorter value makes Substring throw, which ends the whole
                            ' export through the outer handler.
                            codiceAssenza = DsStraord.Tables(0).Rows(rowCount)(7).ToString().Substring(0, 5)
                            columnPart = "H"
                            nameAssenza = DsStraord.Tables(0).Rows(rowCount)(8).ToString().Replace(",", ".")
                            If nameAssenza.IndexOf(".") = -1 Then

                                For rowlar = nameAssenza.Length To 7
                                    nameAssenza = "0" & nameAssenza
                                Next
                                nameAssenza += "00"
                            Else
                                Dim columnExArr() As String = nameAssenza.Split(".")

                                For rowlar = columnExArr(0).Length To 7
                                    columnExArr(0) = "0" & columnExArr(0)
                                Next
                                For rowlar = columnExArr(1).Length To 1
                                    columnExArr(1) = columnExArr(1) & "0"
                                Next
                                nameAssenza = columnExArr(0) & columnExArr(1)

                            End If
                            resetExport += columnEx & codiceAssenza & tmp & columnPart & columnPart2 & nameAssenza & ColumnExStr & "0000" & columnEx2 & columnEx3
                            resetExport += vbCrLf
                            giornoLav = True
                        End If
                    Next
                    ' Reached only when no line was written for the day. The pay amount is then
                    ' ten zeros, and columnPart is still "H" because no extra entry ran. With zero
                    ' scheduled hours, Sunday gives XRIP and any other day gives XNLV. A day with
                    ' scheduled hours but nothing else produces no line at all.
                    If giornoLav = False And CInt(codiceMese) = 0 Then
                        If CodOrarioDip = "0" Then
                            resetExport += columnEx & "XRIP " & tmp & columnPart & columnPart2 & valoreGiornaliero & ColumnExStr & codiceMese & columnEx2 & columnEx3
                        Else
                            resetExport += columnEx & "XNLV " & tmp & columnPart & columnPart2 & valoreGiornaliero & ColumnExStr & codiceMese & columnEx2 & columnEx3
                        End If
                        resetExport += vbCrLf
                    End If
                    ' The travel and overnight branches switch columnPart to "I". Restoring it
                    ' here keeps the next day's pay and absence lines in the H layout.
                    columnPart = "H"
                    columnPart2 = "0000000000"
                    ColumnExStr = "0000000000"
                Next

            Next
            ' The whole text is written in one call, replacing the emptied file. StreamWriter with
            ' only a path writes UTF-8.
            writerFile = New StreamWriter(Application.StartupPath & "/Valdetia.txt")
            writerFile.Write(resetExport)
            writerFile.Close()
            MsgBox("Dati esportati correttamente")
            ' The form closes only on success. On failure it stays open so the export can be
            ' retried.
            Me.Close()
        Catch ex As Exception
            ' Lines already built in memory are discarded. The message shows the last day key and
            ' the full exception text, including the stack trace.
            MsgBox(queryPoint & " --- " & ex.ToString())
        End Try

    End Sub

End Class
