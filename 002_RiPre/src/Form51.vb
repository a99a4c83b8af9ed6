Public Class Form51

End Class
