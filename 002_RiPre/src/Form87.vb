''' <summary>
''' The holidays of the "valtato" customer, kept in FestiviCalnorix (created at start for that
''' option; Festivi is emptied there), which AggiornaStraordinari6 reads: Form9's window on that
''' table.
''' </summary>
Public Class Form87
    Inherits Form9

    Public Sub New()
        MyBase.New()
        Tabella = "FestiviCalnorix"
        Name = "Form87"
    End Sub

End Class
