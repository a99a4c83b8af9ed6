Public Class Form30

End Class
