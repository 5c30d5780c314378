Public Class UnitForm
End Class
