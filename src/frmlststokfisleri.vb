Public Class frmlststokfisleri
    Public Sub baslikgoster()
    End Sub
End Class
