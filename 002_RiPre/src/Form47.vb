''' <summary>
''' Declares a form with no members or handlers of its own.
''' </summary>
Public Class Form47

End Class
