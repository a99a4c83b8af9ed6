''' <summary>
''' Form class whose only member is ApriSito, a public method with no statements.
''' </summary>
Public Class Form19

    Public Sub ApriSito()

    End Sub

End Class
