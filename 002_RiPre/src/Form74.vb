Public Class Form74

End Class
