''' <summary>
''' Windows form whose Load event handler is empty, so loading adds no behavior.
''' </summary>
Public Class Form13

    Private Sub Form13_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
