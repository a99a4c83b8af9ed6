Public Class Form39

End Class
