Public Class Form25

    Private Sub Form25_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox2.Text = Form1.ComboBox2.Text
        ComboBox3.Text = Form1.ComboBox3.Text
        aggiorna()
    End Sub

    ''' <summary>
    ''' The plant hours of the month (ImpiantiOrari, filled by "Aggiorna Dati") of the employee
    ''' whose clock code (CodRilVir) is in TextBox1.
    ''' </summary>
    Sub aggiorna()
        Try
            Dim ds As DataSet = Form1.SelezionaParametri("SELECT Impianto, Nome, Giorno, Mese, Anno, entrata, uscita, OreLavorate FROM [ImpiantiOrari] " _
                & "WHERE CodDip = @coddip AND Anno = @anno AND Mese = @mese ORDER BY CAST(Giorno AS INTEGER), entrata", _
                "@coddip", TextBox1.Text, "@anno", ComboBox2.Text, "@mese", ComboBox3.Text)
            DataGridView1.DataSource = ds.Tables(0)
            DataGridView1.AutoResizeColumns()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Form8 in mode "3" writes the chosen employee's CodRilVir into TextBox1 and closes.
        Form8.Show()
        Form8.Focus()
        Form8.TextBox6.Text = "3"
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        aggiorna()
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        aggiorna()
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        aggiorna()
    End Sub

End Class
