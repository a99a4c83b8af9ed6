''' <summary>
''' Keeps the Impianti list of plants, three-character codes with a description. aggiorna reloads
''' the grid after every change. A grid click copies the code and description into the two fields.
''' Button3 updates or inserts depending on whether the code exists, Button2 deletes by code, and
''' Button1 clears the fields for a new entry.
''' </summary>
Public Class Form24

    Private Sub Form24_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        aggiorna()
    End Sub

    ''' <summary>
    ''' The plants list, Impianti (Codice, Descrizione), which Form26 shows as "code-name".
    ''' </summary>
    Sub aggiorna()
        Try
            ' Rows are sorted by code; a read error leaves the grid as it was.
            Dim ds As DataSet = GestioneDB.Seleziona("SELECT Codice, Descrizione FROM [Impianti] ORDER BY Codice", Form1.PercorsoDatabase, "")
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TextBox1.Text = ""
        TextBox2.Text = ""
        ' Focus goes to the code field, which is the key for the next save.
        TextBox1.Focus()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If TextBox1.Text = "" Then
            MsgBox("E' necessario selezionare una riga prima di effettuare una cancellazione")
            Exit Sub
        End If
        If MsgBox("Confermi la cancellazione?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Try
                ' The code in TextBox1 is deleted whether it came from the grid or was typed.
                Form1.AggiornaParametri("DELETE FROM [Impianti] WHERE Codice = @codice", "@codice", TextBox1.Text)
                TextBox1.Text = ""
                TextBox2.Text = ""
                aggiorna()
            Catch ex As Exception
                MsgBox("errore " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A code already in the list gets the new description, another code is added. The code has
    ''' three characters: the plant of a timecard (ImpiantiOrari.Impianto) and Form26's filter
    ''' take the first three.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' For example "AB" or "ABCD" is refused and "A01" is accepted; Or evaluates both
        ' conditions.
        If TextBox1.Text.Length <> 3 Or TextBox2.Text = "" Then
            MsgBox("Inserire un codice di 3 caratteri e la descrizione")
            Exit Sub
        End If
        Try
            ' An existing code only gets its description changed, so the code itself cannot be
            ' renamed here.
            If Form1.SelezionaParametri("SELECT Codice FROM [Impianti] WHERE Codice = @codice", "@codice", TextBox1.Text).Tables(0).Rows.Count > 0 Then
                Form1.AggiornaParametri("UPDATE [Impianti] SET Descrizione = @descrizione WHERE Codice = @codice", "@descrizione", TextBox2.Text, "@codice", TextBox1.Text)
            Else
                Form1.AggiornaParametri("INSERT INTO [Impianti] (Codice, Descrizione) VALUES (@codice, @descrizione)", "@codice", TextBox1.Text, "@descrizione", TextBox2.Text)
            End If
            ' Unlike a delete, the fields are not cleared, so saving again updates the same code.
            aggiorna()
        Catch ex As Exception
            MsgBox("errore " & ex.Message)
        End Try
    End Sub

    Private Sub DataGridView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.Click
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        TextBox1.Text = DataGridView1.SelectedRows(0).Cells(0).Value.ToString
        TextBox2.Text = DataGridView1.SelectedRows(0).Cells(1).Value.ToString
    End Sub

End Class
