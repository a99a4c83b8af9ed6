''' <summary>
''' Maintains the Inail positions, each a PosInail code tied to a company's P.IVA, and keeps the
''' main window's position list in step. Rows are identified by SQLite's rowid, which riga holds
''' after a grid click. Button3 inserts when riga is empty and updates otherwise, Button2 deletes by
''' riga, and Button1 clears it. Each successful save or delete reloads the grid and then refills
''' the main window's list through aggiornaprincipale.
''' </summary>
Public Class Form7

    ' rowid of the position shown in the fields (Inail has no ID column); "" for a new position.
    Private riga As String = ""

    Private Sub Form7_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        caricaposizioni()
        ' The company list offers the P.IVA codes of Aziende; the company chosen in the main
        ' window is proposed.
        Try
            ' Errors while filling the list are swallowed. The main window's company is then set
            ' as text, even if it is not among the items.
            Dim ds As DataSet = GestioneDB.Seleziona("SELECT PartitaIva FROM Aziende ORDER BY PartitaIva", Form1.PercorsoDatabase, "")
            For Each r As DataRow In ds.Tables(0).Rows
                ComboBox1.Items.Add(r(0).ToString)
            Next
        Catch ex As Exception

        End Try
        ComboBox1.Text = Form1.pivaSel
    End Sub

    Sub caricaposizioni()
        Try
            ' rowid has to be selected explicitly. It is column 0, hidden, and DataGridView1_Click
            ' reads it by that position.
            Dim ds As DataSet = GestioneDB.Seleziona("SELECT rowid, PosInail, CodiceAzienda FROM Inail ORDER BY CodiceAzienda, PosInail", Form1.PercorsoDatabase, "")
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.Columns(0).Visible = False
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception

        End Try
    End Sub

    Sub pulisci()
        ' Emptying riga is what makes the next save an insert. ComboBox1 keeps its company for the
        ' next entry.
        riga = ""
        TextBox1.Text = ""
    End Sub

    ''' <summary>
    ''' The main window's Pos. Inail list (ComboBox5) is filled again for its company.
    ''' </summary>
    Sub aggiornaprincipale()
        ' The list is emptied first, so afterwards it shows only what AggQual adds.
        Form1.ComboBox5.Items.Clear()
        Form1.AggQual()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        pulisci()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If riga = "" Then
            MsgBox("E' necessario selezionare una riga prima di effettuare una cancellazione")
            Exit Sub
        End If
        If MsgBox("Confermi la cancellazione?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Try
                Form1.AggiornaParametri("DELETE FROM Inail WHERE rowid = @riga", "@riga", riga)
                pulisci()
                caricaposizioni()
                aggiornaprincipale()
            Catch ex As Exception
                MsgBox("errore " & ex.Message)
            End Try
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Both the position code and the company are required. The company may be typed, not only
        ' picked from the list.
        If TextBox1.Text = "" Or ComboBox1.Text = "" Then
            MsgBox("Compilare tutti i campi")
            Exit Sub
        End If
        Try
            ' riga is empty when no row has been clicked since the last clear.
            If riga = "" Then
                Form1.AggiornaParametri("INSERT INTO Inail (PosInail, CodiceAzienda) VALUES (@pos, @azienda)", "@pos", TextBox1.Text, "@azienda", ComboBox1.Text)
            Else
                Form1.AggiornaParametri("UPDATE Inail SET PosInail = @pos, CodiceAzienda = @azienda WHERE rowid = @riga", "@pos", TextBox1.Text, "@azienda", ComboBox1.Text, "@riga", riga)
            End If
            pulisci()
            caricaposizioni()
            aggiornaprincipale()
        Catch ex As Exception
            MsgBox("errore " & ex.Message)
        End Try
    End Sub

    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        ' Cells are read by position, following the SELECT order: rowid, PosInail, CodiceAzienda.
        riga = DataGridView1.SelectedRows(0).Cells(0).Value.ToString
        TextBox1.Text = DataGridView1.SelectedRows(0).Cells(1).Value.ToString
        ComboBox1.Text = DataGridView1.SelectedRows(0).Cells(2).Value.ToString
    End Sub

End Class
