' Shows monthly total hours per plant and employee code for the chosen year and month, read from
' the ImpiantiTotali table. When that month has no stored totals, aggtot builds them by summing
' the H:MM hours of the month's ImpiantiOrari rows per plant and employee code pair, replacing any
' stored rows for that month; Button1 forces this rebuild. aggiorna reads the month's rows, then
' narrows them in memory with the RowFilter text that filtri builds from the three combo boxes.
' Button2 copies what the grid shows into SampleForm.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Public Class Form26
    ''' <summary>
    ''' Rows of the selected month's totals, the grid's data source, replaced on every refresh.
    ''' </summary>
    Dim dsopzioni As DataSet

    Dim database As String
    Dim nometabella As String
    ''' <summary>
    ''' RowFilter expression rebuilt by filtri before each use; empty means the grid shows the whole
    ''' table.
    ''' </summary>
    Dim filtro As String
    Private Sub Form26_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Year and month start from Form1's current selection.
        ComboBox2.Text = Form1.ComboBox2.Text
        ComboBox3.Text = Form1.ComboBox3.Text

        database = Form1.PercorsoDatabase
        nometabella = "ImpiantiTotali"

        ' Each plant is listed as "first column-second column"; filtri later matches on the first
        ' three characters of this text.
        Dim dsapp As DataSet = GestioneDB.Seleziona("SELECT * FROM [Impianti]", database, "")
        ComboBox1.Items.Clear()
        Dim i As Int16
        For i = 0 To dsapp.Tables(0).Rows.Count - 1
            ComboBox1.Items.Add(dsapp.Tables(0).Rows(i).Item(0).ToString & "-" & dsapp.Tables(0).Rows(i).Item(1).ToString)
        Next
        aggiorna()

    End Sub
    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a '...' SQL literal, e.g. a'b becomes a''b.
    ''' </summary>
    Private Function EscapeSql(ByVal valore As String) As String
        Return Replace(valore, "'", "''")
    End Function
    Sub aggiorna()
        ' Any exception here is swallowed, leaving the grid as it was.
        Try
            filtri()
            dsopzioni = GestioneDB.Seleziona("SELECT * FROM [ImpiantiTotali] WHERE Anno = '" & EscapeSql(ComboBox2.Text) & "' AND Mese = '" & EscapeSql(ComboBox3.Text) & "'", database, "")
            ' No stored totals for this month: build them, then read again. If year or month is
            ' empty aggtot does nothing, so the result stays empty.
            If dsopzioni.Tables(0).Rows.Count = 0 Then
                aggtot()
                dsopzioni = GestioneDB.Seleziona("SELECT * FROM [ImpiantiTotali] WHERE Anno = '" & EscapeSql(ComboBox2.Text) & "' AND Mese = '" & EscapeSql(ComboBox3.Text) & "'", database, "")
            End If
            ' The filter goes through a DataView, so only the view is narrowed and the loaded
            ' table stays whole.
            If filtro <> "" Then
                Dim dv1 As New DataView()
                dv1.Table = dsopzioni.Tables(0)
                dv1.RowFilter = filtro
                DataGridView1.DataSource = dv1
                DataGridView1.AutoResizeColumns()
            Else
                DataGridView1.DataSource = dsopzioni.Tables(0)
                DataGridView1.AutoResizeColumns()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Sub filtri()
        filtro = ""
        If ComboBox2.Text <> "" Then
            ' LIKE with % on both sides is a contains match, not an exact one.
            filtro &= "Anno like '%" & ComboBox2.Text & "%' AND "
        End If
        If ComboBox3.Text <> "" Then
            filtro &= "Mese like '%" & ComboBox3.Text & "%' AND "
        End If
        If ComboBox1.Text <> "" Then
            ' Math.Min keeps Substring from failing on texts shorter than three characters.
            filtro &= "Impianto like '%" & ComboBox1.Text.Substring(0, Math.Min(3, ComboBox1.Text.Length)) & "%' AND "
        End If

        If filtro <> "" Then
            ' Drops the trailing " AND " (five characters), e.g. "Anno like '%x%' AND " becomes
            ' "Anno like '%x%'".
            filtro = filtro.Substring(0, filtro.Length - 5)
        End If
    End Sub
    Sub aggtot()
        Try
            ' Both year and month are needed, otherwise nothing is deleted or inserted.
            If ComboBox2.Text <> "" And ComboBox3.Text <> "" Then
                Dim ds As DataSet = GestioneDB.Seleziona("SELECT * FROM [ImpiantiOrari] WHERE Anno = '" & EscapeSql(ComboBox2.Text) & "' AND Mese = '" & EscapeSql(ComboBox3.Text) & "'", database, "")

                Dim sqlstringdelete As String = "DELETE FROM [ImpiantiTotali] WHERE Anno = '" & EscapeSql(ComboBox2.Text) & "' AND Mese = '" & EscapeSql(ComboBox3.Text) & "'"
                ' Deleting first lets a rebuild replace the month's totals instead of duplicating
                ' them.
                GestioneDB.Aggiorna(sqlstringdelete, database, "")

                Dim iriga As Short
                Dim irigadestinazione As Short
                ' Slot 0 is never the end marker: the search below tests slot 0 and advances
                ' before checking for an empty key, so entries start at slot 1.
                Dim impTOT(10000, 3) As String ' impianto, numimpiantoore, ore
                Dim ore As Int16
                Dim min As Int16
                For iriga = 0 To ds.Tables(0).Rows.Count - 1

                    irigadestinazione = 0
                    ' Stops at the slot whose plant (column 1) and code (column 2) match this row,
                    ' or else at the first slot with an empty plant.
                    Do
                        If ds.Tables(0).Rows(iriga).Item(1).ToString = impTOT(irigadestinazione, 0) And ds.Tables(0).Rows(iriga).Item(2).ToString = impTOT(irigadestinazione, 1) Then
                            Exit Do
                        End If
                        irigadestinazione += 1
                    Loop Until impTOT(irigadestinazione, 0) = ""
                    ' A slot with no hours text is new, so it takes this row's values; its first
                    ' hours text is stored as read, without padding.
                    If impTOT(irigadestinazione, 2) = "" Then
                        impTOT(irigadestinazione, 0) = ds.Tables(0).Rows(iriga).Item(1).ToString
                        impTOT(irigadestinazione, 1) = ds.Tables(0).Rows(iriga).Item(2).ToString
                        impTOT(irigadestinazione, 2) = ds.Tables(0).Rows(iriga).Item(9).ToString
                        impTOT(irigadestinazione, 3) = ds.Tables(0).Rows(iriga).Item(3).ToString
                    Else
                        ' Empty or "0" hours add nothing to the total.
                        If ds.Tables(0).Rows(iriga).Item(9).ToString = "" Or ds.Tables(0).Rows(iriga).Item(9).ToString = "0" Then
                            impTOT(irigadestinazione, 2) = impTOT(irigadestinazione, 2)
                        Else
                            ' Hours are everything before the colon; minutes are exactly the two
                            ' characters after it.
                            ore = CInt(ds.Tables(0).Rows(iriga).Item(9).ToString.Substring(0, ds.Tables(0).Rows(iriga).Item(9).ToString.IndexOf(":")))
                            min = CInt(ds.Tables(0).Rows(iriga).Item(9).ToString.Substring(ds.Tables(0).Rows(iriga).Item(9).ToString.IndexOf(":") + 1, 2))

                            ' A stored "0" is read as 00:00 so it can be parsed like the others.
                            If impTOT(irigadestinazione, 2) = "0" Then
                                impTOT(irigadestinazione, 2) = "00:00"
                            End If
                            ore += CInt(impTOT(irigadestinazione, 2).Substring(0, impTOT(irigadestinazione, 2).IndexOf(":")))
                            min += CInt(impTOT(irigadestinazione, 2).Substring(impTOT(irigadestinazione, 2).IndexOf(":") + 1, 2))
                            ' Both minute parts are under 60, so one carry is enough: 07:45 plus
                            ' 2:30 gives 9 hours and 75 minutes, then 10:15.
                            If min >= 60 Then
                                min -= 60
                                ore += 1
                            End If

                            ' Hours and minutes are padded to two digits, e.g. 9 hours 5 minutes
                            ' becomes "09:05".
                            If ore.ToString.Length = 1 Then
                                impTOT(irigadestinazione, 2) = "0" & ore
                            Else
                                impTOT(irigadestinazione, 2) = ore
                            End If

                            If min.ToString.Length = 1 Then
                                impTOT(irigadestinazione, 2) += ":0" & min
                            Else
                                impTOT(irigadestinazione, 2) += ":" & min
                            End If
                        End If
                    End If
                Next
                ' Starts at slot 1 to match the search above and ends at the first slot with no
                ' plant.
                For iriga = 1 To 10000
                    If impTOT(iriga, 0) = "" Then
                        Exit For
                    End If

                    ' Slot columns map to Impianto, CodDip, TotaleOre, and the name (column 3 of
                    ' the source row) to Nome.
                    sqlstringdelete = "INSERT INTO ImpiantiTotali (Impianto, CodDip, Nome, Mese, anno, TotaleOre) VALUES ('" & EscapeSql(impTOT(iriga, 0)) & "', '" & EscapeSql(impTOT(iriga, 1)) & "', '" & EscapeSql(impTOT(iriga, 3)) & "', '" & EscapeSql(ComboBox3.Text) & "', '" & EscapeSql(ComboBox2.Text) & "', '" & EscapeSql(impTOT(iriga, 2)) & "')"
                    GestioneDB.Aggiorna(sqlstringdelete, database, "")
                Next
            End If
        Catch ex As Exception
            ' Unlike aggiorna, failures here are shown to the user.
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Totals are rebuilt before the refresh so the grid shows the new rows.
        aggtot()
        aggiorna()
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' Each change of year, month or plant reloads and refilters the grid.
        aggiorna()
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        aggiorna()
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        aggiorna()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Builds a copy of the visible grid in SampleForm, clearing its previous contents first.
        SampleForm.Show()
        SampleForm.dataGridView.Rows.Clear()
        SampleForm.dataGridView.Columns.Clear()
        Dim i, j As Integer
        For i = 0 To DataGridView1.ColumnCount - 1
            SampleForm.dataGridView.Columns.Add(DataGridView1.Columns(i).Name, DataGridView1.Columns(i).HeaderText)
            ' Each copied column is four pixels wider than its source.
            SampleForm.dataGridView.Columns(i).Width = DataGridView1.Columns(i).Width + 4
        Next

        For i = 0 To DataGridView1.RowCount - 1
            ' One empty row is added, then filled cell by cell at the same index i.
            SampleForm.dataGridView.Rows.Add(1)
            For j = 0 To DataGridView1.Rows(i).Cells.Count - 1
                SampleForm.dataGridView.Rows(i).Cells(j).Value = DataGridView1.Rows(i).Cells(j).Value
            Next
        Next
        SampleForm.dataGridView.ColumnHeadersHeight = DataGridView1.ColumnHeadersHeight
    End Sub
End Class
