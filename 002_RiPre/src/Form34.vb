Public Class Form34

End Class
