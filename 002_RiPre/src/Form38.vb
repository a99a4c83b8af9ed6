Public Class Form38

    Private Sub Form38_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox1.Items.Clear()
        ComboBox2.Items.Clear()
        For Each elemento In Form1.ComboBox2.Items
            ComboBox1.Items.Add(elemento)
        Next
        For Each elemento In Form1.ComboBox3.Items
            ComboBox2.Items.Add(elemento)
        Next
        ComboBox1.Text = Form1.ComboBox2.Text
        ComboBox2.Text = Form1.ComboBox3.Text
    End Sub

    ''' <summary>
    ''' The month to fetch goes to the main window's year and month; its InOut shifts are brought
    ''' in (controllamensili), AggiornaElencoInOut sends it to InOut, and the report it writes
    ''' (Report.csv) is then imported.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form1.ComboBox2.Text = ComboBox1.Text
        Form1.ComboBox3.Text = ComboBox2.Text
        Form1.controllamensili()
        If Form1.AggiornaElencoInOut() Then
            Me.Close()
            Form1.ReportInOutScaricatoToolStripMenuItem.PerformClick()
        End If
    End Sub

End Class
