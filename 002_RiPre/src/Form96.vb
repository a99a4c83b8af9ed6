''' <summary>
''' Maintains LivelliAlfanumerici, a table holding an ID and a description. A grid click copies the
''' chosen row into the two boxes. Button3 inserts a new level when the ID box is empty and
''' otherwise rewrites that ID's description. Button2 deletes the picked ID after a Yes/No
''' confirmation. Button1 only clears the boxes. Each successful change clears both boxes and
''' reloads the grid, so the grid always reflects the table. Load errors are swallowed and leave the
''' grid empty, while change errors are shown with their message.
''' </summary>
Public Class Form96

    Private Sub Form96_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        caricalivelli()
    End Sub

    ''' <summary>
    ''' The levels of LivelliAlfanumerici, which the employees window (Form8) offers in its Livello
    ''' list when it opens.
    ''' </summary>
    Sub caricalivelli()
        Try
            Dim ds As DataSet = GestioneDB.Seleziona("SELECT ID, Descrizione FROM LivelliAlfanumerici ORDER BY Descrizione", Form1.PercorsoDatabase, "")
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception

        End Try
    End Sub

    Sub pulisci()
        TextBox1.Text = ""
        TextBox2.Text = ""
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        pulisci()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The ID box is filled only by a grid click, so an empty box means no level is picked.
        If TextBox1.Text = "" Then
            MsgBox("E' necessario selezionare una riga prima di effettuare una cancellazione")
            Exit Sub
        End If
        If MsgBox("Confermi la cancellazione?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Try
                Form1.AggiornaParametri("DELETE FROM LivelliAlfanumerici WHERE ID = @id", "@id", TextBox1.Text)
                pulisci()
                caricalivelli()
            Catch ex As Exception
                MsgBox("errore " & ex.Message)
            End Try
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Only the description is required, because the ID either comes from the grid or is
        ' assigned by SQLite on insert.
        If TextBox2.Text = "" Then
            MsgBox("Compilare tutti i campi")
            Exit Sub
        End If
        Try
            ' An empty code box means a new level; SQLite gives it the next ID.
            If TextBox1.Text = "" Then
                Form1.AggiornaParametri("INSERT INTO LivelliAlfanumerici (Descrizione) VALUES (@descr)", "@descr", TextBox2.Text)
            Else
                ' An update keeps the ID and changes only the description.
                Form1.AggiornaParametri("UPDATE LivelliAlfanumerici SET Descrizione = @descr WHERE ID = @id", "@descr", TextBox2.Text, "@id", TextBox1.Text)
            End If
            pulisci()
            caricalivelli()
        Catch ex As Exception
            MsgBox("errore " & ex.Message)
        End Try
    End Sub

    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        ' Cells 0 and 1 follow the SELECT order: ID, Descrizione.
        TextBox1.Text = DataGridView1.SelectedRows(0).Cells(0).Value.ToString
        TextBox2.Text = DataGridView1.SelectedRows(0).Cells(1).Value.ToString
    End Sub

End Class
