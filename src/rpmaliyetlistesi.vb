Imports System.Data.SqlClient
Public Class rpmaliyetlistesi
    Dim vtb As New veritabani
    Dim dt As DataTable

    Private Sub btnmalzemekartiac_Click(sender As Object, e As EventArgs) Handles btnmalzemekartiac.Click
        Dim liste As New StockEntryListForm
        liste.secim.Text = "stokmaliyet"
        liste.Show()
    End Sub

    Private Sub txt_int_stok_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stok_id.TextChanged
        Try
            txt_mny_ortalamamaliyet.Text = ""
            ' Purchase lines are the lines of purchase documents: entry slips, purchase invoices
            ' and receiving waybills (type 2 in each).
            dt = vtb.parametreliOku("select COALESCE(f.fistarihi,fa.faturatarihi,i.irsaliyetarihi) as tarih,COALESCE(f.fisno,fa.faturano,i.irsaliyeno) as belgeno,h.miktar,h.tlbirimfiyat,h.tutar
                from tbl_stokhareket h left join tbl_fis f on f.fis_id=h.fis_id left join tbl_fatura fa on fa.fatura_id=h.fatura_id left join tbl_irsaliye i on i.irsaliye_id=h.irsaliye_id
                where h.stok_id=@stok_id and COALESCE(f.fisislemturu_id,fa.faturaislemturu_id,i.irsaliyeislemturu_id)=2 order by tarih,h.stokhareket_id", New SqlParameter("@stok_id", SqlDbType.Int) With {.Value = txt_int_stok_id.Text})
            dgv_tbl_stokhareket.DataSource = dt
            ' tutar is the line's lira amount (quantity × lira unit price), so this is the
            ' quantity-weighted average of the lira unit prices.
            If dt.Rows.Count > 0 Then
                txt_mny_ortalamamaliyet.Text = (CDec(dt.Compute("Sum(tutar)", "")) / CDec(dt.Compute("Sum(miktar)", ""))).ToString("N2")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
