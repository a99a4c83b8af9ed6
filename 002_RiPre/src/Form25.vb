Public Class Form25

End Class
