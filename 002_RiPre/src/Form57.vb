Public Class Form57

End Class
