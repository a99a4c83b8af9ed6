Public Class Form21

End Class
