''' <summary>
''' Maintains the OrariLavoro work schedules. The grid lists every row, and a click copies the
''' selected row into the text boxes. Button3 inserts or updates from those boxes, Button2 deletes
''' by the ID in TextBox1, and Button1 clears everything. caselle fixes which boxes match table
''' columns 1 to 11, for both the grid click and pulisci. The four times are saved through orario as
''' date-time text. A double-click hands the chosen schedule back to Form2 or Form8, depending on
''' the mode in TextBox4.
''' </summary>
Public Class Form6

    Private Sub Form6_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        caricaorari()
    End Sub

    Sub caricaorari()
        ' Errors are swallowed, so a failed load leaves the grid as it was.
        Try
            Dim ds As DataSet = GestioneDB.Seleziona("SELECT * FROM OrariLavoro ORDER BY ID", Form1.PercorsoDatabase, "")
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception

        End Try
    End Sub

    Sub pulisci()
        For Each t As TextBox In caselle()
            t.Text = ""
        Next
        TextBox1.Text = ""
        TextBox2.Text = ""
        TextBox15.Text = ""
    End Sub

    ' inizio1, fine1, inizio2, fine2, then Lu..Do: columns 1 to 11 of OrariLavoro, in order.
    Function caselle() As TextBox()
        ' DataGridView1_Click fills these boxes by position and treats the first four as times, so
        ' reordering this array reshuffles the fields.
        Return {TextBox3, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9, TextBox10, TextBox11, TextBox12, TextBox13, TextBox14}
    End Function

    ''' <summary>
    ''' The times are kept as "date time" text, which the readers split on the space and pass to
    ''' CDate (Form1.RicalcoloGiorno, Form1.CartelliniAutomatici, Form14): "08:00" becomes "30/12/1899 08:00:00". An empty box
    ''' stays empty (no second shift).
    ''' </summary>
    Function orario(ByVal testo As String) As String
        ' Returning "" for an empty box keeps an unused second shift empty instead of becoming
        ' midnight.
        If testo = "" Then Return ""
        ' TimeOfDay drops any date part of the input, and ToString uses the current culture's
        ' format. Text that CDate can't read throws, and Button3's catch reports it.
        Return Date.FromOADate(0).Add(CDate(testo).TimeOfDay).ToString
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        pulisci()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' TextBox1 holds an ID only after a grid click, since pulisci empties it.
        If TextBox1.Text = "" Then
            MsgBox("E' necessario selezionare una riga prima di effettuare una cancellazione")
            Exit Sub
        End If
        If MsgBox("Confermi la cancellazione?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Try
                Form1.AggiornaParametri("DELETE FROM OrariLavoro WHERE ID = @id", "@id", TextBox1.Text)
                pulisci()
                caricaorari()
            Catch ex As Exception
                MsgBox("errore " & ex.Message)
            End Try
        End If
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Only the description and the first shift's start and end are required. The second shift
        ' and the day fields may stay empty.
        If TextBox2.Text = "" Or TextBox3.Text = "" Or TextBox5.Text = "" Then
            MsgBox("Compilare la descrizione e il primo orario")
            Exit Sub
        End If
        ' TotSett is optional, but when given it must pass IsNumeric before the CDbl below.
        If TextBox15.Text <> "" And Not IsNumeric(TextBox15.Text) Then
            MsgBox("Inserire un valore numerico nelle ore settimanali")
            Exit Sub
        End If
        Try
            ' The values go as name/value pairs. An empty TotSett becomes DBNull, so the column is
            ' stored as NULL rather than 0.
            Dim parametri As New List(Of Object) From {"@descr", TextBox2.Text, "@inizio1", orario(TextBox3.Text), "@fine1", orario(TextBox5.Text), "@inizio2", orario(TextBox6.Text), "@fine2", orario(TextBox7.Text),
                "@lu", TextBox8.Text, "@ma", TextBox9.Text, "@me", TextBox10.Text, "@gi", TextBox11.Text, "@ve", TextBox12.Text, "@sa", TextBox13.Text, "@do", TextBox14.Text,
                "@tot", If(TextBox15.Text = "", DBNull.Value, CDbl(TextBox15.Text))}
            ' An empty code box means a new schedule; SQLite gives it the next ID.
            If TextBox1.Text = "" Then
                Form1.AggiornaParametri("INSERT INTO OrariLavoro (Descrizione, inizio1, fine1, inizio2, fine2, Lu, Ma, Me, Gi, Ve, Sa, Do, TotSett) VALUES (@descr, @inizio1, @fine1, @inizio2, @fine2, @lu, @ma, @me, @gi, @ve, @sa, @do, @tot)", parametri.ToArray())
            Else
                ' @id is appended only for the UPDATE, because the INSERT text has no such
                ' placeholder.
                parametri.AddRange({"@id", TextBox1.Text})
                Form1.AggiornaParametri("UPDATE OrariLavoro SET Descrizione = @descr, inizio1 = @inizio1, fine1 = @fine1, inizio2 = @inizio2, fine2 = @fine2, Lu = @lu, Ma = @ma, Me = @me, Gi = @gi, Ve = @ve, Sa = @sa, Do = @do, TotSett = @tot WHERE ID = @id", parametri.ToArray())
            End If
            ' Clearing and then reloading leaves no row selected, so the next save is an insert
            ' unless a row is clicked again.
            pulisci()
            caricaorari()
        Catch ex As Exception
            MsgBox("errore " & ex.Message)
        End Try
    End Sub

    Private Sub DataGridView1_Click(sender As Object, e As EventArgs) Handles DataGridView1.Click
        ' A click that leaves no row selected, such as a click on the header, changes nothing.
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        Dim celle As DataGridViewCellCollection = DataGridView1.SelectedRows(0).Cells
        TextBox1.Text = celle("ID").Value.ToString
        TextBox2.Text = celle("Descrizione").Value.ToString
        TextBox15.Text = celle("TotSett").Value.ToString
        Dim i As Integer = 1
        For Each t As TextBox In caselle()
            ' celle(i) is positional: cell 0 is ID, which is why i starts at 1.
            t.Text = celle(i).Value.ToString
            ' The four times show only their part after the space.
            If i <= 4 Then t.Text = t.Text.Substring(t.Text.IndexOf(" ") + 1)
            i += 1
        Next
    End Sub

    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' With no selected row, or with TextBox4 neither "1" nor "2", a double-click leaves the
        ' window open and changes nothing.
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        Dim celle As DataGridViewCellCollection = DataGridView1.SelectedRows(0).Cells
        ' "1": opened by Form2's "Seleziona", the code becomes the default schedule of the
        ' settings. "2": opened by Form8's "Seleziona", the employee gets the code and its name.
        If TextBox4.Text = "1" Then
            Form2.TB5.Text = celle("ID").Value.ToString
            Me.Close()
        ElseIf TextBox4.Text = "2" Then
            Form8.TextBox5.Text = celle("ID").Value.ToString
            Form8.TextBox36.Text = celle("Descrizione").Value.ToString
            Me.Close()
        End If
    End Sub

End Class
