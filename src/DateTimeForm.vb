Public Class DateTimeForm
End Class
