''' <summary>
''' Totals each employee's "Banca Ore" hours for a chosen year and month and shows them in a grid
''' that can be passed to SampleForm. On load, the year and month lists and selections are copied
''' from Form1's ComboBox2 and ComboBox3. aggiorna reads the month's Cartellino rows ordered by
''' employee, looks up each employee's surname and name in Dipendenti, and adds up the numbers that
''' follow "Banca Ore:" in the notes. Button2 then hands the resulting table to SampleForm.
''' </summary>
Public Class Form92

    Private Sub Form92_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim i As Short
        Dim elemento As String
        For i = 0 To Form1.ComboBox2.Items.Count - 1
            elemento = Convert.ToString(Form1.ComboBox2.Items.Item(i))
            ComboBox1.Items.Add(elemento)
        Next

        For i = 0 To Form1.ComboBox3.Items.Count - 1
            elemento = Convert.ToString(Form1.ComboBox3.Items.Item(i))
            ComboBox2.Items.Add(elemento)
        Next

        'Se ho letto delle date le imposto
        Try
            ' Starts the form on the same year and month as Form1; any exception here is ignored.
            ComboBox1.Text = Form1.ComboBox2.Text
            ComboBox2.Text = Form1.ComboBox3.Text
        Catch ex As Exception

        End Try

    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        aggiorna()
    End Sub
    Public Sub aggiorna()

        Dim querystring As String
        Dim ds1, ds2 As DataSet
        Dim i As Long
        Dim codDipArray As String
        Dim banca_ore_tot As Double
        Dim dipCognome, dipNome As String
        Try

            ' The combo box texts go straight into the SQL, so they must hold plain numbers.
            ' Ordering by CodDip keeps each employee's rows together, which the change detection
            ' below depends on.
            querystring = "Select CodDip, Note FROM Cartellino WHERE Anno = " & ComboBox1.Text & " AND Mese = " & ComboBox2.Text & " order by CodDip, giorno asc"
            ds1 = New DataSet
            ds1 = GestioneDB.Seleziona(querystring, Form1.PercorsoDatabase, "")

            'ds2
            ds2 = New DataSet
            ds2.DataSetName = "Elenco"
            ds2.Tables.Add("Elenco")
            ds2.Tables(0).Columns.Add("Cognome")
            ds2.Tables(0).Columns.Add("Nome")
            ds2.Tables(0).Columns.Add("Anno")
            ds2.Tables(0).Columns.Add("Mese")
            ds2.Tables(0).Columns.Add("Tot. Banca Ore")

            codDipArray = ""
            banca_ore_tot = 0


            ' A row whose CodDip differs from codDipArray closes the previous employee's total and
            ' starts a new one. For example, CodDip rows 3, 3, 5 with notes "Banca Ore: 1,5",
            ' empty and "Banca Ore: 2" give output rows (3, 1.5) and (5, 2).
            For i = 0 To ds1.Tables(0).Rows.Count - 1
                ' Any error in a single row, such as a failed name lookup or an unparsable note,
                ' skips the rest of that row only. The loop goes on with the next row.
                Try

                    'Riscontro di un nuovo dipendente
                    If codDipArray <> ds1.Tables(0).Rows(i).Item(0).ToString Then
                        ' codDipArray is empty only before the first employee, so nothing is
                        ' flushed on the first row.
                        If codDipArray <> "" Then
                            'Carico il precedente
                            ds2.Tables(0).Rows.Add(dipCognome, dipNome, ComboBox1.Text, ComboBox2.Text, banca_ore_tot)
                        End If

                        codDipArray = ds1.Tables(0).Rows(i).Item(0).ToString
                        banca_ore_tot = 0
                        dipCognome = ""
                        dipNome = ""
                        'Leggo il nome e cognome del dipendente
                        querystring = "Select Cognome, nome FROM Dipendenti WHERE id = " & codDipArray
                        Dim ds As DataSet
                        ds = New DataSet
                        ' Reads Rows(0) without checking it. If the id is missing from Dipendenti,
                        ' this row's hours are lost, and the employee's later rows are still
                        ' totalled under empty names.
                        ds = GestioneDB.Seleziona(querystring, Form1.PercorsoDatabase, "")
                        dipCognome = ds.Tables(0).Rows(0).Item(0).ToString
                        dipNome = ds.Tables(0).Rows(0).Item(1).ToString

                    End If

                    If ds1.Tables(0).Rows(i).Item(1).ToString.IndexOf("Banca Ore:") <> -1 Then
                        Dim v As String
                        v = ds1.Tables(0).Rows(i).Item(1).ToString.Replace("Banca Ore:", "")
                        Dim b As Double
                        b = v
                        ' Commas become dots and the value is read with the invariant culture,
                        ' so "Banca Ore: 1.5" and "Banca Ore: 1,5" both add 1.5 under any
                        ' current culture.
                        banca_ore_tot += Double.Parse(ds1.Tables(0).Rows(i).Item(1).ToString.Replace("Banca Ore:", "").Replace(",", "."), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture)
                    End If

                Catch ex As Exception

                End Try

            Next

            ' The loop writes an employee only when the next one begins, so the last one is added
            ' here. This is skipped when the query returned no rows.
            If codDipArray <> "" Then
                ds2.Tables(0).Rows.Add(dipCognome, dipNome, ComboBox1.Text, ComboBox2.Text, banca_ore_tot)
            End If

            DataGridView1.DataSource = ds2.Tables(0)
            DataGridView1.AutoResizeColumns()
            ' Column 0 is Cognome, so the grid is listed by surname.
            DataGridView1.Sort(DataGridView1.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Minutes are hours × 60 plus the second part of Form1.convertiInMinuti's result, split on
    ''' Form1.SeparatoreTempo. For example, parts 8 and 30 give 510. An empty input counts as 0.
    ''' </summary>
    Function DaCentAMin(ByVal valore As String) As Integer
        'Trasforma da 8.5 a 510 minuti

        Dim val As Double

        If valore = "" Then
            val = 0
        Else
            val = valore
        End If

        Dim tempoAppoggio As String = Form1.convertiInMinuti(val.ToString)
        Dim minuti As String() = tempoAppoggio.Split(Form1.SeparatoreTempo)
        Dim dd As Integer = minuti(0) * 60
        dd = dd + minuti(1)
        Return dd
    End Function

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            ' The grid has no rows until aggiorna has run and found data.
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Selezionare i dati prima di esportare")
            Else
                SampleForm.Show()
                ' SampleForm's grid is bound to the same table object rather than a rebuilt one.
                SampleForm.dataGridView.DataSource = DataGridView1.DataSource
                SampleForm.dataGridView.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.ColumnHeader)
                SampleForm.Focus()
            End If
        Catch ex As Exception

        End Try

    End Sub
End Class
