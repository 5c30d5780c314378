Public Class rpaylikalissatis
End Class
