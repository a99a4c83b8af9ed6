Public Class Form46

End Class
