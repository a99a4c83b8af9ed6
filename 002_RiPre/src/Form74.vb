Public Class Form74

    ''' <summary>
    ''' Form75 reads the two years from this window (July-December of ComboBox1, January-June of
    ''' ComboBox2), so this one stays open behind it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form75.Show()
    End Sub

End Class
