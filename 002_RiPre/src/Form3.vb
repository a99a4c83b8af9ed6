''' <summary>
''' Declares the form class Form3, which adds no code of its own.
''' </summary>
Public Class Form3

End Class
