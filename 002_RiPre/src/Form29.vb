Public Class Form29

    ''' <summary>
    ''' Saves the opening password asked by Form30 at every start; an empty one removes it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If TextBox1.Text <> TextBox2.Text Then
            MsgBox("Le due password non coincidono")
            Exit Sub
        End If
        System.IO.File.WriteAllText(Application.StartupPath & "\Password.txt", TextBox1.Text)
        MsgBox("Password salvata")
        Me.Close()
    End Sub

End Class
