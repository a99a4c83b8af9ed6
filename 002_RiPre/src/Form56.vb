Public Class Form56

End Class
