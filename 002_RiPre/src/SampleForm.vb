Public Class SampleForm

    Public orrizontale As Boolean = False

    Public Sub stampiamo()

    End Sub

End Class
