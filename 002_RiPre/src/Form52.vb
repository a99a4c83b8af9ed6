Public Class Form52

End Class
