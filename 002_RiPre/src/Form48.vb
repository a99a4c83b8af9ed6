''' <summary>
''' Edits the OrariMensili rows of the year and month taken from the main window. aggiorna lists the
''' schedule names in use and the month's rows, and a grid click copies a row into the editors. The
''' save and delete buttons act on the row matched by the name, year, month and day in the boxes.
''' Saving deletes that row and inserts it again, so each name and day keeps one row. Each
''' successful save or delete, and each change of year or month, calls aggiorna again.
''' </summary>
Public Class Form48

    Private Sub Form48_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox2.Text = Form1.ComboBox2.Text
        ComboBox3.Text = Form1.ComboBox3.Text
        ' aggiorna reads the year and month from ComboBox2 and ComboBox3, so they are copied
        ' before it runs.
        aggiorna()
    End Sub

    ''' <summary>
    ''' Lists the month's OrariMensili rows and the schedule names already in use.
    ''' </summary>
    Sub aggiorna()
        Try
            ' Cleared first, because aggiorna runs after every save and every change of month and
            ' would otherwise add the names again.
            ComboBox1.Items.Clear()
            ' DISTINCT runs over the whole table, so names used in any month are offered, not only
            ' this month's.
            Dim dsnomi As DataSet = GestioneDB.Seleziona("SELECT DISTINCT Descrizione FROM [OrariMensili] ORDER BY Descrizione", Form1.PercorsoDatabase)
            For i As Integer = 0 To dsnomi.Tables(0).Rows.Count - 1
                ComboBox1.Items.Add(dsnomi.Tables(0).Rows(i).Item(0).ToString)
            Next
            ' An empty or non-numeric year or month makes CInt throw; the empty Catch then leaves
            ' the grid showing what it showed before.
            Dim ds As DataSet = Form1.SelezionaParametri("SELECT * FROM [OrariMensili] WHERE Anno = @anno AND Mese = @mese ORDER BY Descrizione, Giorno", "@anno", CInt(ComboBox2.Text), "@mese", CInt(ComboBox3.Text))
            DataGridView1.DataSource = ds.Tables(0)
            ' Indexes 6 to 9 are the four time columns, the same cells DataGridView1_Click reads
            ' back through Ora.
            For i As Integer = 6 To 9
                DataGridView1.Columns(i).DefaultCellStyle.Format = "HH:mm"
            Next
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' One row per schedule name and day, as the readers expect: Form1.OrarioMensile and the
    ''' import take the day's times from columns 6 to 9 (a time, or empty for no shift) and, for a
    ''' day with no times, the hours in column 10. The times are stored as SQLite time() text
    ''' ("07:30:00"), which the readers get back as dates; an empty box stores NULL.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Dim anno As Integer = CInt(ComboBox2.Text)
            Dim mese As Integer = CInt(ComboBox3.Text)
            Dim giorno As Integer = CInt(TextBox1.Text)
            Dim gset As String = Form1.GiornoSettimana(giorno, mese, anno)
            ' Removing the row first makes the button a replace: saving the same name and day
            ' twice leaves one row, not two.
            Form1.AggiornaParametri("DELETE FROM [OrariMensili] WHERE Descrizione = @descrizione AND Anno = @anno AND Mese = @mese AND Giorno = @giorno", _
                "@descrizione", ComboBox1.Text, "@anno", anno, "@mese", mese, "@giorno", giorno)
            Form1.AggiornaParametri("INSERT INTO [OrariMensili] (Descrizione, Anno, Mese, Giorno, G_Set, inizio1, fine1, inizio2, fine2, Ore, Car) " _
                & "VALUES (@descrizione, @anno, @mese, @giorno, @gset, time(@inizio1), time(@fine1), time(@inizio2), time(@fine2), @ore, @car)", _
                "@descrizione", ComboBox1.Text, "@anno", anno, "@mese", mese, "@giorno", giorno, "@gset", gset, _
                "@inizio1", MaskedTextBox1.Text, "@fine1", MaskedTextBox2.Text, "@inizio2", MaskedTextBox3.Text, "@fine2", MaskedTextBox4.Text, _
                "@ore", TextBox2.Text, "@car", TextBox3.Text)
            aggiorna()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            If MsgBox("Confermi la cancellazione?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The row is matched by the boxes' name, year, month and day, not by the grid's
                ' selection; if nothing matches, nothing is deleted.
                Form1.AggiornaParametri("DELETE FROM [OrariMensili] WHERE Descrizione = @descrizione AND Anno = @anno AND Mese = @mese AND Giorno = @giorno", _
                    "@descrizione", ComboBox1.Text, "@anno", CInt(ComboBox2.Text), "@mese", CInt(ComboBox3.Text), "@giorno", CInt(TextBox1.Text))
                aggiorna()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub DataGridView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.Click
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        Dim riga As DataGridViewRow = DataGridView1.SelectedRows(0)
        ' In the SELECT * layout, cell 1 is Descrizione and cell 4 is Giorno; cells 10 and 11 are
        ' Ore and Car, where ToString on a NULL gives an empty box.
        ComboBox1.Text = riga.Cells(1).Value.ToString
        TextBox1.Text = riga.Cells(4).Value.ToString
        MaskedTextBox1.Text = Ora(riga.Cells(6).Value)
        MaskedTextBox2.Text = Ora(riga.Cells(7).Value)
        MaskedTextBox3.Text = Ora(riga.Cells(8).Value)
        MaskedTextBox4.Text = Ora(riga.Cells(9).Value)
        TextBox2.Text = riga.Cells(10).Value.ToString
        TextBox3.Text = riga.Cells(11).Value.ToString
    End Sub

    ''' <summary>
    ''' A NULL gives an empty box; a stored "07:30:00" goes through CDate and comes back as "07:30"
    ''' for the masked boxes.
    ''' </summary>
    Private Function Ora(ByVal valore As Object) As String
        If IsDBNull(valore) Then Return ""
        Return CDate(valore).ToString("HH:mm")
    End Function

    ''' <summary>
    ''' The year or month has changed, so the names and the grid are reloaded for the new month.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        aggiorna()
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        aggiorna()
    End Sub

End Class
