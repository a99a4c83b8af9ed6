Public Class Form5

End Class
