Partial Class OrderInvoiceForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents vatModeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents shipmentDateButton As System.Windows.Forms.Button
End Class
