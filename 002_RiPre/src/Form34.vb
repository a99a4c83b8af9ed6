''' <summary>
''' Edits the Causali table of causes, each a Codice with a description and a sign. aggiorna loads
''' every cause into the grid, and a click on a row copies its three values into the fields. Save
''' updates the row with that Codice, or adds one when the Codice is new. Delete removes the row
''' with the Codice in TextBox1. After each successful change the grid is read again, so what it
''' shows matches the table.
''' </summary>
Public Class Form34

    Private Sub Form34_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        aggiorna()
    End Sub

    ''' <summary>
    ''' The causes (Causali: Codice, Descrizione, Segno) that the employees' StoricoCausali rows
    ''' refer to by Codice; Form37 shows them beside each row.
    ''' </summary>
    Sub aggiorna()
        ' If the query fails, the grid keeps its old contents and no message is shown.
        Try
            Dim ds As DataSet = GestioneDB.Seleziona("SELECT Codice, Descrizione, Segno FROM [Causali] ORDER BY Codice", Form1.PercorsoDatabase, "")
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        TextBox1.Text = ""
        TextBox2.Text = ""
        ' SelectedIndex -1 clears the chosen sign as well as the combo's text.
        ComboBox1.SelectedIndex = -1
        TextBox1.Focus()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The Codice comes from a grid click or from typing. A Codice that is not in the table
        ' deletes nothing and raises no error.
        If TextBox1.Text = "" Then
            MsgBox("E' necessario selezionare una riga prima di effettuare una cancellazione")
            Exit Sub
        End If
        If MsgBox("Confermi la cancellazione?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Try
                Form1.AggiornaParametri("DELETE FROM [Causali] WHERE Codice = @codice", "@codice", TextBox1.Text)
                ' Clears the fields so the deleted Codice is not saved again by mistake.
                Button1.PerformClick()
                aggiorna()
            Catch ex As Exception
                MsgBox("errore " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A code already in the table gets the new description and sign, another code is added. All
    ''' three columns are NOT NULL.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If TextBox1.Text = "" Or TextBox2.Text = "" Or ComboBox1.Text = "" Then
            MsgBox("Compilare tutti i campi")
            Exit Sub
        End If
        Try
            ' Whether Codice exists decides the statement. For example, if "F1" is already
            ' present, only its description and sign are overwritten; if it is absent, a new row
            ' is inserted.
            If Form1.SelezionaParametri("SELECT Codice FROM [Causali] WHERE Codice = @codice", "@codice", TextBox1.Text).Tables(0).Rows.Count > 0 Then
                Form1.AggiornaParametri("UPDATE [Causali] SET Descrizione = @descrizione, Segno = @segno WHERE Codice = @codice", _
                                        "@descrizione", TextBox2.Text, "@segno", ComboBox1.Text, "@codice", TextBox1.Text)
            Else
                Form1.AggiornaParametri("INSERT INTO [Causali] (Codice, Descrizione, Segno) VALUES (@codice, @descrizione, @segno)", _
                                        "@codice", TextBox1.Text, "@descrizione", TextBox2.Text, "@segno", ComboBox1.Text)
            End If
            aggiorna()
        Catch ex As Exception
            MsgBox("errore " & ex.Message)
        End Try
    End Sub

    Private Sub DataGridView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.Click
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        ' The cells follow the SELECT order: Codice, Descrizione, Segno.
        TextBox1.Text = DataGridView1.SelectedRows(0).Cells(0).Value.ToString
        TextBox2.Text = DataGridView1.SelectedRows(0).Cells(1).Value.ToString
        ComboBox1.Text = DataGridView1.SelectedRows(0).Cells(2).Value.ToString
    End Sub

End Class
