Public Class Form89

End Class
