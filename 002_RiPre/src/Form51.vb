''' <summary>
''' Maintains the OrariAutomatici rows: two start and end pairs, a flag for each weekday, and Car.
''' The grid shows the table by ID. A click copies a row into the editors: Ora turns stored times
''' into HH:mm text, and each weekday cell ticks its box when it holds "x". Button3 writes the
''' editors back, with Giorno turning each box into "x" or empty. It inserts when TextBox1 is empty
''' and otherwise updates that ID; Button2 deletes that ID.
''' </summary>
Public Class Form51

    Private Sub Form51_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        aggiorna()
    End Sub

    Sub aggiorna()
        Try
            ' The indexes below and in DataGridView1_Click take the ID at 0, the times at 1 to 4,
            ' the weekdays at 5 to 11 and Car at 12.
            Dim ds As DataSet = GestioneDB.Seleziona("SELECT * FROM [OrariAutomatici] ORDER BY ID", Form1.PercorsoDatabase)
            DataGridView1.DataSource = ds.Tables(0)
            For i As Integer = 1 To 4
                DataGridView1.Columns(i).DefaultCellStyle.Format = "HH:mm"
            Next
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception
        End Try
    End Sub

    Sub pulisci()
        ' Emptying TextBox1 makes the next save an insert.
        TextBox1.Text = ""
        MaskedTextBox1.Text = ""
        MaskedTextBox2.Text = ""
        MaskedTextBox3.Text = ""
        MaskedTextBox4.Text = ""
        CheckBox1.Checked = False
        CheckBox2.Checked = False
        CheckBox3.Checked = False
        CheckBox4.Checked = False
        CheckBox5.Checked = False
        CheckBox6.Checked = False
        CheckBox7.Checked = False
        TextBox2.Text = ""
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        pulisci()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ' Without an ID nothing is deleted, and no message is shown.
            If TextBox1.Text <> "" Then
                If MsgBox("Confermi la cancellazione?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Form1.AggiornaParametri("DELETE FROM [OrariAutomatici] WHERE ID = @id", "@id", CInt(TextBox1.Text))
                    pulisci()
                    aggiorna()
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' An empty ID adds a row, otherwise the row with that ID is changed. Times are stored as
    ''' SQLite time() text (an empty box stores NULL); a ticked weekday is "x", as in OrariLavoro.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            ' One array serves both statements; the INSERT does not name @id, and the ticks become
            ' "x" or empty through Giorno.
            Dim valori() As Object = {"@inizio1", MaskedTextBox1.Text, "@fine1", MaskedTextBox2.Text, "@inizio2", MaskedTextBox3.Text, "@fine2", MaskedTextBox4.Text, _
                "@lu", Giorno(CheckBox1), "@ma", Giorno(CheckBox2), "@me", Giorno(CheckBox3), "@gi", Giorno(CheckBox4), _
                "@ve", Giorno(CheckBox5), "@sa", Giorno(CheckBox6), "@do", Giorno(CheckBox7), "@car", TextBox2.Text, "@id", TextBox1.Text}
            If TextBox1.Text = "" Then
                Form1.AggiornaParametri("INSERT INTO [OrariAutomatici] (inizio1, fine1, inizio2, fine2, Lu, Ma, Me, Gi, Ve, Sa, [Do], Car) " _
                    & "VALUES (time(@inizio1), time(@fine1), time(@inizio2), time(@fine2), @lu, @ma, @me, @gi, @ve, @sa, @do, @car)", valori)
            Else
                Form1.AggiornaParametri("UPDATE [OrariAutomatici] SET inizio1 = time(@inizio1), fine1 = time(@fine1), inizio2 = time(@inizio2), fine2 = time(@fine2), " _
                    & "Lu = @lu, Ma = @ma, Me = @me, Gi = @gi, Ve = @ve, Sa = @sa, [Do] = @do, Car = @car WHERE ID = @id", valori)
            End If
            pulisci()
            aggiorna()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A ticked box stores "x"; an unticked one stores an empty string, not NULL.
    ''' </summary>
    Private Function Giorno(ByVal casella As CheckBox) As String
        If casella.Checked Then Return "x"
        Return ""
    End Function

    ''' <summary>
    ''' A NULL gives an empty box; "13:00:00" comes back as "13:00".
    ''' </summary>
    Private Function Ora(ByVal valore As Object) As String
        If IsDBNull(valore) Then Return ""
        Return CDate(valore).ToString("HH:mm")
    End Function

    Private Sub DataGridView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.Click
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        Dim riga As DataGridViewRow = DataGridView1.SelectedRows(0)
        ' The ID goes to TextBox1, which turns Button3 into an update and lets Button2 delete.
        TextBox1.Text = riga.Cells(0).Value.ToString
        MaskedTextBox1.Text = Ora(riga.Cells(1).Value)
        MaskedTextBox2.Text = Ora(riga.Cells(2).Value)
        MaskedTextBox3.Text = Ora(riga.Cells(3).Value)
        MaskedTextBox4.Text = Ora(riga.Cells(4).Value)
        ' Only exactly "x" ticks a box; NULL or any other text leaves it unticked.
        CheckBox1.Checked = riga.Cells(5).Value.ToString = "x"
        CheckBox2.Checked = riga.Cells(6).Value.ToString = "x"
        CheckBox3.Checked = riga.Cells(7).Value.ToString = "x"
        CheckBox4.Checked = riga.Cells(8).Value.ToString = "x"
        CheckBox5.Checked = riga.Cells(9).Value.ToString = "x"
        CheckBox6.Checked = riga.Cells(10).Value.ToString = "x"
        CheckBox7.Checked = riga.Cells(11).Value.ToString = "x"
        ' For Car, a NULL becomes an empty box.
        TextBox2.Text = riga.Cells(12).Value.ToString
    End Sub

End Class
