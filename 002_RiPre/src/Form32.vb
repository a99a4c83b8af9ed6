Public Class Form32

End Class
