Public Class Form50

End Class
