Public Class Form42

    Private Sub Form42_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ds As DataSet = GestioneDB.Seleziona("SELECT * FROM [ImpBuoni] WHERE ID = 1", Form1.PercorsoDatabase)
        If ds.Tables(0).Rows.Count = 1 Then
            ComboBox1.Text = ds.Tables(0).Rows(0).Item(1).ToString
            TextBox1.Text = ds.Tables(0).Rows(0).Item(2).ToString
            TextBox2.Text = ds.Tables(0).Rows(0).Item(3).ToString
        End If
    End Sub

    ''' <summary>
    ''' The start reads the single ImpBuoni row by position: Attivi ("Si"/"No") into Buoni,
    ''' OreDaSuperare and Op1 through CDbl (decimal comma) into BuoniOre and BuoniOre2.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Dim ore As Double = CDbl(TextBox1.Text)
            Dim ore2 As Double = CDbl(TextBox2.Text)
            Form1.AggiornaParametri("UPDATE [ImpBuoni] SET Attivi = @attivi, OreDaSuperare = @ore, Op1 = @ore2 WHERE ID = 1", "@attivi", ComboBox1.Text, "@ore", TextBox1.Text, "@ore2", TextBox2.Text)
            Form1.Buoni = ComboBox1.Text
            Form1.BuoniOre = ore
            Form1.BuoniOre2 = ore2
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Class
