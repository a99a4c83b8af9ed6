Public Class Form23

End Class
