Public Class frmsbtstokaltgrubu
End Class
