Public Class WarehouseTableForm
End Class
