Public Class Registr

    ''' <summary>
    ''' The trial is over and no key can be entered here (it comes as sb.txt): closing ends the program.
    ''' </summary>
    Private Sub Registr_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        End
    End Sub

End Class
