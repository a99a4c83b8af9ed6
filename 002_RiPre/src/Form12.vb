''' <summary>
''' Keeps the Assenze absence types, keyed on a code typed by the user, with the totals available,
''' the monthly totals and an export code. The grid shows the table sorted by description, and a
''' click copies a row's five columns into TextBox1 to TextBox5 in the same order. Button3 looks the
''' code up to decide between UPDATE and INSERT. Button2 deletes whatever code is in TextBox1, and
''' Button1 clears the fields.
''' </summary>
Public Class Form12

    Private Sub Form12_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        caricaassenze()
    End Sub

    Sub caricaassenze()
        Try
            ' The column order here is the order that DataGridView1_Click copies into TextBox1 to
            ' TextBox5.
            Dim ds As DataSet = GestioneDB.Seleziona("SELECT ID, Descrizione, TotDisponibile, TotMese, CodiceEsportazione FROM Assenze ORDER BY Descrizione", Form1.PercorsoDatabase, "")
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception

        End Try
    End Sub

    Sub pulisci()
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox3.Text = ""
        TextBox4.Text = ""
        TextBox5.Text = ""
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        pulisci()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' The delete uses any code present in TextBox1, whether it came from a grid click or was
        ' typed.
        If TextBox1.Text = "" Then
            MsgBox("E' necessario selezionare una riga prima di effettuare una cancellazione")
            Exit Sub
        End If
        If MsgBox("Confermi la cancellazione?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Try
                Form1.AggiornaParametri("DELETE FROM Assenze WHERE ID = @id", "@id", TextBox1.Text)
                pulisci()
                caricaassenze()
            Catch ex As Exception
                MsgBox("errore " & ex.Message)
            End Try
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Only the code and description are required; the other three fields are saved as "" when
        ' empty.
        If TextBox1.Text = "" Or TextBox2.Text = "" Then
            MsgBox("Compilare codice e descrizione")
            Exit Sub
        End If
        Try
            ' The code is the key: an existing code is updated, a new one inserted.
            Dim parametri() As Object = {"@id", TextBox1.Text, "@descr", TextBox2.Text, "@disp", TextBox3.Text, "@mese", TextBox4.Text, "@esp", TextBox5.Text}
            ' An update happens only when exactly one row has this code; with no row the same
            ' parameter array feeds the INSERT.
            If Form1.SelezionaParametri("SELECT ID FROM Assenze WHERE ID = @id", "@id", TextBox1.Text).Tables(0).Rows.Count = 1 Then
                Form1.AggiornaParametri("UPDATE Assenze SET Descrizione = @descr, TotDisponibile = @disp, TotMese = @mese, CodiceEsportazione = @esp WHERE ID = @id", parametri)
            Else
                Form1.AggiornaParametri("INSERT INTO Assenze (ID, Descrizione, TotDisponibile, TotMese, CodiceEsportazione) VALUES (@id, @descr, @disp, @mese, @esp)", parametri)
            End If
            ' Clearing the fields and reloading the grid shows the saved row and leaves the form
            ' ready for a new code.
            pulisci()
            caricaassenze()
        Catch ex As Exception
            MsgBox("errore " & ex.Message)
        End Try
    End Sub

    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        ' NULL cells give "" through DBNull's ToString.
        TextBox1.Text = DataGridView1.SelectedRows(0).Cells(0).Value.ToString
        TextBox2.Text = DataGridView1.SelectedRows(0).Cells(1).Value.ToString
        TextBox3.Text = DataGridView1.SelectedRows(0).Cells(2).Value.ToString
        TextBox4.Text = DataGridView1.SelectedRows(0).Cells(3).Value.ToString
        TextBox5.Text = DataGridView1.SelectedRows(0).Cells(4).Value.ToString
    End Sub

End Class
