Public Class Registr

End Class
