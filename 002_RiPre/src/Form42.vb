Public Class Form42

End Class
