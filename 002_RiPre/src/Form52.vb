Public Class Form52

    ''' <summary>
    ''' Form1.cancellatutto deletes the month and year chosen in the main window, for every company.
    ''' </summary>
    Private Sub Form52_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = "Cancella cartellini, orari mensili, presenze, riepiloghi e incongruenze del mese " & Form1.ComboBox3.Text & "/" & Form1.ComboBox2.Text _
            & " e i totali dell'anno " & Form1.ComboBox2.Text & ", di tutte le aziende."
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If MsgBox("Confermi la cancellazione dei dati del mese " & Form1.ComboBox3.Text & "/" & Form1.ComboBox2.Text & "?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            Form1.cancellatutto()
            ' The main window's grids are reloaded as a change of month reloads them.
            Form1.ComboBox3_SelectedIndexChanged(Form1.ComboBox3, EventArgs.Empty)
        End If
    End Sub

End Class
