''' <summary>
''' Maintains a table of holidays given as day and month only. Tabella names the table; Form87 sets
''' it in its constructor, before Load, so every query here uses the subclass's table. A grid click
''' copies ID, day and month into the three boxes. Button3 inserts when the ID box is empty and
''' updates that ID otherwise, and Button2 deletes it after confirmation. Each success clears the
''' boxes and reloads the grid.
''' </summary>
Public Class Form9

    ' The table this window keeps: Festivi, or FestiviCalnorix in Form87.
    Protected Tabella As String = "Festivi"

    Private Sub Form9_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        caricafestivi()
    End Sub

    Sub caricafestivi()
        Try
            ' SQL parameters cannot name a table, so Tabella is concatenated into the text. Values
            ' elsewhere go in as parameters.
            Dim ds As DataSet = GestioneDB.Seleziona("SELECT ID, Giorno, Mese FROM " & Tabella & " ORDER BY Mese, Giorno", Form1.PercorsoDatabase, "")
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception

        End Try
    End Sub

    Sub pulisci()
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        pulisci()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Only a grid click fills the ID box, so an empty box means no row has been picked.
        If TextBox1.Text = "" Then
            MsgBox("E' necessario selezionare una riga prima di effettuare una cancellazione")
            Exit Sub
        End If
        If MsgBox("Confermi la cancellazione?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Try
                Form1.AggiornaParametri("DELETE FROM " & Tabella & " WHERE ID = @id", "@id", TextBox1.Text)
                pulisci()
                caricafestivi()
            Catch ex As Exception
                MsgBox("errore " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The check joins day and month to the year 2000, a leap year, so 29/02 passes and 31/04
    ''' fails. IsDate reads the text in the current culture, which under Italian takes the day
    ''' first.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Holidays are day and month only, so they repeat every year; the readers match them as
        ' numbers (Giorno = 25 AND Mese = 12).
        If Not IsDate(TextBox2.Text & "/" & TextBox3.Text & "/2000") Then
            MsgBox("Inserire un giorno e un mese validi")
            Exit Sub
        End If
        Try
            ' An empty ID means a new holiday. Otherwise the row picked in the grid is rewritten
            ' in place.
            If TextBox1.Text = "" Then
                Form1.AggiornaParametri("INSERT INTO " & Tabella & " (Giorno, Mese) VALUES (@giorno, @mese)", "@giorno", CInt(TextBox2.Text), "@mese", CInt(TextBox3.Text))
            Else
                Form1.AggiornaParametri("UPDATE " & Tabella & " SET Giorno = @giorno, Mese = @mese WHERE ID = @id", "@giorno", CInt(TextBox2.Text), "@mese", CInt(TextBox3.Text), "@id", TextBox1.Text)
            End If
            pulisci()
            caricafestivi()
        Catch ex As Exception
            MsgBox("errore " & ex.Message)
        End Try
    End Sub

    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        ' Cells 0 to 2 follow the SELECT order: ID, Giorno, Mese.
        TextBox1.Text = DataGridView1.SelectedRows(0).Cells(0).Value.ToString
        TextBox2.Text = DataGridView1.SelectedRows(0).Cells(1).Value.ToString
        TextBox3.Text = DataGridView1.SelectedRows(0).Cells(2).Value.ToString
    End Sub

End Class
