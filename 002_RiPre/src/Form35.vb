Public Class Form35

    ''' <summary>
    ''' Both lists hold the absence descriptions (Assenze column 1, the text Cartellino.Assenza1
    ''' holds) and an empty entry for none.
    ''' </summary>
    Private Sub Form35_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox1.Items.Clear()
        ComboBox2.Items.Clear()
        ComboBox1.Items.Add("")
        ComboBox2.Items.Add("")
        Dim ds As DataSet = GestioneDB.Seleziona("SELECT * FROM [Assenze] ORDER BY Descrizione", Form1.PercorsoDatabase)
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1
            ComboBox1.Items.Add(ds.Tables(0).Rows(i).Item(1).ToString)
            ComboBox2.Items.Add(ds.Tables(0).Rows(i).Item(1).ToString)
        Next
        ComboBox1.Text = Form1.AssGiorno
        ComboBox2.Text = Form1.AssPermesso
    End Sub

    ''' <summary>
    ''' AssenzePredefinite keeps one row (Giorno, Permesso), read at the start into AssGiorno and
    ''' AssPermesso.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            GestioneDB.Aggiorna("DELETE FROM [AssenzePredefinite]", Form1.PercorsoDatabase)
            Form1.AggiornaParametri("INSERT INTO [AssenzePredefinite] (Giorno, Permesso) VALUES (@giorno, @permesso)", "@giorno", ComboBox1.Text, "@permesso", ComboBox2.Text)
            Form1.AssGiorno = ComboBox1.Text
            Form1.AssPermesso = ComboBox2.Text
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
