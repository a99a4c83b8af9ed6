Public Class Form88

End Class
