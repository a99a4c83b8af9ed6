Public Class Form44

End Class
