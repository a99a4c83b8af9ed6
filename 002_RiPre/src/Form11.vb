''' <summary>
''' Keeps the Straordinari overtime bands, one row per band with a Qualifica, a rate
''' (Maggiorazione), an hours type, a day type and optional limits. Loading fills the three combo
''' boxes and the grid. Clicking a grid row copies the band into the fields and stores its rowid in
''' riga, the state that Button3 and Button2 read: an empty riga makes Button3 insert and Button2
''' refuse, while a set riga makes them update or delete that row. pulisci empties riga again. A
''' double-click hands the band's description back to Form2 when TextBox4 carries a selection mode.
''' </summary>
Public Class Form11

    ' rowid of the band shown in the fields (Straordinari has no ID column); "" for a new band.
    Private riga As String = ""

    Private Sub Form11_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The overtime chain reads the bands of an employee's Qualifica with TipoOre 'ordinarie' or
        ' 'straordinarie', and column 4 as 'lavorativo' or 'festivo'.
        ComboBox2.Items.AddRange({"ordinarie", "straordinarie"})
        ComboBox3.Items.AddRange({"", "lavorativo", "festivo"})
        Try
            ' If this query fails the error is swallowed, and ComboBox1 stays empty but its text
            ' can still be typed.
            Dim ds As DataSet = GestioneDB.Seleziona("SELECT Descrizione FROM Qualifica ORDER BY Descrizione", Form1.PercorsoDatabase, "")
            For Each r As DataRow In ds.Tables(0).Rows
                ComboBox1.Items.Add(r(0).ToString)
            Next
        Catch ex As Exception

        End Try
        caricastraordinari()
    End Sub

    Sub caricastraordinari()
        Try
            ' Selecting rowid before * puts it in column 0, so each table column sits one cell to
            ' the right in the grid; within a Qualifica the highest Maggiorazione comes first.
            Dim ds As DataSet = GestioneDB.Seleziona("SELECT rowid, * FROM Straordinari ORDER BY Qualifica, Maggiorazione DESC", Form1.PercorsoDatabase, "")
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.Columns(0).Visible = False
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception

        End Try
    End Sub

    Sub pulisci()
        ' An empty riga makes the next save an INSERT and stops Button2 from deleting.
        riga = ""
        ComboBox1.Text = ""
        TextBox1.Text = ""
        TextBox2.Text = ""
        ComboBox2.SelectedIndex = -1
        ' ComboBox3 has an "" item, so this text matches the entry for no day type.
        ComboBox3.Text = ""
        TextBox3.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        pulisci()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' riga is set only by a click on a grid row, so typing into the fields alone is not enough
        ' to delete.
        If riga = "" Then
            MsgBox("E' necessario selezionare una riga prima di effettuare una cancellazione")
            Exit Sub
        End If
        If MsgBox("Confermi la cancellazione?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Try
                ' The row is matched by rowid, because the table has no key column of its own.
                Form1.AggiornaParametri("DELETE FROM Straordinari WHERE rowid = @riga", "@riga", riga)
                pulisci()
                caricastraordinari()
            Catch ex As Exception
                MsgBox("errore " & ex.Message)
            End Try
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Only these four fields are required; the day type, limits, threshold and window may stay
        ' empty.
        If ComboBox1.Text = "" Or TextBox1.Text = "" Or TextBox2.Text = "" Or ComboBox2.Text = "" Then
            MsgBox("Compilare qualifica, descrizione, maggiorazione e tipo ore")
            Exit Sub
        End If
        ' The rate is checked before CDbl, so a value such as "abc" is refused here instead of
        ' throwing inside the Try.
        If Not IsNumeric(TextBox2.Text) Then
            MsgBox("Inserire un valore numerico nella maggiorazione")
            Exit Sub
        End If
        Try
            ' Limits, threshold and window are written as "" when empty: the chain compares them
            ' with "" and a NULL would throw there.
            Dim parametri As New List(Of Object) From {"@qual", ComboBox1.Text, "@descr", TextBox1.Text, "@magg", CDbl(TextBox2.Text), "@tipoore", ComboBox2.Text, "@tipogiorno", ComboBox3.Text,
                "@max", TextBox3.Text, "@soglia", TextBox5.Text, "@inizio", TextBox6.Text, "@fine", TextBox7.Text}
            If riga = "" Then
                Form1.AggiornaParametri("INSERT INTO Straordinari (Qualifica, Descrizione, Maggiorazione, TipoOre, TipoGiorno, OreMassime, OreSoglia, Inizio, Fine) VALUES (@qual, @descr, @magg, @tipoore, @tipogiorno, @max, @soglia, @inizio, @fine)", parametri.ToArray())
            Else
                ' The parameters alternate between name and value, so the rowid pair goes at the
                ' end, where only the UPDATE uses it.
                parametri.AddRange({"@riga", riga})
                Form1.AggiornaParametri("UPDATE Straordinari SET Qualifica = @qual, Descrizione = @descr, Maggiorazione = @magg, TipoOre = @tipoore, TipoGiorno = @tipogiorno, OreMassime = @max, OreSoglia = @soglia, Inizio = @inizio, Fine = @fine WHERE rowid = @riga", parametri.ToArray())
            End If
            ' The grid is reloaded, so a newly inserted band gets its rowid from the grid the next
            ' time it is clicked.
            pulisci()
            caricastraordinari()
        Catch ex As Exception
            MsgBox("errore " & ex.Message)
        End Try
    End Sub

    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        ' Cell 0 is the rowid, then the table's columns in order.
        Dim celle As DataGridViewCellCollection = DataGridView1.SelectedRows(0).Cells
        ' A NULL column gives DBNull, whose ToString is "", so empty columns come back as empty
        ' fields.
        riga = celle(0).Value.ToString
        ComboBox1.Text = celle(1).Value.ToString
        TextBox1.Text = celle(2).Value.ToString
        TextBox2.Text = celle(3).Value.ToString
        ComboBox2.Text = celle(4).Value.ToString
        ComboBox3.Text = celle(5).Value.ToString
        TextBox3.Text = celle(6).Value.ToString
        TextBox5.Text = celle(7).Value.ToString
        TextBox6.Text = celle(8).Value.ToString
        TextBox7.Text = celle(9).Value.ToString
    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        ' Opened by Form2's hidden "Seleziona" buttons: "1" (Button8) fills TB8, "2" (Button7)
        ' fills TB9, each with the band's description.
        If TextBox4.Text = "1" Then
            Form2.TB8.Text = DataGridView1.SelectedRows(0).Cells(2).Value.ToString
            Me.Close()
        ElseIf TextBox4.Text = "2" Then
            Form2.TB9.Text = DataGridView1.SelectedRows(0).Cells(2).Value.ToString
            Me.Close()
        End If
    End Sub

End Class
