''' <summary>
''' A Windows form that builds a per-employee table of hours worked at each site for one month and
''' year, and can copy that table into SampleForm's grid. Load copies the rounding unit and the
''' month and year choices from Form1, so it must run before seleziona. seleziona reads the site
''' list, then each employee's timecard rows, and adds each row's hours to a per-site total through
''' Ore2Double, arrotonda and arrotondaDif. The totals become one grid row per employee, and the
''' totals array is cleared before the next employee.
''' </summary>
Public Class Form70
    ''' <summary>
    ''' Rounding unit as "HH:MM" text, for example "00:10". arrotonda and arrotondaDif append ":00"
    ''' and turn it into hours through Ore2Double.
    ''' </summary>
    Dim frazor As String

    Private Sub Form70_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        frazor = Form1.frazor
        Try
            ' Form1's ComboBox3 holds the month and its ComboBox2 the year; any failure here is
            ' swallowed, which leaves the combos blank.
            ComboBox1.Text = Form1.ComboBox3.Text
            ComboBox2.Text = Form1.ComboBox2.Text
        Catch s As Exception

        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        seleziona()
    End Sub
    Public Sub seleziona()
        ' Only the first column (loc1) is read below, so the site list comes from loc1 values
        ' alone.
        Dim sql As String = "Select Distinct loc1, loc2, loc3 from cartellino group by loc1 "
        Dim dsSede As DataSet
        dsSede = GestioneDB.Seleziona(sql, Form1.PercorsoDatabase, "")
        Dim csede As String = ""
        Dim dt As New DataSet
        dt.DataSetName = "Elenco"
        dt.Tables.Add("Elenco")
        dt.Tables("Elenco").Columns.Add("Codice")
        dt.Tables("Elenco").Columns.Add("Nominativo")
        dt.Tables("Elenco").Columns.Add("Anno")
        dt.Tables("Elenco").Columns.Add("Mese")
        ' Each non-empty site gets a grid column, with its name upper-cased and spaces removed. A
        ' duplicate such as "Sede A" after "SEDE A" makes Columns.Add throw, and because csede is
        ' appended only after a successful Add, each sede index stays aligned with its column.
        For i = 0 To dsSede.Tables(0).Rows.Count - 1
            If dsSede.Tables(0).Rows(i).Item(0).ToString <> "" Then
                Try
                    dt.Tables("Elenco").Columns.Add(dsSede.Tables(0).Rows(i).Item(0).ToString.ToUpper.Replace(" ", ""))
                    csede = csede + dsSede.Tables(0).Rows(i).Item(0).ToString + ";"
                Catch ex As Exception

                End Try
            End If

        Next
        Dim sede() As String
        ' The trailing ";" leaves an empty last element, so sede.Length is the site count plus
        ' one.
        sede = csede.Split(";")
        ' A VB upper bound of sede.Length gives one slot for each sede entry plus one spare.
        Dim totSede(sede.Length) As Decimal
        Dim totPres As Decimal
        Dim z As Integer
        Dim dsDip As New DataSet
        sql = "Select * from dipendenti"
        dsDip = GestioneDB.Seleziona(sql, Form1.PercorsoDatabase, "")
        For i = 0 To dsDip.Tables(0).Rows.Count - 1
            Dim dsCartellino As New DataSet
            ' Apostrophes are doubled so the quoted literals stay intact; ComboBox1 is the month
            ' and ComboBox2 the year.
            Dim SQL2 As String = "Select * from Cartellino where CodDip = '" + dsDip.Tables(0).Rows(i).Item(0).ToString.Replace("'", "''") + "' and mese = '" + ComboBox1.Text.Replace("'", "''") + "' and anno = '" + ComboBox2.Text.Replace("'", "''") + "'"
            dsCartellino = GestioneDB.Seleziona(SQL2, Form1.PercorsoDatabase, "")
            For a = 0 To dsCartellino.Tables(0).Rows.Count - 1
                ' Columns 22, 23 and 24 name up to three sites for the day, and the branch is
                ' chosen by which of them are filled.
                If dsCartellino.Tables(0).Rows(a).Item(22).ToString = "" And dsCartellino.Tables(0).Rows(a).Item(23).ToString = "" And dsCartellino.Tables(0).Rows(a).Item(24).ToString = "" Then
                    If IsNumeric(dsCartellino.Tables(0).Rows(a).Item(12)) Then totPres = totPres + CDbl(dsCartellino.Tables(0).Rows(a).Item(12))
                    If IsNumeric(dsCartellino.Tables(0).Rows(a).Item(14)) Then totPres = totPres + CDbl(dsCartellino.Tables(0).Rows(a).Item(14))
                ElseIf dsCartellino.Tables(0).Rows(a).Item(22).ToString <> "" And dsCartellino.Tables(0).Rows(a).Item(23).ToString = "" And dsCartellino.Tables(0).Rows(a).Item(24).ToString = "" Then

                    ' Matching ignores case and spaces. Only the first match is credited, and a
                    ' site that matches no entry loses its hours.
                    For z = 0 To sede.Length - 1
                        If dsCartellino.Tables(0).Rows(a).Item(22).ToString.Replace(" ", "").ToLower = sede(z).Replace(" ", "").ToLower Then
                            If IsNumeric(dsCartellino.Tables(0).Rows(a).Item(12)) Then totSede(z) += CDbl(dsCartellino.Tables(0).Rows(a).Item(12))
                            If IsNumeric(dsCartellino.Tables(0).Rows(a).Item(14)) Then totSede(z) += CDbl(dsCartellino.Tables(0).Rows(a).Item(14))
                            Exit For
                        End If
                    Next
                ElseIf dsCartellino.Tables(0).Rows(a).Item(22).ToString <> "" And dsCartellino.Tables(0).Rows(a).Item(23).ToString <> "" And dsCartellino.Tables(0).Rows(a).Item(24).ToString = "" Then
                    ' Two different sites split the day by time span, 6 to 7 and 8 to 9. When both
                    ' name the same site, the ready totals in columns 12 and 14 go to that site.
                    If dsCartellino.Tables(0).Rows(a).Item(22).ToString <> dsCartellino.Tables(0).Rows(a).Item(23).ToString Then
                        ' A time text that cannot convert to Date throws here. The first site's
                        ' hours may already be added, and the second span is skipped.
                        Try
                            ' With "08:00" and "12:30" the span is 12.5 − 8 = 4.5 hours, which
                            ' arrotondaDif then cuts down to a multiple of the unit.
                            Dim totPrestSede As String = arrotonda(Ore2Double(dsCartellino.Tables(0).Rows(a).Item(7).ToString)) - arrotonda(Ore2Double(dsCartellino.Tables(0).Rows(a).Item(6).ToString))
                            For z = 0 To sede.Length - 1
                                If dsCartellino.Tables(0).Rows(a).Item(22).ToString.Replace(" ", "").ToLower = sede(z).Replace(" ", "").ToLower Then
                                    totSede(z) += arrotondaDif(totPrestSede)
                                    Exit For
                                End If
                            Next
                            z = 0
                            Dim totPrestSede1 As String = arrotonda(Ore2Double(dsCartellino.Tables(0).Rows(a).Item(9).ToString)) - arrotonda(Ore2Double(dsCartellino.Tables(0).Rows(a).Item(8).ToString))
                            For z = 0 To sede.Length - 1
                                If dsCartellino.Tables(0).Rows(a).Item(23).ToString.Replace(" ", "").ToLower = sede(z).Replace(" ", "").ToLower Then
                                    totSede(z) += arrotondaDif(totPrestSede1)
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception

                        End Try
                    Else
                        For z = 0 To sede.Length - 1
                            If dsCartellino.Tables(0).Rows(a).Item(22).ToString.Replace(" ", "").ToLower = sede(z).Replace(" ", "").ToLower Then
                                If IsNumeric(dsCartellino.Tables(0).Rows(a).Item(12)) Then totSede(z) += CDbl(dsCartellino.Tables(0).Rows(a).Item(12))
                                If IsNumeric(dsCartellino.Tables(0).Rows(a).Item(14)) Then totSede(z) += CDbl(dsCartellino.Tables(0).Rows(a).Item(14))
                                Exit For
                            End If
                        Next
                    End If

                ElseIf dsCartellino.Tables(0).Rows(a).Item(22).ToString <> "" And dsCartellino.Tables(0).Rows(a).Item(23).ToString <> "" And dsCartellino.Tables(0).Rows(a).Item(24).ToString <> "" Then
                    ' Each of the three spans has its own Try, so a bad time in one still leaves
                    ' the other two counted.
                    Try
                        Dim totPrestSede As String = arrotonda(Ore2Double(dsCartellino.Tables(0).Rows(a).Item(7).ToString)) - arrotonda(Ore2Double(dsCartellino.Tables(0).Rows(a).Item(6).ToString))
                        For z = 0 To sede.Length - 1
                            If dsCartellino.Tables(0).Rows(a).Item(22).ToString.Replace(" ", "").ToLower = sede(z).Replace(" ", "").ToLower Then
                                totSede(z) += arrotondaDif(totPrestSede)
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                    Try
                        Dim totPrestSede1 As String = arrotonda(Ore2Double(dsCartellino.Tables(0).Rows(a).Item(9).ToString)) - arrotonda(Ore2Double(dsCartellino.Tables(0).Rows(a).Item(8).ToString))
                        For z = 0 To sede.Length - 1
                            If dsCartellino.Tables(0).Rows(a).Item(23).ToString.Replace(" ", "").ToLower = sede(z).Replace(" ", "").ToLower Then
                                totSede(z) += arrotondaDif(totPrestSede1)
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try

                    Try
                        Dim totPrestSede2 As String = arrotonda(Ore2Double(dsCartellino.Tables(0).Rows(a).Item(11).ToString)) - arrotonda(Ore2Double(dsCartellino.Tables(0).Rows(a).Item(10).ToString))
                        For z = 0 To sede.Length - 1
                            If dsCartellino.Tables(0).Rows(a).Item(24).ToString.Replace(" ", "").ToLower = sede(z).Replace(" ", "").ToLower Then
                                totSede(z) += arrotondaDif(totPrestSede2)
                                Exit For
                            End If
                        Next
                    Catch ex As Exception

                    End Try
                Else
                    ' This covers the other fill patterns, such as 22 empty with 23 set. An empty
                    ' column 22 matches the trailing empty sede entry, and that total never
                    ' reaches the grid.
                    For z = 0 To sede.Length - 1
                        If dsCartellino.Tables(0).Rows(a).Item(22).ToString.Replace(" ", "").ToLower = sede(z).Replace(" ", "").ToLower Then
                            If IsNumeric(dsCartellino.Tables(0).Rows(a).Item(12)) Then totSede(z) += CDbl(dsCartellino.Tables(0).Rows(a).Item(12))
                            If IsNumeric(dsCartellino.Tables(0).Rows(a).Item(14)) Then totSede(z) += CDbl(dsCartellino.Tables(0).Rows(a).Item(14))
                            Exit For
                        End If
                    Next
                End If
            Next
            ' Employees with no timecard rows for the month get no grid row.
            If dsCartellino.Tables(0).Rows.Count > 0 Then
                ' Upper bound sede.Length + 2 gives the four fixed columns plus one per site. A
                ' row is added for each employee with timecard days in the month, after all of
                ' them, and totSede is cleared after it, so each row shows the month's hours.
                Dim row(3 + sede.Length - 1) As String
                row(0) = dsDip.Tables(0).Rows(i).Item(0).ToString
                row(1) = dsDip.Tables(0).Rows(i).Item(1).ToString + " " + dsDip.Tables(0).Rows(i).Item(2).ToString
                row(2) = ComboBox2.Text
                row(3) = ComboBox1.Text
                ' The loop stops at Length − 2, which skips the empty trailing sede entry. Each
                ' total is rounded to two decimals.
                For x = 0 To sede.Length - 2
                    row(4 + x) = Math.Round(totSede(x), 2)
                Next
                dt.Tables(0).Rows.Add(row)
                For x = 0 To row.Length - 1
                    row(x) = ""
                Next
                ' Nothing resets each Decimal to 0, so the next employee starts from zero.
                For x = 0 To totSede.Length - 1
                    totSede(x) = Nothing
                Next
            End If
        Next
        DataGridView1.DataSource = dt.Tables(0)
        DataGridView1.AutoResizeColumns()

    End Sub

    ''' <summary>
    ''' Turns the time-of-day part of a Date into decimal hours, rounded to 8 places. String
    ''' arguments are converted to Date implicitly.
    ''' </summary>
    Public Function Ore2Double(ByVal tempo As Date) As Double
        Dim Ore As Short
        Dim Minuti, Secondi As Short
        Dim Temp As Double

        Ore = tempo.Hour
        Minuti = tempo.Minute
        Secondi = tempo.Second

        ' 08:30:00 gives 8 + 30/60 = 8.5, and 00:10:00 gives 0.16666667.
        Temp = Ore + (Minuti / 60) + (Secondi / 3600)
        Ore2Double = Math.Round(Temp, 8)
    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The form is shown first, then its grid is emptied and rebuilt from DataGridView1's
        ' columns and cells.
        SampleForm.Show()
        SampleForm.dataGridView.Rows.Clear()
        SampleForm.dataGridView.Columns.Clear()
        Dim i, j As Integer
        For i = 0 To DataGridView1.ColumnCount - 1
            SampleForm.dataGridView.Columns.Add(DataGridView1.Columns(i).Name, DataGridView1.Columns(i).HeaderText)
            ' Each width gets 4 extra pixels over the source column.
            SampleForm.dataGridView.Columns(i).Width = DataGridView1.Columns(i).Width + 4
        Next
        For i = 0 To DataGridView1.RowCount - 1
            ' This adds a single empty row, so index i lines up with source row i.
            SampleForm.dataGridView.Rows.Add(1)
            For j = 0 To DataGridView1.Rows(i).Cells.Count - 1
                If IsNumeric(DataGridView1.Rows(i).Cells(j).Value) Then
                    SampleForm.dataGridView.Rows(i).Cells(j).Value = DataGridView1.Rows(i).Cells(j).Value
                Else
                    SampleForm.dataGridView.Rows(i).Cells(j).Value = DataGridView1.Rows(i).Cells(j).Value
                End If
            Next

        Next
        SampleForm.dataGridView.ColumnHeadersHeight = DataGridView1.ColumnHeadersHeight

    End Sub



    ''' <summary>
    ''' Keeps the hours value and rounds it to four decimals. The division by the unit and the
    ''' multiplication by it cancel: 8.5 gives IntPart 8, then 0.5/0.16666667 ≈ 3, and 8 + 3 ×
    ''' 0.16666667 ≈ 8.5, so the result is 8.5.
    ''' </summary>
    Function arrotonda(ByVal arr As Double) As Double
        Dim IntPart As Integer
        Dim fraction As Double
        Dim vArr As Double
        ' A zero input is returned unchanged.
        If arr <> 0 Then
            'Extract the integer portion 
            IntPart = Math.Round(arr)

            'Return the fractional portion of the input value 
            fraction = (arr - IntPart) / Ore2Double(CDate(frazor + ":00"))
            arr = IntPart + fraction * Ore2Double(CDate(frazor + ":00"))
            vArr = Math.Round(arr * 10000, 0)
            arr = vArr / 10000
        End If
        Return arr

    End Function

    ''' <summary>
    ''' Truncates an hours value down to a whole number of rounding units. With "00:15" (0.25), 1.6
    ''' gives IntPart 1 and fraction 0.6/0.25 = 2.4, which floors to 2, so the result is 1 + 0.5 =
    ''' 1.5.
    ''' </summary>
    Function arrotondaDif(ByVal arr As Double) As Double
        Dim IntPart As Integer
        Dim fraction As Double

        'Extract the integer portion 
        IntPart = Math.Floor(arr)

        'Return the fractional portion of the input value 
        fraction = (arr - IntPart) / Ore2Double(CDate(frazor + ":00"))
        ' For a ten-minute unit, 0.5/0.16666667 comes out as 2.99999994 and would floor to 2. The
        ' small bump lifts it to just over 3, so 8.5 stays 8.5.
        If frazor = "00:10" Then
            fraction += 0.00001
        End If
        If fraction = 0 Then
            arr = IntPart
        ElseIf fraction = 1 Then
            ' Exactly one unit adds that unit.
            arr = IntPart + Ore2Double(CDate(frazor + ":00"))
        Else
            arr = IntPart + Math.Floor(fraction) * Ore2Double(CDate(frazor + ":00"))
        End If
        ' The last step truncates to four decimals instead of rounding, so 8.50000001 becomes 8.5.
        Dim ar As Double = Math.Floor(arr * 10000)
        arr = ar / 10000
        Return arr

    End Function
End Class
