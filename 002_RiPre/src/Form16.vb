''' <summary>
''' Empty form class; it declares no members or handlers of its own.
''' </summary>
Public Class Form16

End Class
