Public Class frmlstfaturaliste
    Public Sub baslikgoster()
    End Sub
End Class
