Public Class CustomerListForm
    Public Sub caridoldur()
    End Sub
End Class
