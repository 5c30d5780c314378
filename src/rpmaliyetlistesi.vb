Public Class rpmaliyetlistesi
End Class
