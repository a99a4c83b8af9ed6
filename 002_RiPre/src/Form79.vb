''' <summary>
''' An empty form class, with no members, fields or event handlers.
''' </summary>
Public Class Form79

End Class
