Public Class rpstokhareket
End Class
