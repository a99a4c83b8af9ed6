Public Class Form87

End Class
