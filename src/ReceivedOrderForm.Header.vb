' Manages an order entry window's header, order number, customer and stock selection, and order
' line grid. The stock and customer buttons each keep one list window alive, reopening it only
' after it is closed, and clear the fields it is expected to refill. The date buttons share the
' default date form and differ only in the tag they write to its secim box. Order numbers come
' from the highest numeric siparisno already stored for siparisislemturu_id 2, plus one, and
' temizle uses this when resetting. Text changes in the customer and order id boxes trigger
' database reads that fill the customer names or rebind the line grid, and the search box narrows
' that grid by item name prefix.
Partial Public Class ReceivedOrderForm
    Inherits System.Windows.Forms.Form

    Private Sub btnmalzemekartiac_Click(sender As Object, e As EventArgs) Handles btnmalzemekartiac.Click
        ' A disposed form cannot be shown again, so a closed window is replaced by a new one; an
        ' open one is restored and brought forward instead.
        If childForm Is Nothing OrElse childForm.IsDisposed Then

            childForm = New StockEntryListForm
            ' The tag is written only when the window is created, so a reused window keeps the tag
            ' it was given then.
            childForm.secim.Text = "alinansiparisstokliste"
            childForm.Show()
        Else
            If childForm.WindowState = FormWindowState.Minimized Then
                childForm.WindowState = FormWindowState.Normal
            End If
            childForm.BringToFront()
            childForm.Focus()
        End If
        ' The stock fields are cleared whether the window is new or reused; quantity goes back to
        ' 1 and the VAT selector to value 2, matching temizle.
        txt_int_stok_id.Text = ""
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        ddl_int_birim_id.SelectedValue = 0
        txt_int_kdv.Text = 0
        txt_mny_birimfiyat.Text = 0
        txt_int_iskonto.Text = 0
        txt_mny_tutar.Text = ""
        VatIncludedComboBox.SelectedValue = 2
        txt_int_miktar.Text = 1
    End Sub
    Private Sub btncarikartac_Click(sender As Object, e As EventArgs) Handles btncarikartac.Click
        If childForm1 Is Nothing OrElse childForm1.IsDisposed Then

            childForm1 = New CustomerListForm
            childForm1.secim.Text = "alinansipariscariliste"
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
    Private Sub btnfaturatarihsec_Click(sender As Object, e As EventArgs) Handles btnfaturatarihsec.Click
        ' The default DateTimeForm instance is shared with the other date button, so if it is
        ' already open the tag set last decides which date it is for.
        DateTimeForm.secim.Text = "alinansiparissiparistarihi"
        DateTimeForm.Show()
    End Sub
    Private Sub btnfiilisevktarih_Click(sender As Object, e As EventArgs) Handles ActualShipDateButton.Click
        DateTimeForm.secim.Text = "alinansiparisgecerliliktarihi"
        DateTimeForm.Show()
    End Sub
    Function faturanoolustur()
        Dim i As Integer = 0
        Try
            ' Converting to int makes the maximum numeric, so stored numbers 9 and 10 give 10
            ' rather than the string maximum 9.
            Dim sorgu1 As String = "select MAX(CONVERT(int,siparisno)) AS siparisno from tbl_siparisbaslik where siparisislemturu_id=2"

            _itemTable = _database.oku_tabloya(sorgu1)
            _itemRow = _itemTable.Rows(0)

            ' MAX over no matching rows still returns one row holding NULL, whose ToString is
            ' empty, so the first number becomes 1.
            If String.IsNullOrEmpty(_itemRow("siparisno").ToString()) Then
                i = i + 1
            Else
                ' The aggregate has a single row, so the loop runs once; a stored maximum of 41
                ' yields 42.
                For Each dr1 As DataRow In _itemTable.Rows
                    i = CInt(dr1("siparisno")) + 1
                Next
            End If
            Return i

        Catch ex As Exception

            ' After an error the function falls through and returns Nothing, so callers get no
            ' number and the message appears in lbluyari.
            lbluyari.Text = ex.Message.ToString
            If ex.Message = "Nesne başvurusu bir nesnenin örneğine ayarlanmadı." Then
            End If

        End Try

    End Function
    Private Sub btnfaturaolustur_Click(sender As Object, e As EventArgs) Handles btnfaturaolustur.Click
        ' Only shows the next number; nothing is saved here.
        txt_nva_faturano.Text = faturanoolustur()
    End Sub
    Sub temizle()
        ' The ids return to -1, the same value btnyenistok gives the line id.
        txt_int_siparis_id.Text = -1
        txt_int_fatura_id.Text = -1
        txt_int_stokhareket_id.Text = -1
        ' A cleared form gets a fresh number straight away from the database.
        txt_nva_faturano.Text = faturanoolustur()
        msk_dat_faturatarihi.Text = Now.ToShortDateString
        ' A short date with a one-digit day, such as the d.MM.yyyy pattern, is 9 characters long,
        ' and a leading zero brings it to the 10-character form the masked box holds.
        If msk_dat_faturatarihi.Text.Length = 9 Then
            msk_dat_faturatarihi.Text = "0" & msk_dat_faturatarihi.Text
        End If
        msk_dat_gecerliliktarihi.Text = Now.ToShortDateString
        If msk_dat_gecerliliktarihi.Text.Length = 9 Then
            msk_dat_gecerliliktarihi.Text = "0" & msk_dat_gecerliliktarihi.Text
        End If
        msk_dat_faturasaati.Text = Now.ToLongTimeString
        VatIncludedComboBox.SelectedValue = 2
        txt_int_miktar.Text = 1
        txt_nva_aciklama.Text = ""
        txt_int_cari_id.Text = ""
        txt_nva_carikodu.Text = ""
        txt_nva_cariadi.Text = ""
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        ddl_int_birim_id.SelectedValue = 0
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
        txt_nva_barkod.Focus()
    End Sub
    Sub doldur()
        ' These combos supply the values that temizle and the button handlers later select through
        ' SelectedValue.
        _operationHelper.combo_doldur(ddl_int_birim_id, operator1.combotip.birim)
        _operationHelper.combo_doldur(ddl_int_depocikis_id, operator1.combotip.depo)
        _operationHelper.combo_doldur(ddl_int_faturaislemturu_id, operator1.combotip.siparisislemturu)
        _operationHelper.combo_doldur(VatIncludedComboBox, operator1.combotip.kdvdahilharic)
        _operationHelper.combo_doldur(ddl_int_parabirimi_id, operator1.combotip.parabirimi, 1)

    End Sub
    Private Sub txt_int_cari_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_cari_id.TextChanged
        Try

            Dim cariId As Long
            ' Empty or non-numeric text, including the blank written by the customer button, skips
            ' the lookup entirely.
            If Not Long.TryParse(txt_int_cari_id.Text, cariId) Then Exit Sub
            Dim sorgu As String = "select * from view_cari where cari_id=" & cariId & ""
            dtcari = _database.oku_tabloya(sorgu)
            ' With no matching customer Rows(0) throws, the message is shown and the code and name
            ' boxes keep their previous text.
            drcari = dtcari.Rows(0)

            If Not drcari("cari_id") Is Nothing Then
                ' The loop reuses drcari, so with several rows the last one fills the boxes.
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
    ''' Computes quantity times unit price, converting the price by the selected currency; quantity
    ''' 3, price 10 and "$" with dolarkuru 30 give 90 × 1 × 3 = 90 for the price and 270 overall,
    ''' stored in tutari and returned. Empty boxes count as 0.
    ''' </summary>
    Function tutarihesapla()
        Dim toplammiktar As Decimal = 0.0
        Dim fiyat As Decimal = 0.0


        If txt_int_miktar.Text <> "" Then
            toplammiktar = txt_int_miktar.Text
        End If

        If txt_mny_birimfiyat.Text <> "" Then
            fiyat = txt_mny_birimfiyat.Text
            ' The currency is matched on the combo's displayed symbol; any other text leaves the
            ' price as typed.
            If ddl_int_parabirimi_id.Text = "$" Then
                fiyat = CDec(txt_mny_birimfiyat.Text) * dolarkuru
            End If
            If ddl_int_parabirimi_id.Text = "€" Then
                fiyat = CDec(txt_mny_birimfiyat.Text) * eurokuru
            End If
            If ddl_int_parabirimi_id.Text = "₺" Then
                fiyat = CDec(txt_mny_birimfiyat.Text)
            End If
        End If
        tutari = (CDec(toplammiktar) * CDec(fiyat))

        Return tutari
    End Function
    ''' <summary>
    ''' Prepares a new line entry while leaving the header, customer and grid untouched.
    ''' </summary>
    Private Sub btnyenistok_Click(sender As Object, e As EventArgs) Handles btnyenistok.Click
        txt_int_stokhareket_id.Text = -1
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        txt_int_miktar.Text = 1
        ddl_int_birim_id.SelectedValue = 0
        txt_int_kdv.Text = 0
        txt_mny_birimfiyat.Text = 0
        txt_int_iskonto.Text = 0
    End Sub
    Private Sub txt_int_siparis_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_siparis_id.TextChanged
        Try
            lbluyari.Text = ""

            Dim siparisId As Long
            ' An unsaved order's -1 still parses, so the query runs and binds an empty grid.
            If Not Long.TryParse(txt_int_siparis_id.Text, siparisId) Then Exit Sub

            Dim sorgu2 = ""

            sorgu2 = "select siparisdetay_id,siparisbaslik_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar from view_siparisdetay where 1=1 and siparisbaslik_id=" & siparisId & ""


            ' The grid is rebound to a newly read table on each change, discarding any previous
            ' binding.
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sorgu2)
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    Private Sub dgv_tbl_stokhareket_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)

    End Sub
    Private Sub txt_nva_durumu_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_durumu.TextChanged

    End Sub
    Private Sub txtara_TextChanged(sender As Object, e As EventArgs) Handles txtara.TextChanged
        Try

            Dim tiret As String = "%"
            Dim siparisId As Long
            ' Without a numeric order id there is nothing to search within, so the grid stays as
            ' it is.
            If Not Long.TryParse(txt_int_siparis_id.Text, siparisId) Then Exit Sub
            ' Quotes are doubled and a % is appended, so typing Vi searches stokadi LIKE 'Vi%'; %
            ' or _ typed by the user still act as wildcards.
            Dim SORGU1 As String = "select  siparisdetay_id,siparisbaslik_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_siparisdetay where siparisbaslik_id=" & siparisId & " and stokadi like '" & txtara.Text.Replace("'", "''") & tiret & "'"
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(SORGU1)

        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub
    Private Sub btnirsaliye_Click(sender As Object, e As EventArgs) Handles DeliveryNoteButton.Click
        ' Delegates the delivery note action to siparisirsaliyekaydet.
        siparisirsaliyekaydet()
    End Sub
End Class
