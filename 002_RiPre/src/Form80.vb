Public Class Form80

End Class
