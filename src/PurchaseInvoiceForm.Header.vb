' Handles the header side of the purchase invoice screen: opening picker windows for stock items,
' current accounts and dates, generating the next invoice number, resetting the form and loading
' its drop-down lists. Each picker learns which field to fill from its secim text. The stock and
' account pickers are kept as single instances in childForm and childForm1. temizle calls
' faturanoolustur, which reads through the shared _database, dt and dr fields, so each blank
' invoice gets a freshly computed number.
Partial Public Class PurchaseInvoiceForm
    Inherits System.Windows.Forms.Form

    Private Sub btnmalzemekartiac_Click(sender As System.Object, e As System.EventArgs) Handles btnmalzemekartiac.Click
        ' Only one picker instance is kept. A closed form is disposed, so a new one is built;
        ' otherwise the existing window is restored if minimized and brought forward.
        If childForm Is Nothing OrElse childForm.IsDisposed Then
            childForm = New StockEntryListForm
            ' The secim value tells the list form which caller to fill when an item is chosen.
            childForm.secim.Text = "alisfaturasistokliste"
            childForm.Show()
        Else
            If childForm.WindowState = FormWindowState.Minimized Then
                childForm.WindowState = FormWindowState.Normal
            End If
            childForm.BringToFront()
            childForm.Focus()
        End If
        ' Stock identity and pricing fields are cleared so values from a previous item cannot mix
        ' with the newly picked one. VAT, unit price and discount go back to zero and the line
        ' amount to empty.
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

    End Sub

    Private Sub btncarikartac_Click(sender As System.Object, e As System.EventArgs) Handles btncarikartac.Click
        ' Same single-instance pattern as the stock picker, using childForm1, and the account
        ' fields are cleared afterwards.
        If childForm1 Is Nothing OrElse childForm1.IsDisposed Then
            childForm1 = New CustomerListForm
            childForm1.secim.Text = "alisfaturasicariliste"
            childForm1.Show()
        Else
            If childForm1.WindowState = FormWindowState.Minimized Then
                childForm1.WindowState = FormWindowState.Normal
            End If
            childForm1.BringToFront()
            childForm1.Focus()
        End If
        txt_int_cari_id.Text = ""
        txt_nva_carikodu.Text = ""
        txt_nva_cariadi.Text = ""
    End Sub

    Private Sub btnfaturatarihsec_Click(sender As System.Object, e As System.EventArgs) Handles btnfaturatarihsec.Click
        ' Both date buttons share the DateTimeForm default instance; only the secim value decides
        ' whether the invoice date or the shipment date receives the pick.
        DateTimeForm.secim.Text = "alisfaturasifaturatarihi"
        DateTimeForm.Show()
    End Sub

    Private Sub btnfiilisevktarih_Click(sender As System.Object, e As System.EventArgs) Handles SelectShipmentDateButton.Click
        DateTimeForm.secim.Text = "alisfaturasisevktarihi"
        DateTimeForm.Show()
    End Sub

    Public Function faturanoolustur()
        Dim sonfaturano As Integer = 0
        Try
            ' Invoice numbers are stored as text, so they are converted to int before MAX. Only
            ' rows with faturaislemturu_id 2 are counted.
            Dim sorgu As String = "select MAX(CONVERT(int,faturano)) AS faturano from tbl_fatura where faturaislemturu_id=2"
            dt = _database.oku_tabloya(sorgu)

            dr = dt.Rows(0)
            ' With no matching rows MAX returns NULL, which prints as empty, so the first number
            ' is 1. Otherwise the single aggregate row gives the next number, e.g. a maximum of
            ' 1042 yields 1043.
            If String.IsNullOrEmpty(dr("faturano").ToString()) Then
                sonfaturano += 1
            Else
                For Each dr As DataRow In dt.Rows
                    sonfaturano = dr("faturano") + 1
                Next
            End If
            Return sonfaturano

        Catch ex As Exception
            ' On failure the message is shown in lbluyari and the function ends without a Return,
            ' so the caller receives Nothing instead of a number.
            lbluyari.Text = ex.Message.ToString
            If ex.Message = "Nesne başvurusu bir nesnenin örneğine ayarlanmadı." Then
            End If
        End Try
    End Function

    Private Sub btnfaturaolustur_Click(sender As System.Object, e As System.EventArgs) Handles btnfaturaolustur.Click
        Me.txt_nva_faturano.Text = (faturanoolustur())
    End Sub

    Public Sub temizle()
        ' -1 marks the invoice, stock movement, slip and delivery-note ids as not yet saved.
        txt_int_fatura_id.Text = -1
        txt_int_stokhareket_id.Text = -1
        txt_int_fis_id.Text = -1
        txt_int_irsaliye_id.Text = -1
        txt_nva_faturano.Text = (faturanoolustur())

        msk_dat_faturatarihi.Text = Now.ToShortDateString

        ' A nine-character short date gets a leading zero so the masked box receives ten
        ' characters; the same padding is applied to the shipment and due dates.
        If msk_dat_faturatarihi.Text.Length = 9 Then
            msk_dat_faturatarihi.Text = "0" & msk_dat_faturatarihi.Text
        End If
        msk_dat_fiilisevktarihi.Text = Now.ToShortDateString
        If msk_dat_fiilisevktarihi.Text.Length = 9 Then
            msk_dat_fiilisevktarihi.Text = "0" & msk_dat_fiilisevktarihi.Text
        End If

        msk_dat_vadetarihi.Text = Now.ToShortDateString
        If msk_dat_vadetarihi.Text.Length = 9 Then
            msk_dat_vadetarihi.Text = "0" & msk_dat_vadetarihi.Text
        End If
        msk_dat_faturasaati.Text = Now.ToLongTimeString
        VatInclusionComboBox.SelectedValue = 2

        txt_int_miktar.Text = 1

        txt_nva_aciklama.Text = ""
        txt_int_cari_id.Text = ""
        txt_nva_carikodu.Text = ""
        txt_nva_cariadi.Text = ""

        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        txt_int_miktar.Text = 1
        ddl_int_birim_id.Text = ""
        txt_int_kdv.Text = ""
        txt_int_iskonto.Text = 0
        txt_mny_tutar.Text = "" 'Sadece miktar * Br.Fiyattan gelecek
        ' Totals restart at zero, while the line amount and unit price stay empty until an item is
        ' chosen.
        txt_mny_toplamtutar.Text = 0
        txt_mny_birimfiyat.Text = "" ' Sadece urun fiyati 
        txt_int_toplammiktar.Text = 0
        txt_mny_toplamiskonto.Text = 0
        txt_mny_toplamaratoplam.Text = 0
        txt_mny_toplamkdvtutari.Text = 0
        txt_mny_geneltoplam.Text = 0

        ddl_int_depogiris_id.SelectedValue = 0
        ddl_int_odeme.SelectedValue = 0
        ddl_int_odemeturu.SelectedValue = 0

        txt_nva_barkod.Focus()


    End Sub

    Public Sub doldur()
        ' Each list is filled by _operations.combo_doldur from an operator1.combotip kind. Only
        ' the currency list passes 1 as the third argument.
        _operations.combo_doldur(ddl_int_hareket_id, operator1.combotip.hareket, 0, 0)
        _operations.combo_doldur(ddl_int_birim_id, operator1.combotip.birim, 0, 0)
        _operations.combo_doldur(ddl_int_depogiris_id, operator1.combotip.depo, 0, 0)
        _operations.combo_doldur(ddl_int_faturaislemturu_id, operator1.combotip.faturaislemturu, 0, 0)
        _operations.combo_doldur(ddl_int_odeme, operator1.combotip.odeme, 0, 0)
        _operations.combo_doldur(ddl_int_odemeturu, operator1.combotip.odemeturu, 0, 0)
        _operations.combo_doldur(VatInclusionComboBox, operator1.combotip.kdvdahilharic, 0, 0)
        _operations.combo_doldur(ddl_int_parabirimi_id, operator1.combotip.parabirimi, 1, 0)
    End Sub

End Class
