Public Class Form77

    Public Sub caricaelenco()

    End Sub

End Class
