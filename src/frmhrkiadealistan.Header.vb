' Drives a purchase-return entry form. Its buttons open or re-show a stock list, a customer list
' or the shared DateTimeForm, passing each a selection tag in its secim text, and clear the
' matching inputs so the picked values land in empty fields. Putting an id in txt_int_cari_id
' triggers a lookup that fills the customer code and name. faturanoolustur derives the next return
' number, temizle uses it while resetting every field, and the totals methods read this return's
' stock lines by the id in txt_int_iade_id.
Partial Public Class frmhrkiadealistan
    Inherits System.Windows.Forms.Form

    Private Sub btnmalzemekartiac_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnmalzemekartiac.Click
        ' A new list window is made only when none exists or the last one was closed (IsDisposed),
        ' so repeated clicks reuse one window and a minimized window is restored before being
        ' brought forward.
        If childForm Is Nothing OrElse childForm.IsDisposed Then
            childForm = New StockEntryListForm()
            childForm.secim.Text = "alistaniadestokliste"
            childForm.Show()
        Else
            If childForm.WindowState = FormWindowState.Minimized Then childForm.WindowState = FormWindowState.Normal
            childForm.BringToFront()
            childForm.Focus()
        End If
        ' The stock line is reset to its defaults: quantity 1, VAT inclusion value 2, and price,
        ' VAT and discount 0, so the next stock picked starts from a blank line.
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        ddl_int_birim_id.SelectedValue = 0
        txt_int_kdv.Text = 0
        txt_mny_birimfiyat.Text = 0
        txt_int_iskonto.Text = 0
        txt_mny_tutar.Text = ""
        VatInclusionComboBox.SelectedValue = 2
        txt_int_miktar.Text = 1
    End Sub

    Private Sub btncarikartac_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btncarikartac.Click
        ' Uses the same reuse-or-create rule as the stock list, kept in its own childForm1 field.
        If childForm1 Is Nothing OrElse childForm1.IsDisposed Then
            childForm1 = New CustomerListForm()
            childForm1.secim.Text = "alistaniadecariliste"
            childForm1.Show()
        Else
            If childForm1.WindowState = FormWindowState.Minimized Then childForm1.WindowState = FormWindowState.Normal
            childForm1.BringToFront()
            childForm1.Focus()
        End If
        ' Setting txt_int_cari_id to empty also fires its TextChanged lookup, which fails on the
        ' empty text and reports into lbluyari.
        txt_int_cari_id.Text = ""
        txt_nva_carikodu.Text = ""
        txt_nva_cariadi.Text = ""
    End Sub


    Private Sub btnfaturatarihsec_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnfaturatarihsec.Click
        ' One DateTimeForm instance serves both date buttons, and only the secim tag tells the two
        ' requests apart.
        DateTimeForm.secim.Text = "alistaniadefaturatarihi"
        DateTimeForm.Show()
    End Sub

    Private Sub btnfiilisevktarih_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnfiilisevktarih.Click
        ' The tag here names the due date, so the picked date belongs to msk_dat_vadetarihi and
        ' not to the invoice date.
        DateTimeForm.secim.Text = "alistaniadevadetarihi"
        DateTimeForm.Show()
    End Sub


    ''' <summary>
    ''' Returns one more than the largest iadeno, read as an integer, among returns with
    ''' iadeislemturu_id 2. For example, a largest value of 41 gives 42. When no such returns exist,
    ''' it gives 1. Query errors are written to lbluyari.
    ''' </summary>
    Public Function faturanoolustur()
        Dim sayac As Integer = 0
        Try
            Dim sql As String = "select MAX(CONVERT(int,iadeno)) AS iadeno from tbl_iade where iadeislemturu_id=2"
            _dataTable = _database.oku_tabloya(sql)
            _dataRow = _dataTable.Rows(0)
            ' MAX over no rows still returns one row whose value is DBNull, and its text is empty,
            ' so this branch covers the first return.
            If String.IsNullOrEmpty(_dataRow("iadeno").ToString) Then
                sayac = sayac + 1

            Else
                ' The aggregate query yields one row, so this loop sets sayac only once.
                For Each row As DataRow In _dataTable.Rows
                    sayac = CInt(row("iadeno")) + 1
                Next
            End If
            Return sayac ' sorgunun degerini geri dondurur
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Function

    Private Sub btnfaturaolustur_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnfaturaolustur.Click
        txt_nva_faturano.Text = faturanoolustur()
    End Sub

    ''' <summary>
    ''' Resets the whole form. Both ids are set to -1, a fresh return number is fetched, and all
    ''' totals start at 0.
    ''' </summary>
    Public Sub temizle()
        txt_int_iade_id.Text = -1
        txt_int_stokhareket_id.Text = -1
        txt_nva_faturano.Text = faturanoolustur()
        msk_dat_faturatarihi.Text = Now().ToShortDateString
        ' Each date box is first filled with today's short date and then passed to
        ' _database.tarihduzelt.
        _database.tarihduzelt(msk_dat_faturatarihi)
        msk_dat_vadetarihi.Text = Now().ToShortDateString
        _database.tarihduzelt(msk_dat_vadetarihi)
        msk_dat_faturasaati.Text = Now().ToLongTimeString
        txt_nva_aciklama.Text = ""
        VatInclusionComboBox.SelectedValue = 2
        txt_int_miktar.Text = 1
        txt_int_cari_id.Text = ""
        txt_nva_carikodu.Text = ""
        txt_nva_cariadi.Text = ""
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        ddl_int_birim_id.Text = ""
        txt_int_kdv.Text = ""
        txt_int_iskonto.Text = 0
        txt_mny_tutar.Text = ""
        txt_mny_toplamtutar.Text = 0
        txt_mny_birimfiyat.Text = ""
        txt_int_toplammiktar.Text = 0
        txt_mny_toplamiskonto.Text = 0
        txt_mny_toplamaratoplam.Text = 0
        txt_mny_toplamkdvtutari.Text = 0
        txt_mny_geneltoplam.Text = 0
        ddl_int_depocikis_id.SelectedValue = 0
        ddl_int_odeme.SelectedValue = 0
        ddl_int_odemeturu.SelectedValue = 0
        ' Focus ends on the barcode box, ready for the first line.
        txt_nva_barkod.Focus()
    End Sub

    ''' <summary>
    ''' Fills each drop-down through _operations.combo_doldur, picking the list kind by its combotip
    ''' value. This must run before temizle and the other handlers set SelectedValue on these
    ''' combos. The currency combo is the only one called with 1 as its third argument.
    ''' </summary>
    Public Sub doldur()

        _operations.combo_doldur(ddl_int_hareket_id, operator1.combotip.hareket, 0, 0)
        _operations.combo_doldur(ddl_int_birim_id, operator1.combotip.birim, 0, 0)
        _operations.combo_doldur(ddl_int_depocikis_id, operator1.combotip.depo, 0, 0)
        _operations.combo_doldur(ddl_int_faturaislemturu_id, operator1.combotip.iadeislemturu, 0, 0)
        _operations.combo_doldur(ddl_int_odeme, operator1.combotip.odeme, 0, 0)
        _operations.combo_doldur(ddl_int_odemeturu, operator1.combotip.odemeturu, 0, 0)
        _operations.combo_doldur(VatInclusionComboBox, operator1.combotip.kdvdahilharic, 0, 0)
        _operations.combo_doldur(ddl_int_parabirimi_id, operator1.combotip.parabirimi, 1, 0)
    End Sub

    ''' <summary>
    ''' Fires on every change to the customer id, including clearing. Long.Parse rejects empty text,
    ''' and Rows(0) fails when no customer matches. Both errors are caught and shown in lbluyari.
    ''' </summary>
    Private Sub txt_int_cari_id_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_int_cari_id.TextChanged
        Try
            Dim sql As String = "select * from view_cari where cari_id=" & Long.Parse(txt_int_cari_id.Text)
            dtcari = _database.oku_tabloya(sql)
            drcari = dtcari.Rows(0)
            If Not drcari("cari_id") Is Nothing Then
                For Each drcari In dtcari.Rows
                    txt_nva_carikodu.Text = drcari("carikodu")
                    txt_nva_cariadi.Text = drcari("cariadi")
                Next
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Multiplies quantity by the unit price converted to lira. For "$" the price is multiplied by
    ''' dolarkuru, for "€" by eurokuru, and "₺" keeps it as entered. For example, 3 units at 10 with
    ''' "$" and a dolarkuru of 30 gives 900. Empty boxes count as 0. Non-numeric text is not caught
    ''' here. The result is also kept in the tutari field.
    ''' </summary>
    Public Function tutarihesapla()
        Dim miktar As Decimal = 0
        Dim birimfiyati As Decimal = 0
        If txt_int_miktar.Text <> "" Then
            miktar = txt_int_miktar.Text
        End If
        If txt_mny_birimfiyat.Text <> "" Then
            birimfiyati = txt_mny_birimfiyat.Text
            If ddl_int_parabirimi_id.Text = "$" Then
                birimfiyati = CDec(txt_mny_birimfiyat.Text) * dolarkuru
            End If
            If ddl_int_parabirimi_id.Text = "€" Then
                birimfiyati = CDec(txt_mny_birimfiyat.Text) * eurokuru
            End If
            If ddl_int_parabirimi_id.Text = "₺" Then
                birimfiyati = txt_mny_birimfiyat.Text
            End If
        End If
        tutari = miktar * birimfiyati
        Return tutari
    End Function

    Private Sub btnyenistok_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnyenistok.Click
        Try
            ' Clears only the line inputs for a new stock line and leaves the return header and
            ' its totals as they are.
            txt_int_stokhareket_id.Text = -1
            txt_int_stok_id.Text = ""
            txt_nva_barkod.Text = ""
            VatInclusionComboBox.SelectedValue = 2
            txt_int_miktar.Text = 1
            txt_nva_stokkodu.Text = ""
            txt_nva_stokadi.Text = ""
            ddl_int_birim_id.Text = ""
            txt_int_kdv.Text = 0
            txt_mny_birimfiyat.Text = 0
            txt_int_iskonto.Text = 0
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub txtara_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtara.TextChanged
        Try
            Dim yildiz As String = "%"
            ' Matches stock names that begin with the search text, because "%" is appended.
            ' Doubling single quotes keeps the typed text inside the SQL string literal. An empty
            ' search lists every line of the current return.
            Dim sql As String = "select  stokhareket_id,iade_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat, parabirimi_id, parabirimi, tlbirimfiyat, tutar, indirimorani, indirimtutari, kdvorani, kdvtutari, geneltutar  from view_stokhareket where iade_id=" & Long.Parse(txt_int_iade_id.Text) & " and stokadi like '" & txtara.Text.Replace("'", "''") & yildiz & "'"
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sql)
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    Private Sub dgv_tbl_stokhareket_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_tbl_stokhareket.CellContentClick

    End Sub

    Public Function toplamtutarhesapla()
        ' Uses the shared sql, _dataTable and _dataRow fields, which faturanoolustur also
        ' overwrites. There is no Try here, so a non-numeric return id reaches the caller as an
        ' exception.
        sql = "SELECT SUM(tutar) AS ToplamTutar  FROM tbl_stokhareket WHERE iade_id=" & Long.Parse(txt_int_iade_id.Text)
        _dataTable = _database.oku_tabloya(sql)
        _dataRow = _dataTable.Rows(0)
        Dim toplamtutartl As Decimal
        If IsDBNull(_dataRow("ToplamTutar")) Then
            ' With no lines, the total is zero.
            toplamtutartl = 0
        Else
            ' SUM yields a single row, so this loop assigns the total only once.
            For Each _dataRow In _dataTable.Rows
                toplamtutartl = _dataRow("ToplamTutar")
            Next
        End If
        Return toplamtutartl
    End Function

    ''' <summary>
    ''' Copies the wholesale purchase price (toptanalisfiyati) of the selected stock into the unit
    ''' price box. Any failure, such as an empty stock id, is caught and not reported.
    ''' </summary>
    Private Sub tptn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WholesalePriceMenuItem.Click
        Try
            Dim sql As String = "select * from view_stok where stok_id=" & Long.Parse(txt_int_stok_id.Text)
            dtmalzeme = _database.oku_tabloya(sql)
            drmalzeme = dtmalzeme.Rows(0)
            If Not drmalzeme("stok_id") Is Nothing Then
                For Each drmalzeme In dtmalzeme.Rows
                    txt_mny_birimfiyat.Text = drmalzeme("toptanalisfiyati")
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub
End Class
