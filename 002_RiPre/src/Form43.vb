''' <summary>
''' Shows meal-voucher totals per employee for one month of the selected company. The year and month
''' start from the main window's choice, and each change of either reruns aggiorna. Button1 copies
''' the grid, with its headers, widths and values, into SampleForm's grid under a title naming the
''' month.
''' </summary>
Public Class Form43

    Private Sub Form43_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ComboBox2 is the year and ComboBox3 the month, as the query's @anno and @mese show.
        ComboBox2.Text = Form1.ComboBox2.Text
        ComboBox3.Text = Form1.ComboBox3.Text
        aggiorna()
    End Sub

    ''' <summary>
    ''' One row per employee of the selected company with meal vouchers (Dipendenti.BuoniPasto
    ''' "Si") and a timecard in the month: the sum of the day vouchers in Cartellino.BuoniPasto.
    ''' </summary>
    Sub aggiorna()
        Try
            ' The INNER JOIN drops employees with no Cartellino row in the month. IFNULL turns a
            ' sum over only null vouchers into 0. An empty or non-numeric year or month makes CInt
            ' throw; the error is swallowed and the grid keeps its old data.
            Dim ds As DataSet = Form1.SelezionaParametri("SELECT Dipendenti.ID AS Codice, Dipendenti.Cognome || ' ' || Dipendenti.Nome AS Nominativo, " _
                & "IFNULL(SUM(Cartellino.BuoniPasto), 0) AS BuoniPasto FROM [Dipendenti] INNER JOIN [Cartellino] ON Cartellino.CodDip = Dipendenti.ID " _
                & "WHERE Cartellino.Anno = @anno AND Cartellino.Mese = @mese AND Dipendenti.BuoniPasto = 'Si' AND Dipendenti.Azienda = @azienda " _
                & "GROUP BY Dipendenti.ID ORDER BY Dipendenti.Cognome, Dipendenti.Nome", "@anno", CInt(ComboBox2.Text), "@mese", CInt(ComboBox3.Text), "@azienda", Form1.pivaSel)
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        aggiorna()
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        aggiorna()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        SampleForm.Show()
        SampleForm.dataGridView.Rows.Clear()
        SampleForm.dataGridView.Columns.Clear()
        SampleForm.TextBox2.Text = "Riepilogo buoni pasto " & ComboBox3.Text & "/" & ComboBox2.Text
        Dim i, j As Integer
        ' Each column is recreated with the same name and header, and made 4 pixels wider.
        For i = 0 To DataGridView1.ColumnCount - 1
            SampleForm.dataGridView.Columns.Add(DataGridView1.Columns(i).Name, DataGridView1.Columns(i).HeaderText)
            SampleForm.dataGridView.Columns(i).Width = DataGridView1.Columns(i).Width + 4
        Next

        For i = 0 To DataGridView1.RowCount - 1
            ' One row is added per source row, so Rows(i) in both grids refers to the same record.
            SampleForm.dataGridView.Rows.Add(1)
            For j = 0 To DataGridView1.Rows(i).Cells.Count - 1
                SampleForm.dataGridView.Rows(i).Cells(j).Value = DataGridView1.Rows(i).Cells(j).Value
            Next
        Next
        SampleForm.dataGridView.ColumnHeadersHeight = DataGridView1.ColumnHeadersHeight
    End Sub

End Class
