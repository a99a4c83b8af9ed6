Public Class Form6

End Class
