Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' "Importa dati da file", also clicked at start when AggAp is set and by Timer1: the clock
    ''' report import. Under Jalvizo the month comes from the day files that Form23 brings in.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Tipo = "Jalvizo" Or Tipo = "JalvizoIS" Then
            AggiornamentoDiverso()
        Else
            Button8_Click2(sender, e)
        End If
    End Sub

End Class
