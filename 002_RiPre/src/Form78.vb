''' <summary>
''' Lists timecard records for a chosen day range, optionally limited to one company location, and
''' hands the result to an export form. Button11_Click turns the two masked dates into an OR chain
''' of per-day WHERE clauses and runs it against the Cartellino table. It then looks up each
''' record's employee in Dipendenti and fills a 23-column Elenco table that is bound to
''' DataGridView7, while Form79 shows progress. Form78_Load fills ComboBox10 from Form1's list, and
''' Button1_Click needs the grid filled first because it passes DataGridView7's data source to
''' SampleForm.
''' </summary>
Public Class Form78

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        Try
            ' Both masked boxes are split on '/' into day, month and year at indexes 0, 1 and 2; a
            ' box with fewer than three parts throws here, and the outer Catch only closes Form79.
            Dim array() As String = MaskedTextBox3.Text.ToString.Split("/")
            Dim array1() As String = MaskedTextBox4.Text.ToString.Split("/")
            Dim data As String = ""
            ' giorno and giorno1 hold the year field and mese and mese1 hold the month; j starts
            ' at the start year and is written as anno in every clause.
            Dim giorno As String = array(2)
            Dim mese As String = array(1)
            Dim giorno1 As String = array1(2)
            Dim mese1 As String = array1(1)
            Dim i, j, q As Integer
            Dim x As DataSet
            j = giorno

            ' An empty ComboBox10 means no location filter; both branches walk the months the same
            ' way and differ only in the clause text.
            If ComboBox10.Text = "" Then
                ' i runs over months, with 13 used as a year-rollover marker. Each month before
                ' the end month gets days up to 31, whatever the month's real length, starting
                ' from the start day in the start month. Example: start 28/12 and end 02/01 of the
                ' next year gives days 28 to 31 of month 12. Then i = 13 moves j on and sets i to
                ' 0, Next makes it 1, and the end branch adds days 1 and 2 of month 1.
                For i = mese To 13
                    If i = mese1 And j = giorno1 Then
                        ' In the end month, days begin at the start day only when the start falls
                        ' in the same month and year, so a range inside one month stays within it.
                        For q = If(i = mese And j = giorno, CInt(array(0)), 1) To CInt(array1(0))
                            ' The last day's clause is written without the trailing or, so the
                            ' WHERE text ends on a complete condition; every other clause ends in
                            ' or.
                            If q = array1(0) Then
                                data = data & "(giorno = '" & q & "' and mese = '" & i & "' and anno = '" & j & "') "
                                Exit For
                            End If
                            data = data & "(giorno = '" & q & "' and mese = '" & i & "' and anno = '" & j & "') or "
                        Next
                        Exit For
                    End If

                    If i <> 13 Then
                        If i = mese Then
                            For q = CInt(array(0)) To 31
                                data = data & "(giorno = '" & q & "' and mese = '" & i & "' and anno = '" & j & "') or "
                            Next
                        Else
                            For q = 1 To 31
                                data = data & "(giorno = '" & q & "' and mese = '" & i & "' and anno = '" & j & "') or "
                            Next
                        End If
                    Else
                        If i = mese1 And j = giorno1 Then Exit For
                        i = 0
                        j = j + 1
                    End If
                Next

            Else
                ' Single quotes are doubled so the company name stays one SQL string literal; a
                ' record matches when any of loc1, loc2 or loc3 equals it.
                Dim azienda As String = ComboBox10.Text.Replace("'", "''")
                For i = mese To 13
                    If i = mese1 And j = giorno1 Then
                        For q = If(i = mese And j = giorno, CInt(array(0)), 1) To CInt(array1(0))
                            If q = array1(0) Then
                                data = data & "(giorno = '" & q & "' and mese = '" & i & "' and anno = '" & j & "' and (loc1 = '" & azienda & "' or loc2 = '" & azienda & "' or loc3 = '" & azienda & "')) "
                                Exit For
                            End If
                            data = data & "(giorno = '" & q & "' and mese = '" & i & "' and anno = '" & j & "' and (loc1 = '" & azienda & "' or loc2 = '" & azienda & "' or loc3 = '" & azienda & "')) or "
                        Next
                        Exit For
                    End If

                    If i <> 13 Then
                        If i = mese Then
                            For q = CInt(array(0)) To 31
                                data = data & "(giorno = '" & q & "' and mese = '" & i & "' and anno = '" & j & "' and (loc1 = '" & azienda & "' or loc2 = '" & azienda & "' or loc3 = '" & azienda & "')) or "
                            Next
                        Else
                            For q = 1 To 31
                                data = data & "(giorno = '" & q & "' and mese = '" & i & "' and anno = '" & j & "' and (loc1 = '" & azienda & "' or loc2 = '" & azienda & "' or loc3 = '" & azienda & "')) or "
                            Next
                        End If
                    Else
                        If i = mese1 And j = giorno1 Then
                            Exit For
                        End If
                        ' Setting i to 0 lets Next raise it to 1, so month 1 of the year after j is
                        ' tested as the end month too.
                        i = 0
                        j = j + 1
                    End If

                Next
            End If

            Dim valore As String = ""

            ' data is the whole WHERE condition; Seleziona is given the SQL and Form1's database
            ' path, and only x.Tables(0) is read from the result.
            x = GestioneDB.Seleziona("SELECT * FROM [Cartellino] WHERE " & data & "", Form1.PercorsoDatabase, "")
            ' Elenco's 23 columns line up with the 23 slots of datai below, in order, since
            ' Rows.Add takes the array by position.
            Dim tabella As New DataSet

            tabella.DataSetName = "Elenco"
            tabella.Tables.Add("Elenco")
            tabella.Tables("Elenco").Columns.Add("Codice")
            tabella.Tables("Elenco").Columns.Add("Nominativo")
            tabella.Tables("Elenco").Columns.Add("Anno")
            tabella.Tables("Elenco").Columns.Add("Mese")
            tabella.Tables("Elenco").Columns.Add("Giorno")
            tabella.Tables("Elenco").Columns.Add("Entr_1")
            tabella.Tables("Elenco").Columns.Add("Usci_1")
            tabella.Tables("Elenco").Columns.Add("Entr_2")
            tabella.Tables("Elenco").Columns.Add("Usci_2")
            tabella.Tables("Elenco").Columns.Add("Entr_3")
            tabella.Tables("Elenco").Columns.Add("Usci_3")
            tabella.Tables("Elenco").Columns.Add("Ordinarie")
            tabella.Tables("Elenco").Columns.Add("TipoStraord")
            tabella.Tables("Elenco").Columns.Add("Straordinarie")
            tabella.Tables("Elenco").Columns.Add("Assenza1")
            tabella.Tables("Elenco").Columns.Add("OreA1")
            tabella.Tables("Elenco").Columns.Add("Assenza2")
            tabella.Tables("Elenco").Columns.Add("OreA2")
            tabella.Tables("Elenco").Columns.Add("Note")
            tabella.Tables("Elenco").Columns.Add("Modificato")
            tabella.Tables("Elenco").Columns.Add("Sede1")
            tabella.Tables("Elenco").Columns.Add("Sede2")
            tabella.Tables("Elenco").Columns.Add("Sede3")

            valore = ";"
            ' Form79 is kept on top as a progress window during the row loop and is closed on both
            ' the normal and the failing path.
            Form79.Show()
            Form79.TopMost = True
            ' With no records Maximum stays 0, as ProgressBar rejects -1 by throwing, and the
            ' grid is emptied instead of keeping the previous period's rows.
            Form79.ProgressBar1.Maximum = Math.Max(x.Tables(0).Rows.Count - 1, 0)
            For i = 0 To x.Tables(0).Rows.Count - 1
                Form79.ProgressBar1.Value = i


                ' Each record is handled in its own Try, so a record whose employee lookup fails,
                ' such as an id with no Dipendenti row making Rows(0) throw, is skipped and the
                ' loop goes on.
                Try

                    Dim datai(22) As String
                    Dim date1 As String
                    Dim ia As DataSet

                    ' Item(1) of the timecard row is the employee id; from the employee row,
                    ' column 11 becomes Codice and columns 1 and 2 joined by a space become
                    ' Nominativo.
                    ia = GestioneDB.Seleziona("SELECT * FROM [Dipendenti] WHERE id = " & x.Tables(0).Rows(i).Item(1).ToString, Form1.PercorsoDatabase, "")
                    datai(0) = ia.Tables(0).Rows(0).Item(11).ToString

                    date1 = ia.Tables(0).Rows(0).Item(1).ToString & " " & ia.Tables(0).Rows(0).Item(2).ToString

                    valore = valore & date1 & ";"

                    datai(1) = date1
                    ' Items 2 to 4 of the record fill Anno, Mese and Giorno, in that order.
                    datai(2) = x.Tables(0).Rows(i).Item(2).ToString
                    datai(3) = x.Tables(0).Rows(i).Item(3).ToString
                    datai(4) = x.Tables(0).Rows(i).Item(4).ToString

                    ' The six time columns, items 6 to 11, keep only their first five characters;
                    ' Substring throws when a value is shorter, including an empty one, and the
                    ' slot is then left empty.
                    Try
                        datai(5) = x.Tables(0).Rows(i).Item(6).ToString.Substring(0, 5)
                    Catch ex As Exception
                        datai(5) = ""
                    End Try

                    Try
                        datai(6) = x.Tables(0).Rows(i).Item(7).ToString.Substring(0, 5)
                    Catch ex As Exception
                        datai(6) = ""
                    End Try

                    Try
                        datai(7) = x.Tables(0).Rows(i).Item(8).ToString.Substring(0, 5)
                    Catch ex As Exception
                        datai(7) = ""
                    End Try

                    Try
                        datai(8) = x.Tables(0).Rows(i).Item(9).ToString.Substring(0, 5)
                    Catch ex As Exception
                        datai(8) = ""
                    End Try

                    Try
                        datai(9) = x.Tables(0).Rows(i).Item(10).ToString.Substring(0, 5)
                    Catch ex As Exception
                        datai(9) = ""
                    End Try

                    Try
                        datai(10) = x.Tables(0).Rows(i).Item(11).ToString.Substring(0, 5)
                    Catch ex As Exception
                        datai(10) = ""
                    End Try
                    ' Items 12 to 18 go unchanged into Ordinarie through OreA2.
                    datai(11) = x.Tables(0).Rows(i).Item(12).ToString
                    datai(12) = x.Tables(0).Rows(i).Item(13).ToString
                    datai(13) = x.Tables(0).Rows(i).Item(14).ToString
                    datai(14) = x.Tables(0).Rows(i).Item(15).ToString
                    datai(15) = x.Tables(0).Rows(i).Item(16).ToString
                    datai(16) = x.Tables(0).Rows(i).Item(17).ToString
                    datai(17) = x.Tables(0).Rows(i).Item(18).ToString

                    ' Note and Modificato take items 21 and 20, not in source order; if reading
                    ' item 21 fails, this slot stays Nothing instead of becoming an empty string.
                    Try

                        datai(18) = x.Tables(0).Rows(i).Item(21).ToString

                    Catch ex As Exception

                    End Try
                    Try
                        datai(19) = x.Tables(0).Rows(i).Item(20).ToString
                    Catch ex As Exception
                        datai(19) = ""
                    End Try
                    ' Sede1 to Sede3 come from items 22 to 24 and are empty when the record has
                    ' fewer columns.
                    Try
                        datai(20) = x.Tables(0).Rows(i).Item(22).ToString
                    Catch ex As Exception
                        datai(20) = ""
                    End Try
                    Try
                        datai(21) = x.Tables(0).Rows(i).Item(23).ToString
                    Catch ex As Exception
                        datai(21) = ""
                    End Try

                    Try
                        datai(22) = x.Tables(0).Rows(i).Item(24).ToString
                    Catch ex As Exception
                        datai(22) = ""
                    End Try
                    ' Only records with an Entr_1 value reach the table, so days without a first
                    ' entry time are dropped.
                    If datai(5) <> "" Then
                        tabella.Tables("Elenco").Rows.Add(datai)
                    End If




                Catch ex As Exception

                End Try

            Next

            Form79.Close()

            ' Binding happens after the loop, so the grid gets the finished table in one step; if
            ' something throws earlier, the grid keeps what it showed before.
            DataGridView7.DataSource = tabella.Tables(0)
            DataGridView7.AutoResizeColumns()

        Catch ex As Exception
            Form79.Close()
        End Try
    End Sub

    Private Sub Form78_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' This leading blank entry is the no-filter choice that Button11_Click checks for.
            ComboBox10.Items.Add("")
            For i = 0 To Form1.ComboBox10.Items.Count

                ' Blank and Tutti entries of Form1's list are skipped, so the only no-filter
                ' option is the blank added above.
                If Form1.ComboBox10.Items(i).ToString = "" Or Form1.ComboBox10.Items(i).ToString = "Tutti" Then
                    Continue For
                End If
                ComboBox10.Items.Add(Form1.ComboBox10.Items(i))
            Next


        Catch ex As Exception

        End Try

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' Export needs a filled grid, so Button11_Click must have run first.
            If DataGridView7.Rows.Count = 0 Then
                MsgBox("Selezionare i dati prima di esportare")
            Else
                SampleForm.TextBox2.Text = "Dati Periodo " & MaskedTextBox3.Text & " " & MaskedTextBox4.Text
                ' SampleForm is shown and then given the same data source as DataGridView7; its
                ' columns are sized by cell content, ignoring headers.
                SampleForm.Show()
                SampleForm.dataGridView.DataSource = DataGridView7.DataSource
                SampleForm.dataGridView.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader)
                SampleForm.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Delegate Function MyDelegate(text As String) As String
End Class
