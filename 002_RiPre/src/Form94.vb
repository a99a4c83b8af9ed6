Public Class Form94

End Class
