Public Class Form67

End Class
