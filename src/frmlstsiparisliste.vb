Public Class frmlstsiparisliste
    Public Sub baslikgoster()
    End Sub
End Class
