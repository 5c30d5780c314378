Imports System.Data.SqlClient
Public Class rpstokhareket
    Dim vtb As New veritabani
    Dim dt As DataTable

    ''' <summary>
    ''' Makes a new stock list each click, tagged stokhareketrapor; the grid fills only when the id
    ''' box changes.
    ''' </summary>
    Private Sub btnmalzemekartiac_Click(sender As Object, e As EventArgs) Handles btnmalzemekartiac.Click
        Dim liste As New StockEntryListForm
        liste.secim.Text = "stokhareketrapor"
        liste.Show()
    End Sub

    Private Sub txt_int_stok_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stok_id.TextChanged
        ' Returns are joined here, unlike in the monthly report, so return lines get a date,
        ' number and kind. COALESCE takes the first non-null, so a line with a fis_id takes the
        ' slip's values even if it also has an invoice id. The warehouse shown is the exit one,
        ' depocikis_id.
        Try
            ' The date, number and kind of a line come from whichever document it belongs to.
            dt = vtb.parametreliOku("select COALESCE(f.fistarihi,fa.faturatarihi,i.irsaliyetarihi,ia.iadetarihi) as tarih,
                COALESCE(ft.fisislemturu,fat.faturaislemturu,it.irsaliyeislemturu,iat.iadeislemturu) as belge,
                COALESCE(f.fisno,fa.faturano,i.irsaliyeno,ia.iadeno) as belgeno,hr.hareket,d.depoadi,h.miktar,h.tlbirimfiyat from tbl_stokhareket h
                left join tbl_fis f on f.fis_id=h.fis_id left join sbt_fisislemturu ft on ft.fisislemturu_id=f.fisislemturu_id
                left join tbl_fatura fa on fa.fatura_id=h.fatura_id left join sbt_faturaislemturu fat on fat.faturaislemturu_id=fa.faturaislemturu_id
                left join tbl_irsaliye i on i.irsaliye_id=h.irsaliye_id left join sbt_irsaliyeislemturu it on it.irsaliyeislemturu_id=i.irsaliyeislemturu_id
                left join tbl_iade ia on ia.iade_id=h.iade_id left join sbt_iadeislemturu iat on iat.iadeislemturu_id=ia.iadeislemturu_id
                left join sbt_hareket hr on hr.hareket_id=h.hareket_id left join sbt_depo d on d.depo_id=h.depocikis_id
                where h.stok_id=@stok_id order by tarih,h.stokhareket_id", New SqlParameter("@stok_id", SqlDbType.Int) With {.Value = txt_int_stok_id.Text})
            ' Lines are ordered by document date, with ties broken by line id. An empty or
            ' non-numeric id makes the query fail and shows a message box.
            dgv_view_stokhareket.DataSource = dt
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
