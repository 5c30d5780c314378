Public Class frmsbtstokgrubu
End Class
