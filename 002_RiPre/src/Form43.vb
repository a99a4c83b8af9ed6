Public Class Form43

End Class
