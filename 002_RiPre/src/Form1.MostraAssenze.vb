Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assenze > Mostra assenze: the July-June absence summary, whose two years Form74 asks for
    ''' before Form75 shows it.
    ''' </summary>
    Private Sub MostraAssenzeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MostraAssenzeToolStripMenuItem.Click
        Form74.Show()
    End Sub

End Class
