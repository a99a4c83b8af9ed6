' Exports the month's time-card hours of the employees selected in the grid to a fixed-width text
' file for a payroll program. Form28_Load fills the grid from the Dipendenti table of the company
' chosen on Form1, and the button picks an export routine from Form1.Opzione. opzioneskill and
' opzioneteamsystemstandard read the year and month from Form1's two combo boxes and the output
' path from TextBox1. For each selected row they build a header and then one block for each of
' that employee's Cartellino rows, padded to at least 31 blocks, and they write all records in a
' single write at the end. The two routines share one layout and differ in the header prefix, the
' LC channel and how cause codes with a dash are written.
Imports System.IO
Imports System.Data.SQLite

Partial Public Class Form28
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The export routines read the selected rows' cells by column index, so the column order of
    ''' the SELECT in Form28_Load must not change.
    ''' </summary>
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' Holds the output file path; both export routines first empty this file and then overwrite it
    ''' with the finished records.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Read only by opzioneteamsystemstandard, as the four-character prefix of every header.
    ''' </summary>
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Lists the employees of the company chosen in Form1 with the columns the export routines
    ''' read by position: 0 ID, 1 Cognome, 2 Nome, 5 Matricola (the payroll code), 8 Nota2 (the
    ''' channel; "LC" for the TeamSystem LC entry), 9-14 the travel and overnight thresholds and
    ''' rates. Columns 3, 4, 6 and 7 only help the user pick the rows.
    ''' </summary>
    Private Sub Form28_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As New DataSet
        Using con As New SQLiteConnection("Data Source=" & Form1.PercorsoDatabase)
            Using da As New SQLiteDataAdapter("SELECT ID, Cognome, Nome, Qualifica, CodRilVir, IFNULL(Matricola, '') AS Matricola, Assunzione, Dimissione, Nota2 AS Canale, IndicatoreTrasferte, MaggTrasferte, MinTrasferte, IndicatorePernottamento, MaggPernottamento, MinPernottamento FROM Dipendenti WHERE Azienda = @azienda ORDER BY Cognome, Nome", con)
                ' If(..., "") turns a Nothing company into the empty string, so with no company
                ' chosen the grid lists only rows whose Azienda is empty.
                da.SelectCommand.Parameters.AddWithValue("@azienda", If(Form1.pivaSel, ""))
                ' Fill opens and closes the connection itself, and the single SELECT gives the one
                ' table bound below.
                da.Fill(ds)
            End Using
        End Using
        DataGridView1.DataSource = ds.Tables(0)
    End Sub

    ''' <summary>
    ''' Writes the file for the selected rows with the routine of the customer option: GIS Paghe
    ''' for gardario, the skill layout for skill and melsator (rilpre.txt), and the standard
    ''' TeamSystem layout for every other target (TeamSystem, TRRIPA.D, CentroPaghe and the other
    ''' files EsportaZucchetti names), which have no routine of their own.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Any other value, including an empty or Nothing option, falls to the standard TeamSystem
        ' routine.
        If Form1.Opzione = "gardario" Then
            opzioneGisPaghe()
        ElseIf Form1.Opzione = "skill" Or Form1.Opzione = "melsator" Then
            opzioneskill()
        Else
            opzioneteamsystemstandard()
        End If
    End Sub

    ''' <summary>
    ''' Builds one record per selected employee in the layout shared with opzioneteamsystemstandard,
    ''' but the header always starts with the fixed code 1543, there is no LC handling, and a dash
    ''' code is written with two leading spaces and no seemar.txt check.
    ''' </summary>
    Sub opzioneskill()

        Dim i, i2, j As Short

        Dim selectQuery, custQuery, CartellinoQuery As String

        Dim myParameters As String

        Try
            selectQuery = ""
            custQuery = ""
            CartellinoQuery = "Cartellino"
            Dim DBPath As String = Form1.PercorsoDatabase

            'File per esportazione
            Dim sw As New StreamWriter(TextBox1.Text) 'Create File
            ' Because the records are written only after every row has been built, an error
            ' partway through leaves this empty file and not the previous export.
            sw.Write("") 'Create empty file
            sw.Close()

            Dim sw2 As StreamWriter

            Dim myAuxStr3 As String
            Dim myAuxStr4 As String
            Dim RiullinoVendita As String

            ' Records are built in the order of the SelectedRows collection and follow one another
            ' with no line break between them.
            For j = 0 To DataGridView1.SelectedRows.Count - 1

                Dim ds As New DataSet
                Dim CodDip As String = DataGridView1.SelectedRows(j).Cells(0).Value.ToString

                'Estrazione dati cartellino
                ds = GestioneDB.Seleziona("Select * FROM Cartellino WHERE Anno = " & Form1.ComboBox2.Text & " AND Mese = " & Form1.ComboBox3.Text & " AND CodDip = " & DataGridView1.SelectedRows(j).Cells(0).Value & " ORDER BY Giorno ", DBPath, "")

                'Costruzione riga di intestazione (prima parte)
                Dim myAuxStr1 As String = ""
                ' Fixed four-character start of every header in this layout;
                ' opzioneteamsystemstandard takes it from TextBox2 instead.
                myAuxStr1 = "1543"

                'Costruzione riga di intestazione (seconda parte)
                Dim channel As String = ""
                channel = "05"

                ' Column 8 is the channel: a single character is left-padded with 0 ("5" becomes
                ' "05"), longer values are kept whole, and an empty value becomes "99".
                If DataGridView1.SelectedRows(j).Cells(8).Value.ToString <> "" Then
                    channel = DataGridView1.SelectedRows(j).Cells(8).Value.ToString
                    If channel.Length < 2 Then
                        channel = "0" + channel
                    End If
                Else
                    channel = "99"
                End If

                'Costruzione riga di intestazione (terza parte)
                Dim TranCode As String = ""
                ' Column 5 comes through IFNULL in the grid query, so it arrives as a string even
                ' when the payroll code is missing.
                TranCode = DataGridView1.SelectedRows(j).Cells(5).Value

                Dim TranCodeSentinel As Integer = 0
                TranCodeSentinel = TranCode.Length

                Dim k As Integer = 0
                Dim AuxStr As String = ""
                ' Adds nine minus the length in zeros, so the code is nine characters: "1234" gets
                ' five zeros and becomes "000001234". A code of nine or more characters is left
                ' unchanged.
                For k = TranCodeSentinel To 8
                    AuxStr = AuxStr & "0"
                Next
                TranCode = AuxStr & TranCode

                'Costruzione riga di intestazione (quarta parte)
                Dim CognomeOperatore As String = DataGridView1.SelectedRows(j).Cells(1).Value

                Dim CognomeSentinel As Integer = CognomeOperatore.ToString.Length
                ' Pads the surname with spaces to 34 characters (34 minus the length). A longer
                ' surname is not cut, so every later field moves right.
                For k = CognomeSentinel To 33
                    CognomeOperatore = CognomeOperatore & " "
                Next

                'Costruzione riga di intestazione (quinta parte)
                Dim NomeOperatore As String = DataGridView1.SelectedRows(j).Cells(2).Value

                Dim NomeSentinel As Integer = NomeOperatore.ToString.Length
                ' Same 34-character space padding for the first name.
                For k = NomeSentinel To 33
                    NomeOperatore = NomeOperatore & " "
                Next

                'Costruzione riga di intestazione (sesta parte)
                Dim DataPeriodo As String = "01" + Form1.ComboBox3.Text.ToString + Form1.ComboBox2.Text.ToString.Substring(2, 2)

                'Costruzione riga di intestazione (ultima parte)
                Dim FullMonthDate As Date
                Dim FullMonthSplitDate() As String
                Dim FullMonthGGMMYY As String
                ' The string is converted to Date under the current culture, so it is read as
                ' day/month/year only where that is the culture's order. Year text "2024" gives
                ' "24" here and in DataPeriodo.
                FullMonthDate = "01/" + Form1.ComboBox3.Text.ToString + "/" + Form1.ComboBox2.Text.ToString.Substring(2, 2)
                ' Forward one month to the first of the next, then back one day to the last day
                ' of the selected month.
                FullMonthDate = FullMonthDate.AddMonths(1)
                FullMonthDate = FullMonthDate.AddDays(-1)

                ' Takes the first ten characters of the date text and splits them on '/'. Under a
                ' dd/MM/yyyy culture, the last day of March 2024 gives "31", "03" and "2024", so
                ' FullMonthGGMMYY is "310324".
                FullMonthSplitDate = FullMonthDate.ToString.Substring(0, 10).Split("/")
                FullMonthGGMMYY = FullMonthSplitDate(0) + FullMonthSplitDate(1) + FullMonthSplitDate(2).Substring(2, 2)

                Dim Str As String
                ' The header is 4 + 2 + 9 + 34 + 34 + 6 + 6 = 95 characters when every field fits.
                ' With month "03" and year "2024" the two dates are "010324" and "310324"; the
                ' width of DataPeriodo holds only when the month text has two digits.
                Str = myAuxStr1 & channel & TranCode & CognomeOperatore & NomeOperatore & DataPeriodo & FullMonthGGMMYY
                'Fine costruzione riga di intestazione

                Dim CartellinoOperatoreDS As New DataSet

                Dim myHours As String
                Dim myStraordinari As String
                Dim myAuxStr2 As String

                Dim colNameArr2(150) As String
                i = 0

                'imputazione delle ore
                For i2 = 0 To ds.Tables(0).Rows.Count - 1

                    myHours = ""
                    ' Cartellino rows come ordered by Giorno and are read by position. Items 12
                    ' and 14 are added to give the day's leading hours field.
                    myHours = ds.Tables(0).Rows(i2).Item(12).ToString
                    ' CStr writes the decimal separator of the current culture, which is why the
                    ' formatting below turns ',' into '.' before splitting.
                    myHours = CStr(CDbl(myHours) + CDbl(ds.Tables(0).Rows(i2).Item(14).ToString))

                    Try
                        ' Turns the number into four digits, two whole and two decimal: 8 gives
                        ' "0800", 7.5 gives "0750", 10.25 gives "1025" and 7.333 is cut to "0733".
                        ' The decimal part is hundredths of an hour, not minutes. Three or more
                        ' whole digits are kept as they are, and a caught error leaves myHours as
                        ' CStr wrote it.
                        Dim tmpArr() As String = myHours.ToString.Replace(",", ".").Split(".")
                        If tmpArr.Length = 1 Then
                            If tmpArr(0).ToString.Length = 1 Then
                                myHours = "0" + myHours + "00"
                            ElseIf tmpArr(0).ToString.Length = 2 Then
                                myHours = myHours + "00"
                            End If
                        Else 'contains decimal digits separeted by point
                            If tmpArr(0).ToString.Length = 1 Then
                                tmpArr(0) = "0" + tmpArr(0).ToString
                            End If
                            If tmpArr(1).ToString.Length > 2 Then
                                tmpArr(1) = tmpArr(1).ToString.Substring(0, 2)
                            Else
                                If tmpArr(1).ToString.Length = 1 Then
                                    tmpArr(1) = tmpArr(1).ToString + "0"
                                End If
                            End If
                            myHours = tmpArr(0) + tmpArr(1)
                        End If
                    Catch ex As Exception

                    End Try

                    myStraordinari = "0"
                    myAuxStr2 = ""
                    myAuxStr3 = ""
                    RiullinoVendita = ""
                    myAuxStr4 = ""
                    ' Items 15 and 17 are codes, and each one is written in front of its amount
                    ' from item 16 or item 18.
                    myAuxStr2 = ds.Tables(0).Rows(i2).Item(15).ToString
                    myAuxStr3 = ds.Tables(0).Rows(i2).Item(16).ToString
                    RiullinoVendita = ds.Tables(0).Rows(i2).Item(17).ToString
                    myAuxStr4 = ds.Tables(0).Rows(i2).Item(18).ToString

                    Dim myHoursVariation As String = ""
                    Dim hoursInformation As String = ""

                    ' A day with no amounts gets six empty "    0000" slots (48 characters), so
                    ' each day block is 4 + 48 = 52 characters. An empty item 16 or 18 makes CDbl
                    ' throw, which ends the whole export in the outer Catch.
                    If CDbl(myStraordinari) = 0 And CDbl(myAuxStr3) = 0 And CDbl(myAuxStr4) = 0 Then
                        myHoursVariation = "    0000    0000    0000    0000    0000    0000"
                    Else
                        Dim AuxInfoStr1 As String = ""
                        Dim AuxInfoStr2 As String = ""
                        Dim AuxInfoStr3 As String = ""

                        If Not CDbl(myStraordinari) = 0 Then
                            Try
                                Dim tmpArr() As String = myStraordinari.ToString.Replace(",", ".").Split(".")
                                If tmpArr.Length = 1 Then
                                    If tmpArr(0).ToString.Length = 1 Then
                                        myStraordinari = "0" + myStraordinari + "00"
                                    ElseIf tmpArr(0).ToString.Length = 2 Then
                                        myStraordinari = myStraordinari + "00"
                                    End If
                                Else 'contains decimal digits separeted by point
                                    If tmpArr(0).ToString.Length = 1 Then
                                        tmpArr(0) = "0" + tmpArr(0).ToString
                                    End If
                                    If tmpArr(1).ToString.Length > 2 Then
                                        tmpArr(1) = tmpArr(1).ToString.Substring(0, 2)
                                    Else
                                        If tmpArr(1).ToString.Length = 1 Then
                                            tmpArr(1) = tmpArr(1).ToString + "0"
                                        End If
                                    End If
                                    myStraordinari = tmpArr(0) + tmpArr(1)
                                End If

                                AuxInfoStr1 = "STRA" + myStraordinari
                            Catch ex As Exception

                            End Try
                        End If

                        If Not CDbl(myAuxStr3) = 0 Then
                            Try
                                ' Amounts get the same four-digit formatting as the hours above.
                                Dim tmpArr() As String = myAuxStr3.ToString.Replace(",", ".").Split(".")
                                If tmpArr.Length = 1 Then
                                    If tmpArr(0).ToString.Length = 1 Then
                                        myAuxStr3 = "0" + myAuxStr3 + "00"
                                    ElseIf tmpArr(0).ToString.Length = 2 Then
                                        myAuxStr3 = myAuxStr3 + "00"
                                    End If
                                Else 'contains decimal digits separeted by point
                                    If tmpArr(0).ToString.Length = 1 Then
                                        tmpArr(0) = "0" + tmpArr(0).ToString
                                    End If
                                    If tmpArr(1).ToString.Length > 2 Then
                                        tmpArr(1) = tmpArr(1).ToString.Substring(0, 2)
                                    Else
                                        If tmpArr(1).ToString.Length = 1 Then
                                            tmpArr(1) = tmpArr(1).ToString + "0"
                                        End If
                                    End If
                                    myAuxStr3 = tmpArr(0) + tmpArr(1)
                                End If

                                ' The code becomes four characters. "Festivo" gives "  FS", a code
                                ' without '-' is cut to its first four characters, and a code with
                                ' '-' gets two spaces in front of the part after the first dash
                                ' ("X-AB" gives "  AB"). A dashless code shorter than four
                                ' characters makes Substring throw, and the Catch then leaves
                                ' AuxInfoStr2 empty, so the pair is dropped from that day.
                                Dim tmpArray() As String = myAuxStr2.ToString.Split("-")
                                If tmpArray.Length = 1 Then
                                    If myAuxStr2 = "Festivo" Then
                                        myAuxStr2 = "  FS"
                                    Else
                                        myAuxStr2 = myAuxStr2.ToString.Substring(0, 4)
                                    End If
                                Else
                                    myAuxStr2 = "  " + tmpArray(1).ToString
                                End If

                                ' Each pair is the code plus the amount, eight characters when
                                ' both fit, and the slot count below relies on that width.
                                AuxInfoStr2 = myAuxStr2 + myAuxStr3

                            Catch ex As Exception

                            End Try
                        End If

                        If Not CDbl(myAuxStr4) = 0 Then
                            Try
                                ' The same formatting applies to the second amount (item 18) and
                                ' its code (item 17).
                                Dim tmpArr() As String = myAuxStr4.ToString.Replace(",", ".").Split(".")
                                If tmpArr.Length = 1 Then
                                    If tmpArr(0).ToString.Length = 1 Then
                                        myAuxStr4 = "0" + myAuxStr4 + "00"
                                    ElseIf tmpArr(0).ToString.Length = 2 Then
                                        myAuxStr4 = myAuxStr4 + "00"
                                    End If
                                Else 'contains decimal digits separeted by point
                                    If tmpArr(0).ToString.Length = 1 Then
                                        tmpArr(0) = "0" + tmpArr(0).ToString
                                    End If
                                    If tmpArr(1).ToString.Length > 2 Then
                                        tmpArr(1) = tmpArr(1).ToString.Substring(0, 2)
                                    Else
                                        If tmpArr(1).ToString.Length = 1 Then
                                            tmpArr(1) = tmpArr(1).ToString + "0"
                                        End If
                                    End If
                                    myAuxStr4 = tmpArr(0) + tmpArr(1)
                                End If

                                Dim tmpArray() As String = RiullinoVendita.ToString.Split("-")
                                If tmpArray.Length = 1 Then
                                    If RiullinoVendita = "Festivo" Then
                                        RiullinoVendita = "  FS"
                                    Else
                                        RiullinoVendita = RiullinoVendita.ToString.Substring(0, 4)
                                    End If
                                Else
                                    RiullinoVendita = "  " + tmpArray(1).ToString
                                End If

                                AuxInfoStr3 = RiullinoVendita + myAuxStr4

                            Catch ex As Exception

                            End Try
                        End If

                        hoursInformation = AuxInfoStr1 & AuxInfoStr2 & AuxInfoStr3

                        Dim n As Integer = 0

                        ' Slots already used are the length divided by 8, rounded to Integer on
                        ' assignment. The loop adds six minus that number of empty slots: two
                        ' pairs (16 characters) leave four blanks, and a day where both pairs were
                        ' dropped gets all six.
                        Dim NumVariazioneOre As Integer = hoursInformation.Length / 8

                        For n = NumVariazioneOre To 5
                            myHoursVariation = myHoursVariation & "    0000"
                        Next
                    End If

                    ' Day block: the four-digit hours followed by six eight-character slots.
                    Str = Str & myHours & hoursInformation & myHoursVariation

                Next i2

                ' Pads with empty 52-character day blocks up to 31 days: a month with 28
                ' Cartellino rows gets three, and one with 31 or more rows gets none. Days with no
                ' Cartellino row are not inserted in their place; the blanks go only at the end.
                For m = ds.Tables(0).Rows.Count To 30

                    Str = Str & "0000"
                    Str = Str & "    0000"
                    Str = Str & "    0000"
                    Str = Str & "    0000"
                    Str = Str & "    0000"
                    Str = Str & "    0000"
                    Str = Str & "    0000"

                Next

                ' myParameters starts as Nothing, which & treats as an empty string, so the first
                ' record needs no special case.
                myParameters = myParameters & Str

            Next

            ' StreamWriter on an existing path overwrites it, so the file holds only this export.
            ' With no rows selected, myParameters is still Nothing and the file stays empty.
            sw2 = New StreamWriter(TextBox1.Text)
            sw2.Write(myParameters)
            sw2.Close()

            MsgBox("Dati esportati correttamente")

            ' Reached only when nothing threw. Any error jumps to the outer Catch, which shows it
            ' and leaves the form open.
            Me.Close()

        Catch ex As Exception
            MsgBox("Esportazione non riuscita:" & ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Builds the same record layout as opzioneskill, with these differences: the header prefix
    ''' comes from TextBox2, a channel of exactly "LC" becomes "01" and moves each day's hours into
    ''' an LC slot, a first code of "FS" drops its pair, and codes with a dash are written according
    ''' to whether seemar.txt exists.
    ''' </summary>
    Sub opzioneteamsystemstandard()
        Dim i, i2, j As Short

        Dim selectQuery, custQuery, CartellinoQuery As String

        Dim myParameters As String

        Try
            selectQuery = ""
            custQuery = ""
            CartellinoQuery = "Cartellino"
            Dim DBPath As String = Form1.PercorsoDatabase

            'File per esportazione
            Dim sw As New StreamWriter(TextBox1.Text) 'Create File
            ' As in opzioneskill, emptying the file first means an error partway through leaves it
            ' empty.
            sw.Write("") 'Create empty file
            sw.Close()

            Dim myAuxStr3 As String
            Dim myAuxStr4 As String
            Dim RiullinoVendita As String
            Dim sw2 As StreamWriter

            For j = 0 To DataGridView1.SelectedRows.Count - 1

                Dim ds As New DataSet
                Dim CodDip As String = DataGridView1.SelectedRows(j).Cells(0).Value.ToString

                'Estrazione dati cartellino
                ds = GestioneDB.Seleziona("Select * FROM Cartellino WHERE Anno = " & Form1.ComboBox2.Text & " AND Mese = " & Form1.ComboBox3.Text & " AND CodDip = " & DataGridView1.SelectedRows(j).Cells(0).Value & " ORDER BY Giorno ", DBPath, "")

                'Costruzione riga di intestazione (prima parte)
                Dim myAuxStr1 As String = ""
                ' TextBox2 is made exactly four characters: empty gives four spaces, "7" gives
                ' "0007", "123" gives "0123", four characters stay as they are, and "123456" is
                ' cut to "1234".
                myAuxStr1 = TextBox2.Text.ToString
                If myAuxStr1.Length = 0 Then
                    myAuxStr1 = "    "
                ElseIf myAuxStr1.Length = 1 Then
                    myAuxStr1 = "000" + myAuxStr1
                ElseIf myAuxStr1.Length = 2 Then
                    myAuxStr1 = "00" + myAuxStr1
                ElseIf myAuxStr1.Length = 3 Then
                    myAuxStr1 = "0" + myAuxStr1
                ElseIf myAuxStr1.Length > 4 Then
                    myAuxStr1 = myAuxStr1.Substring(0, 4)
                End If

                'Costruzione riga di intestazione (seconda parte)
                Dim channel As String = ""
                channel = "05"

                ' Set once per employee and read for every day of that employee below.
                Dim LCdaero As Boolean = False

                If DataGridView1.SelectedRows(j).Cells(8).Value.ToString <> "" Then
                    ' Only the exact text "LC" switches this on; "lc" or "LC " is kept like any
                    ' other channel value.
                    If DataGridView1.SelectedRows(j).Cells(8).Value.ToString = "LC" Then
                        LCdaero = True
                        channel = "01"
                    Else
                        channel = DataGridView1.SelectedRows(j).Cells(8).Value.ToString
                        If channel.Length < 2 Then
                            channel = "0" + channel
                        End If
                    End If

                Else
                    channel = "99"
                End If

                'Costruzione riga di intestazione (terza parte)
                Dim TranCode As String = ""
                TranCode = DataGridView1.SelectedRows(j).Cells(5).Value

                Dim TranCodeSentinel As Integer = 0
                TranCodeSentinel = TranCode.Length

                Dim k As Integer = 0
                Dim AuxStr As String = ""
                ' Same nine-character zero padding as in opzioneskill.
                For k = TranCodeSentinel To 8
                    AuxStr = AuxStr & "0"
                Next
                TranCode = AuxStr & TranCode

                'Costruzione riga di intestazione (quarta parte)
                Dim CognomeOperatore As String = DataGridView1.SelectedRows(j).Cells(1).Value

                Dim CognomeSentinel As Integer = CognomeOperatore.ToString.Length
                For k = CognomeSentinel To 33
                    CognomeOperatore = CognomeOperatore & " "
                Next

                'Costruzione riga di intestazione (quinta parte)
                Dim NomeOperatore As String = DataGridView1.SelectedRows(j).Cells(2).Value

                Dim NomeSentinel As Integer = NomeOperatore.ToString.Length
                For k = NomeSentinel To 33
                    NomeOperatore = NomeOperatore & " "
                Next

                'Costruzione riga di intestazione (sesta parte)
                Dim DataPeriodo As String = "01" + Form1.ComboBox3.Text.ToString + Form1.ComboBox2.Text.ToString.Substring(2, 2)

                'Costruzione riga di intestazione (ultima parte)
                Dim FullMonthDate As Date
                Dim FullMonthSplitDate() As String
                Dim FullMonthGGMMYY As String
                ' Date parsing depends on the current culture, as in opzioneskill.
                FullMonthDate = "01/" + Form1.ComboBox3.Text.ToString + "/" + Form1.ComboBox2.Text.ToString.Substring(2, 2)
                ' First of the next month, then one day back: the last day of the selected month.
                FullMonthDate = FullMonthDate.AddMonths(1)
                FullMonthDate = FullMonthDate.AddDays(-1)

                FullMonthSplitDate = FullMonthDate.ToString.Substring(0, 10).Split("/")
                FullMonthGGMMYY = FullMonthSplitDate(0) + FullMonthSplitDate(1) + FullMonthSplitDate(2).Substring(2, 2)

                Dim Str As String
                ' The 95-character header is the same as in opzioneskill, except that it starts
                ' with the TextBox2 prefix.
                Str = myAuxStr1 & channel & TranCode & CognomeOperatore & NomeOperatore & DataPeriodo & FullMonthGGMMYY
                'Fine costruzione riga di intestazione

                Dim CartellinoOperatoreDS As New DataSet

                Dim myHours As String
                Dim myStraordinari As String
                Dim myAuxStr2 As String

                Dim colNameArr2(150) As String
                i = 0

                'imputazione delle ore
                For i2 = 0 To ds.Tables(0).Rows.Count - 1
                    myHours = ""
                    ' The sum and four-digit formatting are the same as in opzioneskill. The LC
                    ' step below relies on zero hours coming out as exactly "0000", which they do:
                    ' "0" becomes "0" + "0" + "00".
                    myHours = ds.Tables(0).Rows(i2).Item(12).ToString
                    myHours = CStr(CDbl(myHours) + CDbl(ds.Tables(0).Rows(i2).Item(14).ToString))

                    Try
                        Dim tmpArr() As String = myHours.ToString.Replace(",", ".").Split(".")
                        If tmpArr.Length = 1 Then
                            If tmpArr(0).ToString.Length = 1 Then
                                myHours = "0" + myHours + "00"
                            ElseIf tmpArr(0).ToString.Length = 2 Then
                                myHours = myHours + "00"
                            End If
                        Else 'contains decimal digits separeted by point
                            If tmpArr(0).ToString.Length = 1 Then
                                tmpArr(0) = "0" + tmpArr(0).ToString
                            End If
                            If tmpArr(1).ToString.Length > 2 Then
                                tmpArr(1) = tmpArr(1).ToString.Substring(0, 2)
                            Else
                                If tmpArr(1).ToString.Length = 1 Then
                                    tmpArr(1) = tmpArr(1).ToString + "0"
                                End If
                            End If
                            myHours = tmpArr(0) + tmpArr(1)
                        End If
                    Catch ex As Exception

                    End Try

                    myStraordinari = "0"
                    myAuxStr2 = ""
                    myAuxStr3 = ""
                    RiullinoVendita = ""
                    myAuxStr4 = ""
                    myAuxStr2 = ds.Tables(0).Rows(i2).Item(15).ToString
                    myAuxStr3 = ds.Tables(0).Rows(i2).Item(16).ToString
                    RiullinoVendita = ds.Tables(0).Rows(i2).Item(17).ToString
                    myAuxStr4 = ds.Tables(0).Rows(i2).Item(18).ToString

                    ' A first code of exactly "FS" zeroes its amount, so that pair is skipped.
                    ' Unless other amounts or LC apply, the day then gets six empty slots.
                    ' "Festivo" is a separate case, mapped to "  FS" below and not cleared.
                    If myAuxStr2 = "FS" Then
                        myAuxStr2 = ""
                        myAuxStr3 = "0"
                    End If

                    Dim myHoursVariation As String = ""
                    Dim hoursInformation As String = ""

                    ' For an LC employee the Else branch runs on every day, even one with no
                    ' amounts, so the hours can be moved into an LC slot.
                    If CDbl(myStraordinari) = 0 And CDbl(myAuxStr3) = 0 And CDbl(myAuxStr4) = 0 And Not LCdaero Then
                        myHoursVariation = "    0000    0000    0000    0000    0000    0000"
                    Else
                        Dim AuxInfoStr1 As String = ""
                        Dim AuxInfoStr2 As String = ""
                        Dim AuxInfoStr3 As String = ""

                        If Not CDbl(myStraordinari) = 0 Then
                            Try
                                Dim tmpArr() As String = myStraordinari.ToString.Replace(",", ".").Split(".")
                                If tmpArr.Length = 1 Then
                                    If tmpArr(0).ToString.Length = 1 Then
                                        myStraordinari = "0" + myStraordinari + "00"
                                    ElseIf tmpArr(0).ToString.Length = 2 Then
                                        myStraordinari = myStraordinari + "00"
                                    End If
                                Else 'contains decimal digits separeted by point
                                    If tmpArr(0).ToString.Length = 1 Then
                                        tmpArr(0) = "0" + tmpArr(0).ToString
                                    End If
                                    If tmpArr(1).ToString.Length > 2 Then
                                        tmpArr(1) = tmpArr(1).ToString.Substring(0, 2)
                                    Else
                                        If tmpArr(1).ToString.Length = 1 Then
                                            tmpArr(1) = tmpArr(1).ToString + "0"
                                        End If
                                    End If
                                    myStraordinari = tmpArr(0) + tmpArr(1)
                                End If

                                AuxInfoStr1 = "STRA" + myStraordinari
                            Catch ex As Exception

                            End Try
                        End If

                        If Not CDbl(myAuxStr3) = 0 Then
                            Try
                                Dim tmpArr() As String = myAuxStr3.ToString.Replace(",", ".").Split(".")
                                If tmpArr.Length = 1 Then
                                    If tmpArr(0).ToString.Length = 1 Then
                                        myAuxStr3 = "0" + myAuxStr3 + "00"
                                    ElseIf tmpArr(0).ToString.Length = 2 Then
                                        myAuxStr3 = myAuxStr3 + "00"
                                    End If
                                Else 'contains decimal digits separeted by point
                                    If tmpArr(0).ToString.Length = 1 Then
                                        tmpArr(0) = "0" + tmpArr(0).ToString
                                    End If
                                    If tmpArr(1).ToString.Length > 2 Then
                                        tmpArr(1) = tmpArr(1).ToString.Substring(0, 2)
                                    Else
                                        If tmpArr(1).ToString.Length = 1 Then
                                            tmpArr(1) = tmpArr(1).ToString + "0"
                                        End If
                                    End If
                                    myAuxStr3 = tmpArr(0) + tmpArr(1)
                                End If

                                Dim tmpArray() As String = myAuxStr2.ToString.Split("-")
                                If tmpArray.Length = 1 Then
                                    If myAuxStr2 = "Festivo" Then
                                        myAuxStr2 = "  FS"
                                    Else
                                        myAuxStr2 = myAuxStr2.ToString.Substring(0, 4)
                                    End If
                                Else
                                    ' If seemar.txt exists in the program folder, the part after
                                    ' the dash is kept as it is with two trailing spaces ("X-AB"
                                    ' gives "AB  "). Otherwise its spaces are removed and two
                                    ' spaces go in front ("X- AB" gives "  AB").
                                    If System.IO.File.Exists(Application.StartupPath & "\seemar.txt") Then
                                        myAuxStr2 = tmpArray(1).ToString & "  "
                                    Else
                                        myAuxStr2 = "  " + tmpArray(1).ToString.Replace(" ", "")
                                    End If
                                End If

                                AuxInfoStr2 = myAuxStr2 + myAuxStr3

                            Catch ex As Exception

                            End Try
                        End If

                        If Not CDbl(myAuxStr4) = 0 Then
                            Try
                                Dim tmpArr() As String = myAuxStr4.ToString.Replace(",", ".").Split(".")
                                If tmpArr.Length = 1 Then
                                    If tmpArr(0).ToString.Length = 1 Then
                                        myAuxStr4 = "0" + myAuxStr4 + "00"
                                    ElseIf tmpArr(0).ToString.Length = 2 Then
                                        myAuxStr4 = myAuxStr4 + "00"
                                    End If
                                Else 'contains decimal digits separeted by point
                                    If tmpArr(0).ToString.Length = 1 Then
                                        tmpArr(0) = "0" + tmpArr(0).ToString
                                    End If
                                    If tmpArr(1).ToString.Length > 2 Then
                                        tmpArr(1) = tmpArr(1).ToString.Substring(0, 2)
                                    Else
                                        If tmpArr(1).ToString.Length = 1 Then
                                            tmpArr(1) = tmpArr(1).ToString + "0"
                                        End If
                                    End If
                                    myAuxStr4 = tmpArr(0) + tmpArr(1)
                                End If

                                Dim tmpArray() As String = RiullinoVendita.ToString.Split("-")
                                If tmpArray.Length = 1 Then
                                    If RiullinoVendita = "Festivo" Then
                                        RiullinoVendita = "  FS"
                                    Else
                                        RiullinoVendita = RiullinoVendita.ToString.Substring(0, 4)
                                    End If
                                Else
                                    ' Same seemar.txt choice as for the first code.
                                    If System.IO.File.Exists(Application.StartupPath & "\seemar.txt") Then
                                        RiullinoVendita = tmpArray(1).ToString & "  "
                                    Else
                                        RiullinoVendita = "  " + tmpArray(1).ToString.Replace(" ", "")
                                    End If
                                End If

                                AuxInfoStr3 = RiullinoVendita + myAuxStr4

                            Catch ex As Exception

                            End Try
                        End If

                        hoursInformation = AuxInfoStr1 & AuxInfoStr2 & AuxInfoStr3

                        ' An LC employee's day hours become an extra "LC  " slot and the leading
                        ' hours field becomes "0000": 8 hours give "0000" followed by "LC  0800".
                        ' A day with zero hours adds no slot.
                        If LCdaero Then
                            If myHours <> "0000" Then
                                hoursInformation = hoursInformation & "LC  " & myHours
                                myHours = "0000"
                            End If
                        End If

                        Dim n As Integer = 0

                        ' At most three code slots plus the LC slot are counted here, so the
                        ' fillers still bring every day to six slots.
                        Dim NumVariazioneOre As Integer = hoursInformation.Length / 8

                        For n = NumVariazioneOre To 5
                            myHoursVariation = myHoursVariation & "    0000"
                        Next
                    End If

                    Str = Str & myHours & hoursInformation & myHoursVariation


                Next i2

                ' Same padding to 31 empty 52-character day blocks as in opzioneskill.
                For m = ds.Tables(0).Rows.Count To 30

                    Str = Str & "0000"
                    Str = Str & "    0000"
                    Str = Str & "    0000"
                    Str = Str & "    0000"
                    Str = Str & "    0000"
                    Str = Str & "    0000"
                    Str = Str & "    0000"

                Next

                myParameters = myParameters & Str

            Next

            ' The file is written once, after every selected employee has been built, and it
            ' replaces the empty file created above.
            sw2 = New StreamWriter(TextBox1.Text)
            sw2.Write(myParameters)
            sw2.Close()

            MsgBox("Dati esportati correttamente")

            ' Reached only when nothing threw. Otherwise the outer Catch shows the error and the
            ' form stays open.
            Me.Close()

        Catch ex As Exception
            MsgBox("Esportazione non riuscita:" & ex.Message)
        End Try
    End Sub

End Class
