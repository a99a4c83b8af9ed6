Public Class Form12

End Class
