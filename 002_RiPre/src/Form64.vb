Public Class Form64

    Private Sub Form64_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        aggiorna()
    End Sub

    ''' <summary>
    ''' The job orders of Commesseorari (valnevia; also downloaded from InOut at start). Form8 reads
    ''' a job order by ID: its USC2 as the alerts' closing time, Ordinarie and OreSabato as the
    ''' hours of the work schedule it writes under the same ID.
    ''' </summary>
    Sub aggiorna()
        Try
            Dim ds As DataSet = GestioneDB.Seleziona("SELECT * FROM [Commesseorari] ORDER BY ID", Form1.PercorsoDatabase, "")
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception
        End Try
    End Sub

    ' Descrizione, ENT1, USC1, ENT2, USC2: columns 1 to 5 of Commesseorari, in order.
    Function caselle() As TextBox()
        Return {TextBox2, TextBox3, TextBox4, TextBox5, TextBox6}
    End Function

    Sub pulisci()
        TextBox1.Text = ""
        For Each t As TextBox In caselle()
            t.Text = ""
        Next
        TextBox7.Text = ""
        TextBox9.Text = ""
    End Sub

    Function numero(ByVal testo As String) As Object
        If testo = "" Then Return DBNull.Value
        Return CDbl(testo)
    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        pulisci()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If TextBox1.Text = "" Then
            MsgBox("E' necessario selezionare una riga prima di effettuare una cancellazione")
            Exit Sub
        End If
        If MsgBox("Confermi la cancellazione?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Try
                Form1.AggiornaParametri("DELETE FROM [Commesseorari] WHERE ID = @id", "@id", CInt(TextBox1.Text))
                pulisci()
                aggiorna()
            Catch ex As Exception
                MsgBox("errore " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Saves the job order, a new one (next ID) when none is selected. The hours are numbers:
    ''' Form8 writes them into the work schedule's days.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If TextBox2.Text = "" Then
            MsgBox("Inserire la descrizione della commessa")
            Exit Sub
        End If
        Try
            Dim parametri As New List(Of Object) From {"@descrizione", TextBox2.Text, "@ent1", TextBox3.Text, "@usc1", TextBox4.Text, "@ent2", TextBox5.Text, "@usc2", TextBox6.Text, _
                "@ordinarie", numero(TextBox7.Text), "@sabato", numero(TextBox9.Text)}
            If TextBox1.Text = "" Then
                Form1.AggiornaParametri("INSERT INTO [Commesseorari] (Descrizione, ENT1, USC1, ENT2, USC2, Ordinarie, OreSabato) VALUES (@descrizione, @ent1, @usc1, @ent2, @usc2, @ordinarie, @sabato)", parametri.ToArray())
            Else
                parametri.AddRange({"@id", CInt(TextBox1.Text)})
                Form1.AggiornaParametri("UPDATE [Commesseorari] SET Descrizione = @descrizione, ENT1 = @ent1, USC1 = @usc1, ENT2 = @ent2, USC2 = @usc2, Ordinarie = @ordinarie, OreSabato = @sabato WHERE ID = @id", parametri.ToArray())
            End If
            pulisci()
            aggiorna()
        Catch ex As Exception
            MsgBox("errore " & ex.Message)
        End Try
    End Sub

    Private Sub DataGridView1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.Click
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        Dim celle As DataGridViewCellCollection = DataGridView1.SelectedRows(0).Cells
        TextBox1.Text = celle("ID").Value.ToString
        Dim i As Integer = 1
        For Each t As TextBox In caselle()
            t.Text = celle(i).Value.ToString
            i += 1
        Next
        TextBox7.Text = celle("Ordinarie").Value.ToString
        TextBox9.Text = celle("OreSabato").Value.ToString
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If DataGridView1.SelectedRows.Count = 0 Then Exit Sub
        ' "1": opened by Form8's "Seleziona" (Button4) or "Selez." (Button6): the employee gets the
        ' job order as its fixed code (TextBox5, "Codice Commessa fisso" under valnevia) and its name.
        If TextBox8.Text = "1" Then
            Form8.TextBox5.Text = DataGridView1.SelectedRows(0).Cells("ID").Value.ToString
            Form8.TextBox36.Text = DataGridView1.SelectedRows(0).Cells("Descrizione").Value.ToString
            Me.Close()
        End If
    End Sub

End Class
