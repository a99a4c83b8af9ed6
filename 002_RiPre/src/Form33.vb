Public Class Form33

End Class
