' Rebuilds the monthly excess-hours table EccedenzeMensili for the year and month picked in the
' two combo boxes, then shows and colors it in the grid. Button1_Click deletes that period's
' summary rows and walks the employees of the company selected on Form1. For each employee with
' rows in eccedenze, it inserts a summary row, writes each excess value into its named column and
' stores totals taken from Cartellino. Letterale doubles the single quotes in values placed inside
' quoted SQL literals. Button2_Click hands the grid's data source to SampleForm for export, so it
' has data only after Button1 has run.
Imports RiPre.GestioneDB
Public Class Form76
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try

            Dim k As Integer
            ' Clearing the period first makes the run repeatable, so running it again for the same
            ' month replaces the summary rows instead of duplicating them.
            GestioneDB.Aggiorna("delete from Eccedenzemensili where anno = '" & Letterale(ComboBox2.Text) & "' and mese = '" & Letterale(ComboBox1.Text) & "'", Form1.PercorsoDatabase, "")
            Dim codaz As String
            Dim Ds As New DataSet
            ' The company code is the first column of the first Aziende row whose name matches the
            ' selection on Form1.
            Ds = GestioneDB.Seleziona("Select * from Aziende where Denominazione = '" & Form1.ComboBox1.Text.Replace("'", "''") & "'", Form1.PercorsoDatabase, "")
            ' If no company matches, Rows(0) throws and the outer Catch shows the error; the
            ' month's summary rows are already deleted.
            codaz = Ds.Tables(0).Rows(0).Item(0).ToString
            Dim strsql As String
            ' Sorting by surname sets the order in which summary rows are inserted.
            strsql = "Select * from Dipendenti where azienda = '" & Letterale(codaz) & "' order by cognome asc"
            Dim Ds1 As New DataSet
            Ds1 = GestioneDB.Seleziona(strsql, Form1.PercorsoDatabase, "")
            ' Column 0 of each employee row is the employee code, and columns 1 and 2 are joined
            ' with a space to form the CognomeNome value.
            For k = 0 To Ds1.Tables(0).Rows.Count - 1
                Dim strsql1 As String = "Select * from eccedenze where anno = '" & Letterale(ComboBox2.Text) & "' and mese = '" & Letterale(ComboBox1.Text) & "' and coddip = '" & Letterale(Ds1.Tables(0).Rows(k).Item(0).ToString) & "'"
                Dim Ds2 As New DataSet
                Ds2 = GestioneDB.Seleziona(strsql1, Form1.PercorsoDatabase, "")
                ' An employee with no eccedenze rows for the period gets no summary row and is
                ' skipped.
                If Ds2.Tables(0).Rows.Count = 0 Then

                Else

                    ' The row is inserted with only its key fields, so the updates below can fill
                    ' the values and totals by matching coddip, mese and anno.
                    Dim strsql2 As String = "Insert into EccedenzeMensili (Coddip, CognomeNome, Anno, Mese) values ('" & Letterale(Ds1.Tables(0).Rows(k).Item(0).ToString) & "','" & Ds1.Tables(0).Rows(k).Item(1).ToString.Replace("'", "''") & " " & Ds1.Tables(0).Rows(k).Item(2).ToString.Replace("'", "''") & "','" & Letterale(ComboBox2.Text) & "','" & Letterale(ComboBox1.Text) & "')"
                    GestioneDB.Aggiorna(strsql2, Form1.PercorsoDatabase, "")
                    Dim i As Integer
                    Dim s As Double = 0
                    ' Each eccedenze row names a target column in field 5 and gives its value in
                    ' field 6, and s adds up the field 6 values as the employee's total excess.
                    For i = 0 To Ds2.Tables(0).Rows.Count - 1
                        Try
                            Dim strsql3 As String = "Update EccedenzeMensili set '" & Letterale(Ds2.Tables(0).Rows(i).Item(5).ToString) & "' = '" & Letterale(Ds2.Tables(0).Rows(i).Item(6).ToString) & "' where coddip = '" & Letterale(Ds1.Tables(0).Rows(k).Item(0).ToString) & "' and mese = '" & Letterale(ComboBox1.Text) & "' and anno = '" & Letterale(ComboBox2.Text) & "'"
                            GestioneDB.Aggiorna(strsql3, Form1.PercorsoDatabase, "")
                            ' Adding the text to a Double uses implicit conversion. A non-numeric
                            ' value throws, the inner Catch swallows the error, and that row is
                            ' left out of s.
                            s = s + Ds2.Tables(0).Rows(i).Item(6).ToString

                        Catch ex As Exception

                        End Try
                    Next
                    Dim totastrordOrd As Double = 0
                    Dim totastrord As Double = 0
                    Try
                        ' Anno and Mese are added here without quotes, unlike in the other
                        ' queries. If this query fails, both totals stay at zero.
                        Dim strsql4 As String = "SELECT Giorno, [giornoSet], entrata1, uscita1, entrata2, uscita2, entrata3, uscita3, Ordinarie, TipoStraord, Straordinarie, Assenza1, OreAss1, Assenza2, OreAss2 FROM Cartellino WHERE Anno = " & ComboBox2.Text & " AND Mese = " & ComboBox1.Text & " AND CodDip = '" & Letterale(Ds1.Tables(0).Rows(k).Item(0).ToString) & "'"
                        Dim Ds3 As New DataSet
                        Ds3 = GestioneDB.Seleziona(strsql4, Form1.PercorsoDatabase, "")
                        ' A null or non-numeric Ordinarie or Straordinarie counts as zero for
                        ' that row; the other rows are still summed.
                        For Each dr As System.Data.DataRow In Ds3.Tables(0).Rows
                            If IsNumeric(dr.Item(8)) Then totastrordOrd = totastrordOrd + CDbl(dr.Item(8))
                            If IsNumeric(dr.Item(10)) Then totastrord = totastrord + CDbl(dr.Item(10))
                        Next


                    Catch ex As Exception

                    End Try
                    ' The overtime total from Cartellino is reduced by the excess already counted
                    ' in s; for example, 12 overtime hours with s = 5 give 7.
                    totastrord = totastrord - s
                    Dim totcomplessivo As Double = 0
                    ' The result always equals ordinary hours plus the original overtime: with 160
                    ' ordinary, 12 overtime and s = 5, it is 160 + 7 + 5 = 172.
                    totcomplessivo = totastrordOrd + totastrord + s
                    Try
                        ' The Double totals become text in the current culture's number format.
                        Dim stra As String = "Update EccedenzeMensili set Totale = '" & s & "', TotaleOrdinarie = '" & totastrordOrd & "', TotaleStraordinarie = '" & totastrord & "', TotaleComplessivo = '" & totcomplessivo & "' where coddip = '" & Letterale(Ds1.Tables(0).Rows(k).Item(0).ToString) & "' and mese = '" & Letterale(ComboBox1.Text) & "' and anno = '" & Letterale(ComboBox2.Text) & "'"
                        GestioneDB.Aggiorna(stra, Form1.PercorsoDatabase, "")
                    Catch ex As Exception

                    End Try
                End If
12:
            Next
            Dim Ds4 As New DataSet
            Ds4 = GestioneDB.Seleziona("Select * from eccedenzemensili where anno = '" & Letterale(ComboBox2.Text) & "' and mese = '" & Letterale(ComboBox1.Text) & "'", Form1.PercorsoDatabase, "")
            DataGridView1.DataSource = Ds4.Tables(0)
            ' These fixed indexes expect at least 40 columns, with the four totals at 36 to 39.
            ' The new display order is T.Ordinarie, T.Straordinarie, then T.Eccedenze.
            DataGridView1.Columns(36).DisplayIndex = 38
            DataGridView1.Columns(37).DisplayIndex = 36
            DataGridView1.Columns(38).DisplayIndex = 37
            DataGridView1.Columns(36).HeaderText = "T.Eccedenze"
            DataGridView1.Columns(37).HeaderText = "T.Ordinarie"
            DataGridView1.Columns(38).HeaderText = "T.Straordinarie"
            DataGridView1.Columns(39).HeaderText = "T.Complessivo"

            ' Under the "gardario" option, the excess total is the only one of the four totals
            ' left visible.
            If Form1.Opzione = "gardario" Then
                DataGridView1.Columns(37).Visible = False
                DataGridView1.Columns(38).Visible = False
                DataGridView1.Columns(39).Visible = False
            End If
            DataGridView1.AutoResizeColumns()
            ' Setting the width after AutoResizeColumns makes the fixed width of columns 5 to 35
            ' replace the automatic sizing.
            For i = 5 To 35
                DataGridView1.Columns(i).Width = 28
            Next
            colora()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Doubles each apostrophe so the value can sit inside a single-quoted SQL literal. A Nothing
    ''' argument throws.
    ''' </summary>
    Private Shared Function Letterale(valore As String) As String
        Return valore.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Gives the rows alternating backgrounds, light blue on the first row and white on the second,
    ''' by switching att between two marker strings.
    ''' </summary>
    Sub colora()
        Dim Controllo As String = ""
        Dim att As Object = "Giallo"
        For Each row As System.Windows.Forms.DataGridViewRow In DataGridView1.Rows


            Controllo = row.Cells(1).Value.ToString

            If att = "Giallo" Then
                att = "Marron"
                row.DefaultCellStyle.BackColor = Color.LightBlue
            Else
                att = "Giallo"
                row.DefaultCellStyle.BackColor = Color.White

            End If

        Next
    End Sub

    ''' <summary>
    ''' The form opens with the month and year already selected on Form1.
    ''' </summary>
    Private Sub Form76_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBox1.Text = Form1.ComboBox3.Text
        ComboBox2.Text = Form1.ComboBox2.Text
    End Sub

    ''' <summary>
    ''' Exports the loaded summary by showing SampleForm bound to the same data source. Any error
    ''' here is ignored without a message.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            If DataGridView1.Rows.Count = 0 Then
                MsgBox("Selezionare i dati prima di esportare")
            Else
                SampleForm.TextBox2.Text = "Eccedenze"
                SampleForm.Show()

                ' Binding after Show fills SampleForm's grid with the table that Button1 loaded.
                SampleForm.dataGridView.DataSource = DataGridView1.DataSource
                SampleForm.dataGridView.AutoResizeColumns(DataGridViewAutoSizeColumnsMode.AllCellsExceptHeader)
                ' Only the "valnora" option gets short headers and the same column reordering as
                ' this form's grid; otherwise SampleForm keeps the table's own column names.
                If Form1.Opzione = "valnora" Then
                    SampleForm.dataGridView.Columns(36).HeaderText = "ECC"
                    SampleForm.dataGridView.Columns(37).HeaderText = "ORD"
                    SampleForm.dataGridView.Columns(38).HeaderText = "STR"
                    SampleForm.dataGridView.Columns(39).HeaderText = "TOT"
                    SampleForm.dataGridView.Columns(36).DisplayIndex = 38
                    SampleForm.dataGridView.Columns(37).DisplayIndex = 36
                    SampleForm.dataGridView.Columns(38).DisplayIndex = 37
                End If

                SampleForm.Focus()
            End If
        Catch ex As Exception

        End Try
    End Sub


End Class
