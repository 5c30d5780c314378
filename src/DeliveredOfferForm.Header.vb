' Drives an offer entry form: header and line fields, pickers for stock, customer and dates, the
' next offer number, and the line grid. The stock and customer buttons open or re-activate one
' picker window each, tag it through its secim text box and clear the matching fields. The shared
' DateTimeForm is tagged the same way for each date. temizle resets the form and asks
' faturanoolustur for a fresh number. Changes to the customer id and header id boxes run queries
' that fill the customer fields or the line grid, which txtara narrows by stock name.
Imports FastReport
Imports FastReport.Utils
Imports FastReport.VS
Imports FastReport.Export.Pdf
Partial Public Class DeliveredOfferForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only one stock picker exists at a time: a new one is made when childForm is Nothing or
    ''' disposed, otherwise the existing window is restored and brought forward.
    ''' </summary>
    Private Sub btnmalzemekartiac_Click(sender As Object, e As EventArgs) Handles btnmalzemekartiac.Click

        If childForm Is Nothing OrElse childForm.IsDisposed Then
            childForm = New StockEntryListForm()
            childForm.secim.Text = "verilenteklifstokliste"
            childForm.Show()
        Else
            If childForm.WindowState = FormWindowState.Minimized Then
                childForm.WindowState = FormWindowState.Normal
            End If
            childForm.BringToFront()
            childForm.Focus()
        End If
        ' The previous item's fields are cleared after the picker is shown, and the defaults are
        ' reset: quantity 1, VAT choice 2, and zero for VAT, price and discount.
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        ddl_int_birim_id.SelectedValue = 0
        txt_int_kdv.Text = 0
        txt_mny_birimfiyat.Text = 0
        txt_int_iskonto.Text = 0
        txt_mny_tutar.Text = ""
        VatInclusiveComboBox.SelectedValue = 2
        txt_int_miktar.Text = 1


    End Sub

    ''' <summary>
    ''' Same reuse rule as the stock picker, using childForm1, and afterwards only the three
    ''' customer fields are cleared.
    ''' </summary>
    Private Sub btncarikartac_Click(sender As Object, e As EventArgs) Handles btncarikartac.Click
        ' cari liste
        If childForm1 Is Nothing OrElse childForm1.IsDisposed Then
            childForm1 = New CustomerListForm()
            childForm1.secim.Text = "verilenteklifcariliste"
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
        ' Both date buttons share the DateTimeForm default instance, and the secim key written
        ' before Show is all that tells the two requests apart.
        DateTimeForm.secim.Text = "verilentekliftekliftarihi"
        DateTimeForm.Show()
    End Sub

    Private Sub btnfiilisevktarih_Click(sender As Object, e As EventArgs) Handles ActualShipDateButton.Click
        DateTimeForm.secim.Text = "verilenteklifteslimtarihi"
        DateTimeForm.Show()
    End Sub

    ''' <summary>
    ''' Returns one more than the largest numeric teklifno among rows with teklifislemturu_id 2, for
    ''' example 41 gives 42; with no such rows MAX yields NULL, the string is empty, and the result
    ''' is 1. On an exception the message goes to lbluyari and the function ends without a value.
    ''' </summary>
    Public Function faturanoolustur()

        Dim no As Integer = 0
        Try

            Dim sorgu As String = "select MAX(CONVERT(int,teklifno)) AS teklifno from tbl_teklifbaslik where teklifislemturu_id=2"
            _mainTable = _database.oku_tabloya(sorgu)

            'Elle no giriliyor ise bu kod bloğu silinmeli
            _quoteDetailRow = _mainTable.Rows(0)
            If String.IsNullOrEmpty(_quoteDetailRow("teklifno").ToString()) Then
                no = no + 1
            Else
                ' MAX is an aggregate and returns a single row, so this loop runs once.
                For Each dr As DataRow In _mainTable.Rows
                    no = CInt(dr("teklifno")) + 1
                Next
            End If
            Return no

        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
            If ex.Message = "Nesne başvurusu bir nesnenin örneğine ayarlanmadı." Then
            End If
        End Try

    End Function

    Private Sub btnfaturaolustur_Click(sender As Object, e As EventArgs) Handles btnfaturaolustur.Click

        txt_nva_faturano.Text = faturanoolustur()


    End Sub

    Public Sub temizle()
        ' Setting the header id fires its TextChanged handler, which reloads the grid for id -1.
        txt_int_teklifbaslik_id.Text = -1
        txt_int_teklifdetay_id.Text = -1
        txt_nva_faturano.Text = faturanoolustur()
        msk_dat_faturatarihi.Text = Now.ToShortDateString
        ' A nine-character short date has a one-digit first part, and prefixing "0" brings it to
        ' ten characters; other lengths are left as they are.
        If msk_dat_faturatarihi.Text.Length = 9 Then
            msk_dat_faturatarihi.Text = "0" & msk_dat_faturatarihi.Text
        End If

        msk_dat_teslimtarihi.Text = Now.ToShortDateString
        If msk_dat_teslimtarihi.Text.Length = 9 Then
            msk_dat_teslimtarihi.Text = "0" & msk_dat_teslimtarihi.Text
        End If

        msk_dat_faturasaati.Text = Date.Now.ToLongTimeString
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
        ddl_int_depocikis_id.SelectedValue = 0


        txt_nva_barkod.Focus()
    End Sub

    Public Sub doldur()
        ' Fills the five combos through _operatorHelper.combo_doldur, each with its own combotip;
        ' only the currency combo passes 1 as the third argument.
        _operatorHelper.combo_doldur(ddl_int_birim_id, operator1.combotip.birim, 0, 0)
        _operatorHelper.combo_doldur(ddl_int_depocikis_id, operator1.combotip.depo, 0, 0)
        _operatorHelper.combo_doldur(ddl_int_faturaislemturu_id, operator1.combotip.teklifislemturu, 0, 0)
        _operatorHelper.combo_doldur(VatInclusiveComboBox, operator1.combotip.kdvdahilharic, 0, 0)
        _operatorHelper.combo_doldur(ddl_int_parabirimi_id, operator1.combotip.parabirimi, 1, 0)
    End Sub

    Private Sub txt_int_cari_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_cari_id.TextChanged
        Try
            ' This handler runs on every change, including the clears to "". Integer.Parse then
            ' throws, and the message lands in lbluyari. Parsing also keeps anything but a number
            ' out of the SQL.
            Dim sorgu As String = "select * from view_cari where cari_id=" & Integer.Parse(txt_int_cari_id.Text).ToString()
            dtcari = _database.oku_tabloya(sorgu)
            ' Rows(0) throws when no customer matches, so an unknown id only shows an error and
            ' leaves the code and name fields as they were.
            drcari = dtcari.Rows(0)
            If Not drcari.Item("cari_id") Is Nothing Then 'boş değilse
                ' drcari is reused as the loop variable, so when several rows come back the last
                ' one's code and name remain.
                For Each drcari In dtcari.Rows
                    txt_nva_carikodu.Text = drcari.Item("carikodu")
                    txt_nva_cariadi.Text = drcari.Item("cariadi")
                Next
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Empty quantity or price count as 0, and non-numeric text raises a conversion error that is
    ''' not caught here. For example, quantity 3, price 10, currency "$" and dolarkuru 30 give a
    ''' unit price of 300 and 900.
    ''' </summary>
    Public Function tutarihesapla()
        Dim miktar As Decimal = 0
        Dim birimfiyat As Decimal = 0
        If Not txt_int_miktar.Text = "" Then
            miktar = txt_int_miktar.Text
        End If
        If Not txt_mny_birimfiyat.Text = "" Then
            birimfiyat = txt_mny_birimfiyat.Text
            ' The currency is picked by the combo's displayed symbol; any other symbol keeps the
            ' unconverted price from above.
            If ddl_int_parabirimi_id.Text = "$" Then
                birimfiyat = CDec(txt_mny_birimfiyat.Text) * dolarkuru
            End If
            If ddl_int_parabirimi_id.Text = "€" Then
                birimfiyat = CDec(txt_mny_birimfiyat.Text) * eurokuru
            End If
            If ddl_int_parabirimi_id.Text = "₺" Then
                birimfiyat = txt_mny_birimfiyat.Text
            End If
        End If
        ' The result is also kept in tutari, so callers can read it after the call.
        tutari = miktar * birimfiyat
        Return tutari
    End Function

    Private Sub btnyenistok_Click(sender As Object, e As EventArgs) Handles btnyenistok.Click

        ' Detail id -1 starts a new line rather than editing one, and the other item fields get
        ' zero defaults.
        txt_int_teklifdetay_id.Text = -1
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


    Private Sub txt_int_siparis_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_siparis_id.TextChanged
    End Sub


    Private Sub dgv_tbl_stokhareket_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)

    End Sub


    Private Sub txt_int_teklifbaslik_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_teklifbaslik_id.TextChanged
        Try
            lbluyari.Text = ""
            Dim sorgu As String = ""
            ' Integer.Parse keeps the id numeric before it is concatenated. Empty or non-numeric
            ' text reports an error and leaves the grid's previous contents.
            sorgu = "select teklifdetay_id,teklifbaslik_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar from view_teklifdetay where 1=1 and teklifbaslik_id=" & Integer.Parse(txt_int_teklifbaslik_id.Text).ToString() & ""
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sorgu)
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub


    Private Sub txt_nva_durumu_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_durumu.TextChanged

    End Sub

    Private Sub txt_int_teklifdetay_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_teklifdetay_id.TextChanged

    End Sub


    Private Sub txtara_TextChanged(sender As Object, e As EventArgs) Handles txtara.TextChanged
        Try
            Dim t As String = "%"
            ' Single quotes in the search text are doubled so they stay inside the SQL literal.
            ' The appended % makes this a prefix match, so an empty search lists every line of the
            ' current header.
            Dim sorgu As String = "select  teklifdetay_id,teklifbaslik_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_teklifdetay where teklifbaslik_id=" & Integer.Parse(txt_int_teklifbaslik_id.Text).ToString() & " and stokadi like '" & txtara.Text.Replace("'", "''") & t & "'"
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sorgu)
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try


    End Sub


End Class
