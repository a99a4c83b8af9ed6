''' <summary>
''' Maintains the list of sites in TimbraturaPersonalizzataSedeCalnorix. ComboBox1 offers the
''' distinct location descriptions, and DataGridView1 shows the sites already stored. Load fills
''' both controls. The add and delete buttons change the table using the combo's text, then call
''' caricasedi and caricatabell again so both controls match the database. Clicking a grid cell
''' copies that row's site back into the combo. Load and refresh errors are ignored silently, while
''' button errors are shown in a message box.
''' </summary>
Public Class Form83

    Private Sub Form83_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            caricasedi()
            caricatabell()
        Catch ex As Exception

        End Try
    End Sub
    Public Sub caricasedi()
        Try
            ' Cleared first because this runs again after every add or delete; without it, entries
            ' would pile up.
            ComboBox1.Items.Clear()
            Dim query As String = "Select distinct descrizione from location order by descrizione asc"
            Dim ds As New DataSet
            ds = GestioneDB.Seleziona(query, Form1.PercorsoDatabase, "")
            Dim y As Integer

            For y = 0 To ds.Tables(0).Rows.Count - 1
                ComboBox1.Items.Add(ds.Tables(0).Rows(y)(0).ToString)
            Next
        Catch ex As Exception

        End Try
    End Sub
    Public Sub caricatabell()
        Try

            Dim query As String = "Select sede from TimbraturaPersonalizzataSedeCalnorix order by sede asc"
            Dim ds As New DataSet
            ds = GestioneDB.Seleziona(query, Form1.PercorsoDatabase, "")
            ' Binding a fresh table replaces the grid contents, and AutoResizeColumns then fits
            ' the widths to the new values.
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()


        Catch ex As Exception

        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' An empty combo text does nothing. The text can be typed freely, so it need not be
            ' one of the listed locations.
            If ComboBox1.Text <> "" Then
                ' Doubling each apostrophe keeps a name such as O'Neil a valid literal: it becomes
                ' 'O''Neil'.
                Dim query As String = "Select * from TimbraturaPersonalizzataSedeCalnorix where sede = '" + ComboBox1.Text.Replace("'", "''") + "'"
                Dim ds As New DataSet
                ds = GestioneDB.Seleziona(query, Form1.PercorsoDatabase, "")
                ' Inserts only when no row matches, so pressing add twice for the same site still
                ' leaves one row.
                If ds.Tables(0).Rows.Count = 0 Then
                    Dim queryi As String = "Insert into TimbraturaPersonalizzataSedeCalnorix (sede) values ('" + ComboBox1.Text.Replace("'", "''") + "')"
                    GestioneDB.Aggiorna(queryi, Form1.PercorsoDatabase, "")
                End If
                Call caricasedi()
                Call caricatabell()

            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try

            If ComboBox1.Text <> "" Then
                ' Removes every row with that site. A name not in the table changes nothing, but
                ' both lists are still reloaded.
                Dim queryi As String = "Delete from TimbraturaPersonalizzataSedeCalnorix where sede ='" + ComboBox1.Text.Replace("'", "''") + "'"
                GestioneDB.Aggiorna(queryi, Form1.PercorsoDatabase, "")
                Call caricasedi()
                Call caricatabell()
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
        Try
            ' Uses the first selected row, not necessarily the clicked cell's row. If no row is
            ' selected, the index fails and the error is ignored, so the text stays as it was.
            ComboBox1.Text = DataGridView1.SelectedRows(0).Cells(0).Value.ToString
        Catch ex As Exception

        End Try
    End Sub
End Class
