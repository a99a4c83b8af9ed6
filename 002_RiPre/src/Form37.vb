Public Class Form37

End Class
