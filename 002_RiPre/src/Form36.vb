Public Class Form36

End Class
