' Moves a stored order into PurchaseInvoiceForm and keeps the order's detail rows and footer
' totals on this form. The add button runs verikontrol, saves the header through faturakaydet, and
' writes one tbl_siparisdetay row with a lira unit price, discount and VAT taken from the text
' boxes. faturaaltbasliklariguncelle then re-sums the detail table into the footer boxes, and the
' grid is reloaded. Each summing query overwrites the shared sql, _orderDetailTable and
' _currentRow fields, so no caller may count on those fields keeping their values across such a
' call. A value of -1 in txt_int_stokhareket_id selects an insert; any other value selects an
' update of that detail row.
Partial Class ExchangeRateForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the order selected in dgv_tbl_stokhareket and copies its header row from
    ''' tbl_siparisbaslik into PurchaseInvoiceForm. It then writes durumu "F" for the order, closes
    ''' this form and shows the invoice form. Any failure on the way, including no selected row or
    ''' no matching header, ends in the catch and only sets lbluyari.
    ''' </summary>
    Public Sub faturayaaktar()
        Try

            ' A missing current row, or a DBNull id, throws here, so nothing is copied or updated.
            Dim siparisbaslikid As Integer = dgv_tbl_stokhareket.CurrentRow.Cells.Item("siparisbaslik_id").Value

            Dim faturaid As Integer
            ' An order row with DBNull in fatura_id is passed on to the invoice form as -1.
            If IsDBNull(dgv_tbl_stokhareket.CurrentRow.Cells.Item("fatura_id").Value) Then
                faturaid = -1
            Else

                faturaid = dgv_tbl_stokhareket.CurrentRow.Cells.Item("fatura_id").Value
            End If

            sql = "select * from tbl_siparisbaslik where siparisbaslik_id=" & siparisbaslikid.ToString
            _orderDetailTable = _database.oku_tabloya(sql)
            ' An aggregate-free select can return no rows; Rows(0) then throws, and the catch is
            ' reached before any invoice field is touched.
            _currentRow = _orderDetailTable.Rows(0)

            PurchaseInvoiceForm.txt_int_siparis_id.Text = siparisbaslikid
            PurchaseInvoiceForm.txt_int_fatura_id.Text = faturaid
            ' The invoice number is produced by the invoice form itself and is not copied from the
            ' order.
            PurchaseInvoiceForm.txt_nva_faturano.Text = PurchaseInvoiceForm.faturanoolustur
            ' The order date becomes the invoice date, and both masked date boxes go through
            ' tarihduzelt after being filled.
            PurchaseInvoiceForm.msk_dat_faturatarihi.Text = _currentRow("siparistarihi")
            _database.tarihduzelt(PurchaseInvoiceForm.msk_dat_faturatarihi)
            ' The actual shipment date is always today, not a value from the order.
            PurchaseInvoiceForm.msk_dat_fiilisevktarihi.Text = Now.ToShortDateString
            _database.tarihduzelt(PurchaseInvoiceForm.msk_dat_fiilisevktarihi)
            PurchaseInvoiceForm.txt_int_cari_id.Text = _currentRow("cari_id")
            PurchaseInvoiceForm.txt_nva_aciklama.Text = _currentRow("aciklama")

            PurchaseInvoiceForm.txt_int_toplammiktar.Text = _currentRow("toplammiktar")

            PurchaseInvoiceForm.txt_mny_toplamtutar.Text = _currentRow("toplamtutar")

            PurchaseInvoiceForm.txt_mny_toplamiskonto.Text = _currentRow("toplamiskonto")
            PurchaseInvoiceForm.txt_mny_toplamaratoplam.Text = _currentRow("toplamaratoplam")

            PurchaseInvoiceForm.txt_mny_toplamkdvtutari.Text = _currentRow("toplamkdvtutari")

            PurchaseInvoiceForm.txt_mny_geneltoplam.Text = _currentRow("geneltoplam")
            ' durumu is read from the row loaded above, before the update below writes "F". The
            ' add button is therefore disabled only when the order was already "F" before this
            ' call.
            If _currentRow("durumu") = "F" Then
                PurchaseInvoiceForm.btnstokekle.Enabled = False
            End If
            lbluyari.Text = ""
            ' İşleminizi gerçekleştirmek için bir SqlCommand kullanın
            Dim siparisyaz As New SqlClient.SqlCommand
            siparisyaz.Connection = _database.bag
            siparisyaz.CommandText = "set dateformat dmy update tbl_siparisbaslik set durumu=@faturalanmadurumu where siparisbaslik_id=@siparisbaslik_id"
            ' The box is set first because the status parameter below reads its value from it.
            txt_nva_durumu.Text = "F"
            ' Durum değeri için parametre ekleyin
            siparisyaz.Parameters.Add("@faturalanmadurumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
            siparisyaz.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = txt_int_siparis_id.Text
            ' Bağlantıyı açın ve komutu çalıştırın
            siparisyaz.Connection.Open()
            siparisyaz.ExecuteNonQuery()
            ' Bağlantıyı kapatın
            siparisyaz.Connection.Close()

            ' The invoice form's own durumu box starts at "S", separate from the "F" just written
            ' to the order header.
            PurchaseInvoiceForm.txt_nva_durumu.Text = "S"
            ' Closing this form does not end the method; the lines below still run and fill the
            ' invoice form's drop-downs after it is shown.
            Me.Close()
            PurchaseInvoiceForm.Show()


            ' The warehouse and payment drop-downs take the ids stored on the order header.
            PurchaseInvoiceForm.ddl_int_depogiris_id.SelectedValue = _currentRow("depogiris_id")
            PurchaseInvoiceForm.ddl_int_odeme.SelectedValue = _currentRow("odeme_id")
            PurchaseInvoiceForm.ddl_int_odemeturu.SelectedValue = _currentRow("odemeturu_id")
            ' The operation type and movement type are set to 2 here, whatever the order row
            ' holds.
            PurchaseInvoiceForm.ddl_int_faturaislemturu_id.SelectedValue = 2
            PurchaseInvoiceForm.ddl_int_hareket_id.SelectedValue = 2

        Catch ex As Exception
            ' Errors are only shown in lbluyari. If the failure comes after the update, the header
            ' stays at "F".
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Hands the whole job to siparisfaturakaydet; this handler adds no checks of its own.
    ''' </summary>
    Private Sub btnfaturalandir_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnfaturalandir.Click
        siparisfaturakaydet()
    End Sub
    ''' <summary>
    ''' Returns the sum of tutar over this order's detail rows, or the value already in
    ''' txt_mny_toplamtutar when the order has none. It is declared without a type, so it returns an
    ''' Object holding a Decimal.
    ''' </summary>
    Function toplamtutarhesapla()

        ' SUM without GROUP BY always yields exactly one row, so Rows(0) exists, and SUM is DBNull
        ' when no detail row matches. Integer.Parse throws on an empty or non-numeric order id,
        ' and with no Try here the caller's handler receives the error.
        sql = "SELECT SUM(tutar) AS ToplamTutar  FROM tbl_siparisdetay WHERE siparisbaslik_id=" & Integer.Parse(txt_int_siparis_id.Text).ToString
        _orderDetailTable = _database.oku_tabloya(sql)
        _currentRow = _orderDetailTable.Rows(0)
        Dim toplamtutar As Decimal

        ' siparisdetay tablosunda tutar sütununda herhangi bir kayıt yoksa
        ' txt_mny_toplamtutar texboxına veritabanında yazanruşan miktar atanacak
        If (IsDBNull(_currentRow("ToplamTutar"))) Then
            ' The fallback converts the box text to Decimal, and an empty box throws. For example,
            ' no detail rows and a box showing 500 give 500.
            toplamtutar = txt_mny_toplamtutar.Text
        Else
            ' siparisdetay tablosunda tutar sütununda kayıt varsa toplam tuUTAR toplanarak textbox'a
            ' yazılacak.
            For Each _currentRow In _orderDetailTable.Rows
                ' The result has one row, so this loop runs once, using the shared _currentRow
                ' field as its variable. For example, detail rows with tutar 100 and 250 give 350.
                toplamtutar = _currentRow("ToplamTutar")
            Next
        End If
        Return toplamtutar

    End Function
    ''' <summary>
    ''' Same pattern as toplamtutarhesapla, applied to miktar and falling back to
    ''' txt_int_toplammiktar. The result is Decimal even though miktar is written as an Int
    ''' parameter.
    ''' </summary>
    Function toplammiktarhesapla()

        sql = "SELECT SUM(miktar) AS ToplamMiktar  FROM tbl_siparisdetay WHERE siparisbaslik_id=" & Integer.Parse(txt_int_siparis_id.Text).ToString
        _orderDetailTable = _database.oku_tabloya(sql)
        _currentRow = _orderDetailTable.Rows(0)
        Dim toplammiktar As Decimal

        ' siparisdetay tablosunda miktar sütununda herhangi bir kayıt yoksa
        ' txt_int_toplammiktar texboxına veritabanında yazanruşan miktar atanacak
        If (IsDBNull(_currentRow("ToplamMiktar"))) Then
            toplammiktar = txt_int_toplammiktar.Text
        Else
            ' siparisdetay tablosunda miktar sütununda kayıt varsa toplam miktar toplanarak textbox'a
            ' yazılacak.
            For Each _currentRow In _orderDetailTable.Rows
                toplammiktar = _currentRow("ToplamMiktar")
            Next
        End If
        Return toplammiktar
    End Function

    Function toplamindirimhesapla()

        ' The alias contains the Turkish dotted capital İ, and the lookups below use the same
        ' string, so the alias and the lookups must change together.
        sql = "SELECT SUM(indirimtutari) AS Toplamİndirim  FROM tbl_siparisdetay WHERE siparisbaslik_id=" & Integer.Parse(txt_int_siparis_id.Text).ToString
        _orderDetailTable = _database.oku_tabloya(sql)
        _currentRow = _orderDetailTable.Rows(0)
        Dim toplamIndirim As Decimal

        ' siparisdetay tablosunda indirim sütununda herhangi bir kayıt yoksa
        ' indirim textboxına veritabanında yazanruşan indirim atanacak
        If (IsDBNull(_currentRow("Toplamİndirim"))) Then
            ' With no detail rows, the discount already shown in txt_mny_toplamiskonto is returned
            ' unchanged.
            toplamIndirim = txt_mny_toplamiskonto.Text
        Else
            ' siparisdetay tablosunda indirim sütununda kayıt varsa toplam indirim toplanarak textbox'a
            ' yazılacak.
            For Each _currentRow In _orderDetailTable.Rows
                toplamIndirim = _currentRow("Toplamİndirim")
            Next
        End If
        Return toplamIndirim
    End Function
    ''' <summary>
    ''' Same pattern applied to kdvtutari, falling back to txt_mny_toplamkdvtutari.
    ''' </summary>
    Function toplamkdvhesapla()

        sql = "SELECT SUM(kdvtutari) AS ToplamKdv  FROM  tbl_siparisdetay WHERE siparisbaslik_id=" & Integer.Parse(txt_int_siparis_id.Text).ToString
        _orderDetailTable = _database.oku_tabloya(sql)
        _currentRow = _orderDetailTable.Rows(0)
        Dim toplamKdv As Decimal
        ' siparisdetay tablosunda kdvtutari sütununda herhangi bir kayıt yoksa
        ' kdvtutari textboxına veritabanında yazanruşan miktar atanacak
        If (IsDBNull(_currentRow("ToplamKdv"))) Then
            toplamKdv = txt_mny_toplamkdvtutari.Text
        Else
            ' siparisdetay tablosunda kdvtutari sütununda kayıt varsa toplam kdvTutarı toplanarak textbox'a
            ' yazılacak.
            For Each _currentRow In _orderDetailTable.Rows
                toplamKdv = _currentRow("ToplamKdv")
            Next
        End If
        Return toplamKdv
    End Function
    ''' <summary>
    ''' Computes the VAT of the line being edited from txt_int_kdv, tutarihesapla and
    ''' indirimhesapla. It reads the boxes afresh on each call, so every use in stokhareketekle
    ''' recomputes the value from the current form state.
    ''' </summary>
    Function kdvhesapla()
        Dim yüzde As Decimal = 0
        Dim kdvtutari As Decimal = 0
        If txt_int_kdv.Text <> "" Then
            ' The rate is only checked for being empty; a non-numeric rate throws on this implicit
            ' conversion.
            yüzde = txt_int_kdv.Text
            ' VAT is taken from the amount left after discount. For example, tutar 250 with 10%
            ' off at 18% gives 40.5. An empty rate gives 0.
            kdvtutari = ((tutarihesapla() - indirimhesapla()) * yüzde) / 100

        End If
        Return kdvtutari

    End Function
    ''' <summary>
    ''' Computes the discount of the line being edited by applying the txt_int_iskonto rate to
    ''' tutarihesapla.
    ''' </summary>
    Function indirimhesapla()
        Dim yüzde As Decimal = 0
        Dim iskontotutar As Decimal = 0
        If txt_int_iskonto.Text <> "" Then
            yüzde = txt_int_iskonto.Text
            ' The discount uses the whole amount. For example, tutar 250 at 10% gives 25. An empty
            ' rate gives 0.
            iskontotutar = (tutarihesapla() * yüzde) / 100
        End If

        Return iskontotutar
    End Function
    ''' <summary>
    ''' Returns True only when every check passes. The first failing check shows its message box,
    ''' and the function returns sonuc, which is still Nothing. Callers test "= True", which Nothing
    ''' does not satisfy, so a failed check stops the save.
    ''' </summary>
    Function verikontrol()


        ' The label is cleared so that any later text in lbluyari comes from this save attempt;
        ' btnstokekle_Click depends on this.
        lbluyari.Text = ""

        Dim sonuc
        Dim hata As Boolean = False
        Dim uyari As String = ""
        ' This literal text in the masked box is treated as no date entered.
        If msk_dat_faturatarihi.Text = "  .  ." Then
            MessageBox.Show("Sipariş Tarihini Seçiniz")
        ElseIf txt_nva_faturano.Text = "" Then
            MessageBox.Show("Sipariş Noyu giriniz")
        ElseIf ddl_int_depogiris_id.SelectedValue = 0 Then
            MessageBox.Show("Depo seçiniz")

        ElseIf txt_int_cari_id.Text = "" Then
            MessageBox.Show("Cari Seçiniz")
        ElseIf txt_int_stok_id.Text = "" Then
            MessageBox.Show("Stok Seçiniz")
        ElseIf txt_int_kdv.Text = "" Then
            MessageBox.Show("Kdvyi Giriniz")
        ElseIf txt_int_iskonto.Text = "" Then
            MessageBox.Show("İndirimi Giriniz")
        ElseIf txt_int_miktar.Text = "" Then
            MessageBox.Show("Miktarı giriniz")
        ElseIf txt_mny_birimfiyat.Text = "" Then
            MessageBox.Show("Birim fiyatı giriniz")
        ElseIf (ddl_int_parabirimi_id.Text = "$" And dolarkuru = 0) Or (ddl_int_parabirimi_id.Text = "€" And eurokuru = 0) Then
            ' A foreign currency needs a nonzero rate in dolarkuru or eurokuru; the lira has no
            ' rate check. For example, "$" with dolarkuru 0 stops here.
            MessageBox.Show("Kur bulunamadı")

        ElseIf ddl_int_depogiris_id.Text <> "" And txt_int_stok_id.Text <> "" And txt_int_cari_id.Text <> "" And txt_int_miktar.Text <> "" And txt_mny_birimfiyat.Text <> "" Then

            ' This branch is reached only after all earlier checks pass. If its condition still
            ' fails, for example when the warehouse drop-down text is empty, the function returns
            ' Nothing without a message.
            hata = True
            sonuc = hata
        End If
        Return sonuc


    End Function
    ''' <summary>
    ''' Shows in the grid the detail rows that have no order header and belong to the invoice in
    ''' txt_int_fatura_id.
    ''' </summary>
    Sub stokhareketgöster()
        Try
            lbluyari.Text = ""
            Dim ekleme As String = ""
            ' The fatura_id filter is built first and appended to the base query on the next line,
            ' giving "...siparisbaslik_id Is NULL And fatura_id=<id>".
            ekleme = ekleme + " And fatura_id=" & Integer.Parse(txt_int_fatura_id.Text).ToString
            ekleme = "select siparisdetay_id,siparisbaslik_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_siparisdetay where 1=1 And siparisbaslik_id Is NULL" & ekleme
            ' Parse errors and query errors both end in the catch and appear in lbluyari.
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(ekleme)

        Catch ex As Exception
            lbluyari.Text = ex.Message


        End Try
    End Sub
    ''' <summary>
    ''' Loads the detail rows of the order in txt_int_siparis_id into the grid and formats its money
    ''' columns.
    ''' </summary>
    Sub stokhareketgösterkdv()
        Try
            Dim ekleme As String = ""


            ekleme = "select siparisdetay_id,siparisbaslik_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_siparisdetay where 1=1 And siparisbaslik_id= " & Integer.Parse(txt_int_siparis_id.Text).ToString & ""

            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(ekleme)

            For Each column As DataGridViewColumn In dgv_tbl_stokhareket.Columns
                ' Matching is by substring. "tutar" alone already covers geneltutar, indirimtutari
                ' and kdvtutari, and "birimfiyat" covers tlbirimfiyat, so any new column whose
                ' name contains one of these is formatted too.
                If column.Name.Contains("tutar") Or
                 column.Name.Contains("geneltutar") Or
                 column.Name.Contains("birimfiyat") Or
                 column.Name.Contains("tlbirimfiyat") Or
                 column.Name.Contains("indirimtutari") Or
                 column.Name.Contains("kdvtutari") Then
                    ' N2 under tr-TR shows two decimals, with "." for grouping and "," for
                    ' decimals, so 1234.5 appears as 1.234,50.
                    column.DefaultCellStyle.Format = "N2"
                    column.DefaultCellStyle.FormatProvider =
          System.Globalization.CultureInfo.GetCultureInfo("tr-TR")
                    column.DefaultCellStyle.Alignment =
          DataGridViewContentAlignment.MiddleRight

                End If


            Next
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Same summing pattern applied to geneltutar, typed as Decimal so the caller can format it
    ''' with ToString.
    ''' </summary>
    Function toplamgeneltutarhesapla() As Decimal
        Dim sonuc As Decimal

        sql = "SELECT SUM(geneltutar) AS ToplamGeneltutar  FROM tbl_siparisdetay WHERE siparisbaslik_id=" & Integer.Parse(txt_int_siparis_id.Text).ToString
        _orderDetailTable = _database.oku_tabloya(sql)
        _currentRow = _orderDetailTable.Rows(0)

        ' siparisdetay tablosunda geneltutar sütununda herhangi bir kayıt yoksa
        ' geneltutar textboxına veritabanında yazanruşan miktar atanacak
        If (IsDBNull(_currentRow("ToplamGeneltutar"))) Then
            ' With no detail rows, the general total already in txt_mny_geneltoplam is returned.
            sonuc = txt_mny_geneltoplam.Text
        Else
            ' siparisdetay tablosunda geneltutar sütununda kayıt varsa toplam geneltutar toplanarak textbox'a
            ' yazılacak.
            For Each _currentRow In _orderDetailTable.Rows
                sonuc = _currentRow("ToplamGeneltutar")
            Next
        End If

        Return sonuc
    End Function
    ''' <summary>
    ''' Refreshes every footer box from database sums. It runs seven queries, because
    ''' toplamtutarhesapla and toplamindirimhesapla are each called twice.
    ''' </summary>
    Sub faturaaltbasliklariguncelle()

        txt_int_toplammiktar.Text = toplammiktarhesapla()
        ' txt_mny_tutar holds the current line's amount from tutarihesapla, not a sum.
        txt_mny_tutar.Text = tutarihesapla()
        txt_mny_toplamtutar.Text = toplamtutarhesapla()
        txt_mny_toplamiskonto.Text = toplamindirimhesapla()
        ' The subtotal is the summed amount minus the summed discount, for example 350 - 35 = 315.
        txt_mny_toplamaratoplam.Text = toplamtutarhesapla() - toplamindirimhesapla()
        txt_mny_toplamkdvtutari.Text = toplamkdvhesapla()
        ' Only the general total is formatted in N2; the other totals keep the default
        ' conversion to text.
        txt_mny_geneltoplam.Text = toplamgeneltutarhesapla().ToString("N2")

    End Sub
    ''' <summary>
    ''' Writes the line being edited to tbl_siparisdetay: an insert when txt_int_stokhareket_id is
    ''' -1, otherwise an update of the row with that id. The footer totals are then refreshed.
    ''' Errors appear in lbluyari and skip the totals refresh.
    ''' </summary>
    Sub stokhareketekle()

        Try

            ' The box text is compared to -1 through numeric conversion, so an empty box throws
            ' into the catch.
            If txt_int_stokhareket_id.Text = -1 Then
                Dim stokhareketi As New SqlClient.SqlCommand
                stokhareketi.Connection = _database.bag
                stokhareketi.CommandText = "set dateformat dmy insert into tbl_siparisdetay(stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,siparisbaslik_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar) values 
                (@stok_id,@depocikis_id,@miktar,@birimfiyat,@parabirimi_id,@tlbirimfiyat,@tutar,@siparisbaslik_id,@kdvdahilharic_id,@kdvorani,@indirimorani,@kdvtutari,@indirimtutari,@aratoplamtutari,@geneltutar)"

                stokhareketi.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                stokhareketi.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                stokhareketi.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                stokhareketi.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text

                stokhareketi.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue

                ' tlbirimfiyat is the unit price in lira. Dollar and euro prices are multiplied by
                ' dolarkuru or eurokuru, and a lira price is used as is. For example, 10 at a
                ' dollar rate of 30 gives 300.
                If ddl_int_parabirimi_id.Text = "$" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * CDec(dolarkuru)

                End If
                If ddl_int_parabirimi_id.Text = "€" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * CDec(eurokuru)

                End If
                If ddl_int_parabirimi_id.Text = "₺" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text)
                End If

                stokhareketi.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati

                ' The amount, discount and VAT come from the helper functions, which read the form
                ' boxes again at this point.
                stokhareketi.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()

                stokhareketi.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = txt_int_siparis_id.Text
                stokhareketi.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = VatInclusiveDropDown.SelectedValue
                stokhareketi.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                stokhareketi.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text
                ' In the insert branch, @kdvtutari and @geneltutar are added only for values 2 and
                ' 3. For any other value the command lacks those parameters, and ExecuteNonQuery
                ' throws into the catch.
                If VatInclusiveDropDown.SelectedValue = 2 Then
                    stokhareketi.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = kdvhesapla()
                End If
                If VatInclusiveDropDown.SelectedValue = 3 Then
                    stokhareketi.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                End If

                stokhareketi.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()

                ' aratoplamtutari is the amount after discount, for example 1000 - 100 = 900.
                stokhareketi.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()

                ' Example with tutar 1000, 10% discount and 20% VAT: discount 100, VAT 180,
                ' geneltutar 1000 - 100 + 180 = 1080. Under value 3 it is 900.
                If VatInclusiveDropDown.SelectedValue = 2 Then
                    stokhareketi.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla() + kdvhesapla()
                End If
                If VatInclusiveDropDown.SelectedValue = 3 Then
                    stokhareketi.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                End If

                stokhareketi.Connection.Open()
                stokhareketi.ExecuteNonQuery()
                stokhareketi.Connection.Close()
                ' Runs only after the row is stored, so the new row is included in the sums.
                faturaaltbasliklariguncelle()
            Else
                lbluyari.Text = ""
                Dim stokhareketi As New SqlClient.SqlCommand
                stokhareketi.Connection = _database.bag
                stokhareketi.CommandText = "set dateformat dmy update tbl_siparisdetay set stok_id=@stok_id,depocikis_id=@depocikis_id,miktar=@miktar,birimfiyat=@birimfiyat,parabirimi_id=@parabirimi_id,tlbirimfiyat=@tlbirimfiyat,tutar=@tutar,siparisbaslik_id=@siparisbaslik_id,kdvdahilharic_id=@kdvdahilharic_id,kdvorani=@kdvorani,
                indirimorani=@indirimorani,kdvtutari=@kdvtutari,indirimtutari=@indirimtutari,aratoplamtutari=@aratoplamtutari,geneltutar=@geneltutar where siparisdetay_id=@siparisdetay_id "

                ' The detail id selects the row to overwrite; every other column is rewritten from
                ' the form, as in the insert.
                stokhareketi.Parameters.Add("@siparisdetay_id", SqlDbType.Int).Value = txt_int_stokhareket_id.Text
                stokhareketi.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                stokhareketi.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                stokhareketi.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                stokhareketi.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text


                stokhareketi.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue

                If ddl_int_parabirimi_id.Text = "$" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * CDec(dolarkuru)

                End If
                If ddl_int_parabirimi_id.Text = "€" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * CDec(eurokuru)

                End If
                If ddl_int_parabirimi_id.Text = "₺" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text)
                End If

                stokhareketi.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati
                stokhareketi.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()

                stokhareketi.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = txt_int_siparis_id.Text
                stokhareketi.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = VatInclusiveDropDown.SelectedValue
                stokhareketi.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                stokhareketi.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text
                ' Here any value other than 3 gets the computed VAT, while @geneltutar below is
                ' still added only for 2 and 3.
                stokhareketi.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = If(VatInclusiveDropDown.SelectedValue = 3, 0, kdvhesapla())
                stokhareketi.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                stokhareketi.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                If VatInclusiveDropDown.SelectedValue = 2 Then

                    stokhareketi.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla() + kdvhesapla()
                End If
                If VatInclusiveDropDown.SelectedValue = 3 Then
                    stokhareketi.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                End If

                stokhareketi.Connection.Open()
                stokhareketi.ExecuteNonQuery()
                stokhareketi.Connection.Close()
                ' The totals are refreshed only after the update succeeds, so they reflect the
                ' changed row.
                faturaaltbasliklariguncelle()
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try

    End Sub

    ''' <summary>
    ''' Saves one line of the order in this order: validation, header save, detail write, a second
    ''' header save, and a grid reload.
    ''' </summary>
    Private Sub btnstokekle_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnstokekle.Click
        Try

            If verikontrol() = True Then

                faturakaydet()
                ' When the header id is still -1 after faturakaydet, the line is not written.
                If txt_int_siparis_id.Text = -1 Then Exit Sub

                stokhareketekle()
                ' Stops only when an update reported an error, keeping the detail id so the same
                ' row can be retried. After an insert, the flow continues even if stokhareketekle
                ' set a message. The label test works because verikontrol cleared lbluyari first.
                If txt_int_stokhareket_id.Text <> -1 And lbluyari.Text <> "" Then Exit Sub
                ' Resetting the id to -1 makes the next add insert a new row rather than overwrite
                ' this one.
                txt_int_stokhareket_id.Text = -1
                ' faturakaydet runs a second time, after the detail row and the footer totals have
                ' been refreshed.
                faturakaydet()
                ' The grid is reloaded last so it shows the stored line with its money columns
                ' formatted.
                stokhareketgösterkdv()

            End If


        Catch ex As Exception
            ' Exceptions from faturakaydet and verikontrol end here; stokhareketekle and the grid
            ' load catch their own.
            lbluyari.Text = ex.Message
        End Try
    End Sub
End Class
