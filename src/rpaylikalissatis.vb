Imports System.Data.SqlClient
Public Class rpaylikalissatis
    Dim vtb As New veritabani
    Dim dt As DataTable

    ''' <summary>
    ''' Each click makes a new stock list window tagged rpaylikalissatisrapor; the report itself
    ''' reacts only when txt_int_stok_id changes.
    ''' </summary>
    Private Sub btnmalzemekartiac_Click(sender As Object, e As EventArgs) Handles btnmalzemekartiac.Click
        Dim liste As New StockEntryListForm
        liste.secim.Text = "rpaylikalissatisrapor"
        liste.Show()
    End Sub

    Private Sub txt_int_stok_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stok_id.TextChanged
        ' Runs on every change of the id box. Empty or non-numeric text fails in the query and is
        ' shown in a message box. Return lines are not joined, so their type is null and they
        ' count in neither sum.
        Try
            ' Purchases and sales are the lines of type 2 and type 3 documents (slips, invoices,
            ' waybills), grouped by the month (yyyy-mm) of their document date.
            dt = vtb.parametreliOku("select ay,SUM(CASE WHEN tur=2 THEN miktar ELSE 0 END) as alismiktar,SUM(CASE WHEN tur=2 THEN tutar ELSE 0 END) as alistutar,
                SUM(CASE WHEN tur=3 THEN miktar ELSE 0 END) as satismiktar,SUM(CASE WHEN tur=3 THEN tutar ELSE 0 END) as satistutar
                from (select CONVERT(char(7),COALESCE(f.fistarihi,fa.faturatarihi,i.irsaliyetarihi),120) as ay,COALESCE(f.fisislemturu_id,fa.faturaislemturu_id,i.irsaliyeislemturu_id) as tur,h.miktar,h.tutar
                from tbl_stokhareket h left join tbl_fis f on f.fis_id=h.fis_id left join tbl_fatura fa on fa.fatura_id=h.fatura_id left join tbl_irsaliye i on i.irsaliye_id=h.irsaliye_id
                where h.stok_id=@stok_id) x group by ay order by ay", New SqlParameter("@stok_id", SqlDbType.Int) With {.Value = txt_int_stok_id.Text})
            ' One row per month in which the item has any line, with zeros where only the other
            ' kind occurred; months without lines are absent.
            dgv_aylikalissatis.DataSource = dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
