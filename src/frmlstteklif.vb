Public Class frmlstteklif
    Public Sub baslikgoster()
    End Sub
End Class
