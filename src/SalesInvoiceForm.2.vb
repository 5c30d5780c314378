Partial Public Class SalesInvoiceForm
    Inherits System.Windows.Forms.Form

End Class
