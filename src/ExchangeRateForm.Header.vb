' Handles the order-entry form's buttons and field events: it opens single-instance picker windows
' for stock, customer and warehouse, opens the shared date picker, computes the next order number,
' resets the form, fills its dropdowns, loads the selected customer and order lines, and computes
' a line amount. Each picker is held in a form-level field (childForm, childForm1, childForm3) so
' that repeated clicks reuse one window instead of opening another. Most database reads go through
' _database.oku_tabloya, and errors are shown in lbluyari rather than raised. tutarihesapla stores
' its result in the shared field tutari as well as returning it.
Partial Public Class ExchangeRateForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Creates a new list window only when none exists or the previous one was closed and disposed;
    ''' otherwise it restores and focuses the existing one. secim.Text is written only on a new
    ''' instance, before Show, so a reused window keeps its earlier value.
    ''' </summary>
    Private Sub btnmalzemekartiac_Click(sender As Object, e As EventArgs) Handles btnmalzemekartiac.Click
        If childForm Is Nothing OrElse childForm.IsDisposed Then
            childForm = New StockEntryListForm()
            childForm.secim.Text = "verilensiparisstokliste"
            childForm.Show()
        Else
            If childForm.WindowState = FormWindowState.Minimized Then
                childForm.WindowState = FormWindowState.Normal
            End If
            childForm.BringToFront()
            childForm.Focus()
        End If

        ' The stock line fields are reset whether or not a new window was created: quantity goes
        ' to 1, the numeric fields to 0, and the VAT-inclusive dropdown to value 2.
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
        VatInclusiveDropDown.SelectedValue = 2
        txt_int_miktar.Text = 1
    End Sub

    Private Sub btncarikartac_Click(sender As Object, e As EventArgs) Handles btncarikartac.Click
        If childForm1 Is Nothing OrElse childForm1.IsDisposed Then
            childForm1 = New CustomerListForm()
            childForm1.secim.Text = "verilensipariscariliste"
            childForm1.Show()
        Else
            If childForm1.WindowState = FormWindowState.Minimized Then
                childForm1.WindowState = FormWindowState.Normal
            End If
            childForm1.BringToFront()
            childForm1.Focus()
        End If

        ' Clearing txt_int_cari_id raises its TextChanged handler; there CInt("") throws, and the
        ' handler's Try catches it and writes the message to lbluyari.
        txt_int_cari_id.Text = ""
        txt_nva_carikodu.Text = ""
        txt_nva_cariadi.Text = ""
    End Sub

    Private Sub btnfaturatarihsec_Click(sender As Object, e As EventArgs) Handles btnfaturatarihsec.Click
        ' Both date buttons use the My.Forms default instance of DateTimeForm, so only one date
        ' window exists; the secim text set just before Show is the only difference between the
        ' two calls.
        My.Forms.DateTimeForm.secim.Text = "verilensiparissiparistarihi"
        My.Forms.DateTimeForm.Show()
    End Sub

    Private Sub btnfiilisevktarih_Click(sender As Object, e As EventArgs) Handles ActualShipmentDateButton.Click
        My.Forms.DateTimeForm.secim.Text = "verilengecerliliktarihi"
        My.Forms.DateTimeForm.Show()
    End Sub

    ''' <summary>
    ''' Returns one more than the highest numeric siparisno among orders with siparisislemturu_id 3.
    ''' If no such order exists, MAX gives NULL, its text is empty, and the result is 1. A maximum
    ''' of 41 gives 42. If an error occurs, the message goes to lbluyari and the untyped function
    ''' returns Nothing.
    ''' </summary>
    Function faturanoolustur()
        Try
            Dim sorgu As String

            Dim i As Integer = 0
            sorgu = "select MAX(CONVERT(int,siparisno)) AS siparisno from tbl_siparisbaslik where siparisislemturu_id=3"
            _orderDetailTable = _database.oku_tabloya(sorgu)
            _currentRow = _orderDetailTable.Rows(0)

            If String.IsNullOrEmpty(_currentRow("siparisno").ToString) Then
                i = i + 1

            Else
                ' MAX returns exactly one row, so this loop runs once.
                For Each drow As DataRow In _orderDetailTable.Rows
                    i = CInt(drow("siparisno")) + 1
                Next drow
            End If
            Return i
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Function

    Private Sub btnfaturaolustur_Click(sender As Object, e As EventArgs) Handles btnfaturaolustur.Click
        txt_nva_faturano.Text = faturanoolustur()
    End Sub
    ''' <summary>
    ''' Puts the form into new-record state: the order, invoice and stock-movement ids become -1, a
    ''' fresh number comes from faturanoolustur, and both date fields get today's date before being
    ''' passed to _database.tarihduzelt. The totals go to 0.
    ''' </summary>
    Sub temizle()
        ' Setting -1 raises txt_int_siparis_id_TextChanged, which queries for order -1, and the
        ' grid is then refilled from that query.
        txt_int_siparis_id.Text = -1
        txt_int_fatura_id.Text = -1
        txt_int_stokhareket_id.Text = -1
        txt_nva_faturano.Text = faturanoolustur()
        msk_dat_faturatarihi.Text = Now.ToShortDateString
        _database.tarihduzelt(msk_dat_faturatarihi)
        msk_dat_gecerliliktarihi.Text = Now.ToShortDateString
        _database.tarihduzelt(msk_dat_gecerliliktarihi)
        msk_dat_faturasaati.Text = Now.ToLongTimeString
        txt_nva_aciklama.Text = ""
        txt_int_cari_id.Text = ""
        txt_nva_carikodu.Text = ""
        txt_nva_cariadi.Text = ""
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        txt_int_miktar.Text = ""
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
        ddl_int_depogiris_id.SelectedValue = 0
        txt_nva_barkod.Focus()
    End Sub
    Sub doldur()
        ' The parabirimi dropdown is the only one of the five filled with 1 as the third argument;
        ' the other four pass 0.
        _operations.combo_doldur(ddl_int_birim_id, operator1.combotip.birim, 0, 0)
        _operations.combo_doldur(ddl_int_depogiris_id, operator1.combotip.depo, 0, 0)
        _operations.combo_doldur(ddl_int_faturaislemturu_id, operator1.combotip.siparisislemturu, 0, 0)
        _operations.combo_doldur(VatInclusiveDropDown, operator1.combotip.kdvdahilharic, 0, 0)
        _operations.combo_doldur(ddl_int_parabirimi_id, operator1.combotip.parabirimi, 1, 0)
    End Sub
    Private Sub txt_int_fis_id_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub txt_int_stokhareket_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stokhareket_id.TextChanged

    End Sub

    ''' <summary>
    ''' Runs on every edit of the field. If the text is not numeric, CInt throws before any query.
    ''' If no customer matches, Rows(0) throws. In both cases the code and name boxes keep their
    ''' previous text and the message appears in lbluyari.
    ''' </summary>
    Private Sub txt_int_cari_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_cari_id.TextChanged
        Dim sorgu As String
        Try
            sorgu = "select * from view_cari where cari_id=" & CInt(txt_int_cari_id.Text)
            dtcari = _database.oku_tabloya(sorgu)
            drcari = dtcari.Rows(0)

            If Not drcari("cari_id") Is Nothing Then


                For Each drowcari As DataRow In dtcari.Rows
                    drcari = drowcari
                    txt_nva_carikodu.Text = drcari("carikodu")
                    txt_nva_cariadi.Text = drcari("cariadi")

                Next drowcari
            End If


        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub
    ''' <summary>
    ''' Computes quantity times unit price in lira, choosing the rate from the currency symbol shown
    ''' in the dropdown. With a quantity of 2, a price of 10, "$" selected and dolarkuru at 30, the
    ''' price becomes 300 and the result 600. For any other symbol, the price as typed is used.
    ''' Empty fields count as 0. Non-numeric text throws, because there is no Try here.
    ''' </summary>
    Function tutarihesapla()
        Dim miktar As Decimal = 0
        Dim birimfiyat As Decimal = 0

        If txt_int_miktar.Text <> "" Then
            miktar = txt_int_miktar.Text
        End If
        If txt_mny_birimfiyat.Text <> "" Then
            birimfiyat = txt_mny_birimfiyat.Text
            If ddl_int_parabirimi_id.Text = "$" Then
                birimfiyat = CDec(txt_mny_birimfiyat.Text) * dolarkuru
            End If
            If ddl_int_parabirimi_id.Text = "€" Then
                birimfiyat = CDec(txt_mny_birimfiyat.Text) * eurokuru
            End If
            If ddl_int_parabirimi_id.Text = "₺" Then
                birimfiyat = CDec(txt_mny_birimfiyat.Text)
            End If
        End If
        tutari = miktar * birimfiyat

        Return tutari
    End Function
    Private Sub btnyenistok_Click(sender As Object, e As EventArgs) Handles btnyenistok.Click
        ' -1 marks the next line as new rather than an edit of an existing stock movement.
        txt_int_stokhareket_id.Text = -1
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        txt_int_miktar.Text = 0
        ddl_int_birim_id.SelectedValue = 0
        txt_int_kdv.Text = 0
        txt_mny_birimfiyat.Text = 0
        txt_int_iskonto.Text = 0

    End Sub

    ''' <summary>
    ''' Shows the lines of the order whose id is in the box. The id is passed through CInt before
    ''' being concatenated, so only an integer reaches the SQL; other text is caught and reported.
    ''' </summary>
    Private Sub txt_int_siparis_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_siparis_id.TextChanged
        Try
            lbluyari.Text = ""

            Dim sorgu As String = ""
            sorgu = "select siparisdetay_id,siparisbaslik_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar from view_siparisdetay where 1=1 and siparisbaslik_id=" & CInt(txt_int_siparis_id.Text) & ""
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sorgu)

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

            Dim yuzde As String = "%"
            Dim sorgu As String
            ' Matches lines whose stokadi starts with the search text, limited to the current
            ' order. Single quotes are doubled so that an apostrophe stays inside the SQL literal.
            sorgu = "select  siparisdetay_id,siparisbaslik_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_siparisdetay where siparisbaslik_id=" & CInt(txt_int_siparis_id.Text) & " and stokadi like '" + txtara.Text.Replace("'", "''") + yuzde + "'"


            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sorgu)


        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    Private Sub btnirsaliye_Click(sender As Object, e As EventArgs) Handles btnirsaliye.Click
        siparisirsaliyekaydet()
    End Sub

    Private Sub btnemail_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Uses the same reuse-or-create pattern as the stock and customer pickers, but sets no
        ' secim text.
        If childForm3 Is Nothing OrElse childForm3.IsDisposed Then
            childForm3 = New WarehouseTableForm()
            childForm3.Show()
        Else
            If childForm3.WindowState = FormWindowState.Minimized Then
                childForm3.WindowState = FormWindowState.Normal
            End If
            childForm3.BringToFront()
            childForm3.Focus()
        End If

    End Sub
End Class
