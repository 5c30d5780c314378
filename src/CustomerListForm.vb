Imports System.Data.SqlClient
Public Class CustomerListForm
    Dim vtb As New veritabani

    ''' <summary>
    ''' Fills the list with the customers whose code or name starts with the search text. Errors
    ''' are swallowed, so frmtblkullanici can call it on the default instance while no list is
    ''' open.
    ''' </summary>
    Public Sub caridoldur()
        Try
            Dim dt = vtb.parametreliOku("select cari_id,carikodu,cariadi from view_cari where carikodu like @ara or cariadi like @ara", New SqlParameter("@ara", SqlDbType.NVarChar) With {.Value = txtara.Text & "%"})
            dgv_view_cari.DataSource = dt
        Catch ex As Exception

        End Try
    End Sub

    Private Sub CustomerListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        caridoldur()
    End Sub

    Private Sub txtara_TextChanged(sender As Object, e As EventArgs) Handles txtara.TextChanged
        caridoldur()
    End Sub

    Private Sub dgv_view_cari_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_view_cari.CellClick
        Try
            ' secim.Text is set by the opening screen and picks the form whose customer id
            ' receives the chosen row. "menu" and any unknown key do nothing and leave the list
            ' open.
            Dim hedef As TextBox = Nothing
            Select Case secim.Text
                Case "stokgiriscariliste"
                    hedef = StockEntryForm.txt_int_cari_id
                Case "stokcikiscariliste"
                    hedef = StockExitForm.txt_int_cari_id
                Case "alisfaturasicariliste"
                    hedef = PurchaseInvoiceForm.txt_int_cari_id
                Case "satisfaturasicariliste"
                    hedef = SalesInvoiceForm.txt_int_cari_id
                Case "hizlisatisfaturasicariliste"
                    hedef = RetailInvoiceForm.txt_int_cari_id
                Case "alistaniadecariliste"
                    hedef = frmhrkiadealistan.txt_int_cari_id
                Case "satistaniadecariliste"
                    hedef = frmhrkiadesatistan.txt_int_cari_id
                Case "irsaliyegiriscariliste"
                    hedef = frmhrkirsaliyegiris.txt_int_cari_id
                Case "irsaliyecikiscariliste"
                    hedef = frmhrkirsaliyecikis.txt_int_cari_id
                Case "alinansipariscariliste"
                    hedef = ReceivedOrderForm.txt_int_cari_id
                Case "verilensipariscariliste"
                    hedef = ExchangeRateForm.txt_int_cari_id
                Case "alinanteklifcariliste"
                    hedef = OrderInvoiceForm.txt_int_cari_id
                Case "verilenteklifcariliste"
                    hedef = DeliveredOfferForm.txt_int_cari_id
                Case "menu"
                Case Else
            End Select
            If hedef IsNot Nothing Then
                hedef.Text = dgv_view_cari.CurrentRow.Cells("cari_id").Value
                hedef.FindForm().Show()
                Me.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
