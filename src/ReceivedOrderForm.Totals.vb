' Saves an order's line items to SQL Server, keeps the order's footer totals in step with them,
' and hands the order over to the sales invoice form. stokhareketekle inserts or updates one
' detail row, working its amounts out from tutarihesapla, indirimhesapla and kdvhesapla, then
' calls faturaaltbasliklariguncelle. That method re-sums the order's detail rows through the
' toplam...hesapla functions and writes each sum into a footer text box. All of these share the
' form-level sql, _itemTable and _itemRow with faturayaaktar, so each query overwrites what the
' previous one left there. faturayaaktar copies the selected order's header onto SalesInvoiceForm,
' marks the order "F", closes this form and shows the invoice form.
Imports System.Data.SqlClient
Imports System.Globalization

Partial Public Class ReceivedOrderForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes the order ID from the grid's current row, reads that order's header row, and fills
    ''' SalesInvoiceForm's boxes and combo boxes from it. Any exception, including one from an empty
    ''' grid or a missing header row, is shown in lbluyari instead.
    ''' </summary>
    Sub faturayaaktar()
        Try
            Dim siparisbaslikid As Integer = dgv_tbl_stokhareket.CurrentRow.Cells("siparisbaslik_id").Value
            Dim faturaid As Integer
            ' A DBNull fatura_id is passed on as -1, so the invoice form always receives a number
            ' in txt_int_fatura_id.
            If IsDBNull(dgv_tbl_stokhareket.CurrentRow.Cells("fatura_id").Value) Then faturaid = -1 Else faturaid = dgv_tbl_stokhareket.CurrentRow.Cells("fatura_id").Value
            sql = "select * from tbl_siparisbaslik where siparisbaslik_id=" & siparisbaslikid.ToString
            _itemTable = _database.oku_tabloya(sql)
            ' If no header row matches, Rows(0) throws before anything is copied, and the Catch
            ' shows the message.
            _itemRow = _itemTable.Rows(0)
            SalesInvoiceForm.txt_int_siparis_id.Text = siparisbaslikid
            SalesInvoiceForm.txt_int_fatura_id.Text = faturaid
            ' The new invoice number comes from PurchaseInvoiceForm.faturanoolustur, not from the
            ' order header.
            SalesInvoiceForm.txt_nva_faturano.Text = PurchaseInvoiceForm.faturanoolustur()
            SalesInvoiceForm.msk_dat_faturatarihi.Text = _itemRow("siparistarihi")
            ' A nine-character date text is padded with a leading zero to ten characters, so it
            ' fills every digit position of the masked date box; the same padding is applied to
            ' today's date below.
            If SalesInvoiceForm.msk_dat_faturatarihi.Text.Length = 9 Then SalesInvoiceForm.msk_dat_faturatarihi.Text = "0" & SalesInvoiceForm.msk_dat_faturatarihi.Text
            SalesInvoiceForm.msk_dat_faturasaati.Text = _itemRow("siparissaati").ToString()
            SalesInvoiceForm.msk_dat_fiilisevktarihi.Text = Now.ToShortDateString()
            If SalesInvoiceForm.msk_dat_fiilisevktarihi.Text.Length = 9 Then SalesInvoiceForm.msk_dat_fiilisevktarihi.Text = "0" & SalesInvoiceForm.msk_dat_fiilisevktarihi.Text
            SalesInvoiceForm.txt_int_cari_id.Text = _itemRow("cari_id")
            SalesInvoiceForm.txt_nva_aciklama.Text = _itemRow("aciklama")
            SalesInvoiceForm.txt_int_toplammiktar.Text = _itemRow("toplammiktar")
            SalesInvoiceForm.txt_mny_toplamtutar.Text = _itemRow("toplamtutar")
            SalesInvoiceForm.txt_mny_toplamiskonto.Text = _itemRow("toplamiskonto")
            SalesInvoiceForm.txt_mny_toplamaratoplam.Text = _itemRow("toplamaratoplam")
            SalesInvoiceForm.txt_mny_toplamkdvtutari.Text = _itemRow("toplamkdvtutari")
            SalesInvoiceForm.txt_mny_geneltoplam.Text = _itemRow("geneltoplam")
            ' When the order header is already in status "F", the invoice form's btnstokekle
            ' button is disabled.
            If _itemRow("durumu") = "F" Then
                SalesInvoiceForm.btnstokekle.Enabled = False
            End If

            lbluyari.Text = ""
            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = _database.bag()
            ' The order's status is written from txt_nva_durumu, which is set to "F" just before.
            ' The row updated is the one whose ID is in this form's txt_int_siparis_id, not the
            ' grid value read at the top.
            cmd.CommandText = "set dateformat dmy update tbl_siparisbaslik set durumu=@faturalanmadurumu where siparisbaslik_id=@siparisbaslik_id"
            txt_nva_durumu.Text = "F"
            cmd.Parameters.Add("@faturalanmadurumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
            cmd.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = txt_int_siparis_id.Text
            ' The connection is closed in the Finally block, so it is released even when the
            ' update throws.
            cmd.Connection.Open()
            Try
                cmd.ExecuteNonQuery()
            Finally
                cmd.Connection.Close()
            End Try
            ' The invoice form's own status box gets "S", while the order row in the database is
            ' set to "F".
            SalesInvoiceForm.txt_nva_durumu.Text = "S"

            ' This form is closed before the invoice form is shown. The invoice form's combo box
            ' selections are made only after Show, from the header row already held in _itemRow.
            Me.Close()
            SalesInvoiceForm.Show()

            SalesInvoiceForm.ddl_int_depocikis_id.SelectedValue = _itemRow("depocikis_id")
            SalesInvoiceForm.ddl_int_odeme.SelectedValue = _itemRow("odeme_id")
            SalesInvoiceForm.ddl_int_odemeturu.SelectedValue = _itemRow("odemeturu_id")

            SalesInvoiceForm.ddl_int_faturaislemturu_id.SelectedValue = 3
            SalesInvoiceForm.ddl_int_hareket_id.SelectedValue = 3
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Invoicing from the button goes through siparisfaturakaydet, not through faturayaaktar.
    ''' </summary>
    Private Sub btnfaturalandir_Click(sender As Object, e As EventArgs) Handles btnfaturalandir.Click
        siparisfaturakaydet()
    End Sub

    ''' <summary>
    ''' Sums tutar over the detail rows of the order in txt_int_siparis_id. SUM over no rows gives
    ''' one row holding NULL, so an order with no lines keeps the total already shown in
    ''' txt_mny_toplamtutar. The loop runs over that single aggregate row, so it gives the same
    ''' value as Rows(0). A non-numeric order ID makes CInt throw to the caller.
    ''' </summary>
    Function toplamtutarhesapla()
        sql = "SELECT SUM(tutar) AS ToplamTutar  FROM tbl_siparisdetay WHERE siparisbaslik_id=" & CInt(txt_int_siparis_id.Text)
        _itemTable = _database.oku_tabloya(sql)
        _itemRow = _itemTable.Rows(0)
        Dim toplamtutar As Decimal
        If IsDBNull(_itemRow("ToplamTutar")) Then
            toplamtutar = txt_mny_toplamtutar.Text
        Else
            For Each _itemRow In _itemTable.Rows
                toplamtutar = _itemRow("ToplamTutar")
            Next
        End If
        Return toplamtutar
    End Function
    ''' <summary>
    ''' Same pattern for quantity. With no lines, the fallback is the text of txt_int_toplammiktar,
    ''' converted to Decimal under the current culture.
    ''' </summary>
    Function toplammiktarhesapla()
        sql = "SELECT SUM(miktar) AS ToplamMiktar  FROM tbl_siparisdetay WHERE siparisbaslik_id=" & CInt(txt_int_siparis_id.Text)
        _itemTable = _database.oku_tabloya(sql)
        _itemRow = _itemTable.Rows(0)
        Dim toplammiktar As Decimal
        If IsDBNull(_itemRow("ToplamMiktar")) Then
            toplammiktar = txt_int_toplammiktar.Text
        Else
            For Each _itemRow In _itemTable.Rows
                toplammiktar = _itemRow("ToplamMiktar")
            Next
        End If
        Return toplammiktar
    End Function
    ''' <summary>
    ''' Same pattern for the line totals. Unlike its siblings, this one is declared As Decimal, so
    ''' its result can be formatted directly with ToString("N2").
    ''' </summary>
    Function toplamgeneltutarhesapla() As Decimal
        sql = "SELECT SUM(geneltutar) AS ToplamGeneltutar  FROM tbl_siparisdetay WHERE siparisbaslik_id=" & CInt(txt_int_siparis_id.Text)
        _itemTable = _database.oku_tabloya(sql)
        _itemRow = _itemTable.Rows(0)
        Dim toplamgeneltutar As Decimal
        If IsDBNull(_itemRow("ToplamGeneltutar")) Then
            toplamgeneltutar = txt_mny_geneltoplam.Text
        Else
            For Each _itemRow In _itemTable.Rows
                toplamgeneltutar = _itemRow("ToplamGeneltutar")
            Next
        End If
        Return toplamgeneltutar
    End Function
    ''' <summary>
    ''' The alias is spelled with a dotted capital İ, and the column lookups below must use exactly
    ''' the same spelling to find it.
    ''' </summary>
    Function toplamindirimhesapla()
        sql = "SELECT SUM(indirimtutari) AS Toplamİndirim  FROM tbl_siparisdetay WHERE siparisbaslik_id=" & CInt(txt_int_siparis_id.Text)
        _itemTable = _database.oku_tabloya(sql)
        _itemRow = _itemTable.Rows(0)
        Dim toplamindirim As Decimal
        If IsDBNull(_itemRow("Toplamİndirim")) Then
            toplamindirim = txt_mny_toplamiskonto.Text
        Else
            For Each _itemRow In _itemTable.Rows
                toplamindirim = _itemRow("Toplamİndirim")
            Next
        End If
        Return toplamindirim
    End Function
    ''' <summary>
    ''' Same pattern for VAT amounts. With no lines, the value already shown in
    ''' txt_mny_toplamkdvtutari is kept.
    ''' </summary>
    Function toplamkdvhesapla()
        sql = "SELECT SUM(kdvtutari) AS ToplamKdv  FROM  tbl_siparisdetay WHERE siparisbaslik_id=" & CInt(txt_int_siparis_id.Text)
        _itemTable = _database.oku_tabloya(sql)
        _itemRow = _itemTable.Rows(0)
        Dim toplamkdvtutari As Decimal
        If IsDBNull(_itemRow("ToplamKdv")) Then
            toplamkdvtutari = txt_mny_toplamkdvtutari.Text
        Else
            For Each _itemRow In _itemTable.Rows
                toplamkdvtutari = _itemRow("ToplamKdv")
            Next
        End If
        Return toplamkdvtutari
    End Function
    ''' <summary>
    ''' Returns a percent of the discounted amount. For example, 200 with 10 % off at rate 18 gives
    ''' 32.4. An empty rate gives 0.
    ''' </summary>
    Function kdvhesapla()
        ' tutarihesapla is reached twice here, once directly and once through indirimhesapla, so
        ' both calls must give the same amount for the result to match the summary example.
        Dim kdv As Decimal = 0.0
        Dim kdvtutari As Decimal = 0.0
        If txt_int_kdv.Text <> "" Then
            kdv = txt_int_kdv.Text
            kdvtutari = ((tutarihesapla() - indirimhesapla()) * kdv) / 100
        End If
        Return kdvtutari
    End Function


    ''' <summary>
    ''' A percent of tutarihesapla(). For example, 200 at 10 gives 20, so with VAT added the line
    ''' total is 200 - 20 + 32.4 = 212.4.
    ''' </summary>
    Function indirimhesapla()
        Dim iskonto As Decimal = 0.0
        Dim verilcekindirim As Decimal = 0.0
        ' An empty discount box means no discount at all, not an error, so kdvhesapla and the line
        ' totals then work on the full amount.
        If txt_int_iskonto.Text <> "" Then
            iskonto = txt_int_iskonto.Text
            verilcekindirim = (tutarihesapla() * iskonto) / 100
        End If
        Return verilcekindirim
    End Function
    ''' <summary>
    ''' Checks the inputs in a fixed order and shows a message only for the first one that fails.
    ''' The result is True only when every check passes and the final condition holds; otherwise
    ''' veridurumu is never assigned, and the function returns Nothing.
    ''' </summary>
    Function verikontrol()
        lbluyari.Text = ""
        Dim veridurumu
        Dim durum As Boolean = False
        Dim uyarimesassje As String = ""
        ' "  .  ." is the text of the masked date box when no digits have been typed.
        If msk_dat_faturatarihi.Text = "  .  ." Then
            MessageBox.Show("Sipariş Tarihini Seçiniz")
        ElseIf txt_nva_faturano.Text = "" Then
            MessageBox.Show("Sipariş Noyu giriniz")
        ElseIf ddl_int_depocikis_id.SelectedValue = 0 Then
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
            MessageBox.Show("Kur bulunamadı")

        ElseIf ddl_int_depocikis_id.Text <> "" And txt_int_stok_id.Text <> "" And txt_int_cari_id.Text <> "" And txt_int_miktar.Text <> "" And txt_mny_birimfiyat.Text <> "" Then
            durum = True
            veridurumu = durum
        End If
        Return veridurumu
    End Function

    ''' <summary>
    ''' Loads detail rows that have no order header and whose fatura_id matches txt_int_fatura_id.
    ''' The fatura_id condition is built first and then appended to the query, which reuses the same
    ''' variable.
    ''' </summary>
    Sub stokhareketgöster()
        Try
            lbluyari.Text = ""
            Dim filtre As String = ""
            ' An empty or non-numeric invoice ID makes CInt throw, and the Catch shows the message
            ' in lbluyari without changing the grid.
            filtre += " And fatura_id=" & CInt(txt_int_fatura_id.Text)
            filtre = "select siparisdetay_id,siparisbaslik_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_siparisdetay where 1=1 And siparisbaslik_id Is NULL" & filtre
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(filtre)
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Shows the current order's lines in the grid and formats its money columns as N2 with Turkish
    ''' culture, right-aligned. Because Contains("tutar") already matches geneltutar, indirimtutari,
    ''' kdvtutari and tutar itself, the extra tests add only the birimfiyat columns.
    ''' </summary>
    Sub stokhareketgösterkdv()
        Try
            Dim filtre As String = ""
            filtre = "select siparisdetay_id,siparisbaslik_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_siparisdetay where 1=1 And siparisbaslik_id= " & CInt(txt_int_siparis_id.Text) & ""
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(filtre)
            For Each kolon As DataGridViewColumn In dgv_tbl_stokhareket.Columns
                If kolon.Name.Contains("tutar") Or kolon.Name.Contains("geneltutar") Or kolon.Name.Contains("birimfiyat") Or kolon.Name.Contains("tlbirimfiyat") Or kolon.Name.Contains("indirimtutari") Or kolon.Name.Contains("kdvtutari") Then
                    kolon.DefaultCellStyle.Format = "N2"
                    kolon.DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("tr-TR")
                    kolon.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Refreshes every footer box from fresh SUM queries. Each total runs its own query, and the
    ''' subtotal runs the amount and discount sums a second time. For example, line sums of 200 and
    ''' 20 give a subtotal of 180. txt_mny_tutar gets the current line's amount, not an order total.
    ''' </summary>
    Sub faturaaltbasliklariguncelle()
        txt_int_toplammiktar.Text = toplammiktarhesapla()
        txt_mny_tutar.Text = tutarihesapla()
        txt_mny_toplamtutar.Text = toplamtutarhesapla()
        txt_mny_toplamiskonto.Text = toplamindirimhesapla()
        txt_mny_toplamaratoplam.Text = toplamtutarhesapla() - toplamindirimhesapla()
        txt_mny_toplamkdvtutari.Text = toplamkdvhesapla()
        ' Only this total is formatted as N2. toplamgeneltutarhesapla reads this text back
        ' when the order has no lines, so the text must convert under the current culture.
        txt_mny_geneltoplam.Text = toplamgeneltutarhesapla().ToString("N2")
    End Sub

    ''' <summary>
    ''' A line ID of -1 means a new line and is inserted; any other value updates the detail row
    ''' with that siparisdetay_id. Either way, the footer totals are recomputed afterward.
    ''' </summary>
    Sub stokhareketekle()
        Try
            If txt_int_stokhareket_id.Text = -1 Then
                Dim stokekle As New SqlClient.SqlCommand
                stokekle.Connection = _database.bag
                stokekle.CommandText = "set dateformat dmy insert into tbl_siparisdetay(stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,siparisbaslik_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar) values 
                (@stok_id,@depocikis_id,@miktar,@birimfiyat,@parabirimi_id,@tlbirimfiyat,@tutar,@siparisbaslik_id,@kdvdahilharic_id,@kdvorani,@indirimorani,@kdvtutari,@indirimtutari,@aratoplamtutari,@geneltutar)"
                stokekle.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                stokekle.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                stokekle.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                stokekle.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                stokekle.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue
                ' The lira unit price is the typed price times the matching rate for "$" or "€",
                ' or the typed price itself for "₺". For example, 10 at a dollar rate of 30 stores
                ' 300. Any other currency text leaves birimfiyati holding its earlier value.
                If ddl_int_parabirimi_id.Text = "$" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * dolarkuru
                End If
                If ddl_int_parabirimi_id.Text = "€" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * eurokuru
                End If
                If ddl_int_parabirimi_id.Text = "₺" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text)
                End If

                stokekle.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati
                stokekle.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                stokekle.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = txt_int_siparis_id.Text
                stokekle.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = VatIncludedComboBox.SelectedValue
                stokekle.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                stokekle.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text
                ' VAT mode 2 stores the amount from kdvhesapla, and mode 3 stores 0. Each mode
                ' adds its parameter only once.
                If VatIncludedComboBox.SelectedValue = 2 Then
                    stokekle.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = kdvhesapla()
                End If
                If VatIncludedComboBox.SelectedValue = 3 Then
                    stokekle.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                End If
                stokekle.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                stokekle.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                If VatIncludedComboBox.SelectedValue = 2 Then
                    ' In mode 3 the line total is only the discounted amount. For example, 200
                    ' with 10 % off stores 180, against 212.4 in mode 2 at rate 18.
                    stokekle.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla() + kdvhesapla()
                End If
                If VatIncludedComboBox.SelectedValue = 3 Then
                    stokekle.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                End If
                stokekle.Connection.Open()
                Try
                    stokekle.ExecuteNonQuery()
                Finally
                    stokekle.Connection.Close()
                End Try

                ' Runs only after the insert has succeeded, so the recomputed sums include the new
                ' line.
                faturaaltbasliklariguncelle()
            Else
                lbluyari.Text = ""
                Dim stoktaguncelle As New SqlClient.SqlCommand
                stoktaguncelle.Connection = _database.bag
                stoktaguncelle.CommandText = "set dateformat dmy update tbl_siparisdetay set stok_id=@stok_id,depocikis_id=@depocikis_id,miktar=@miktar,birimfiyat=@birimfiyat,parabirimi_id=@parabirimi_id,tlbirimfiyat=@tlbirimfiyat,tutar=@tutar,siparisbaslik_id=@siparisbaslik_id,kdvdahilharic_id=@kdvdahilharic_id,kdvorani=@kdvorani,
                indirimorani=@indirimorani,kdvtutari=@kdvtutari,indirimtutari=@indirimtutari,aratoplamtutari=@aratoplamtutari,geneltutar=@geneltutar where siparisdetay_id=@siparisdetay_id "
                ' This ID selects which detail row is overwritten; every other column is rewritten
                ' from the form, in the same way as for an insert.
                stoktaguncelle.Parameters.Add("@siparisdetay_id", SqlDbType.Int).Value = txt_int_stokhareket_id.Text
                stoktaguncelle.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                stoktaguncelle.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                stoktaguncelle.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                stoktaguncelle.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                stoktaguncelle.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue
                If ddl_int_parabirimi_id.Text = "$" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * dolarkuru
                End If
                If ddl_int_parabirimi_id.Text = "€" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * eurokuru
                End If
                If ddl_int_parabirimi_id.Text = "₺" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text)
                End If

                stoktaguncelle.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati
                stoktaguncelle.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                stoktaguncelle.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = txt_int_siparis_id.Text
                stoktaguncelle.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = VatIncludedComboBox.SelectedValue
                stoktaguncelle.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                stoktaguncelle.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text
                If VatIncludedComboBox.SelectedValue = 2 Then
                    stoktaguncelle.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = kdvhesapla()
                End If
                If VatIncludedComboBox.SelectedValue = 3 Then
                    stoktaguncelle.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                End If
                stoktaguncelle.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                stoktaguncelle.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()

                If VatIncludedComboBox.SelectedValue = 2 Then
                    stoktaguncelle.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla() + kdvhesapla()
                End If
                If VatIncludedComboBox.SelectedValue = 3 Then
                    stoktaguncelle.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                End If
                stoktaguncelle.Connection.Open()
                Try
                    stoktaguncelle.ExecuteNonQuery()
                Finally
                    stoktaguncelle.Connection.Close()
                End Try

                ' As with an insert, the totals are re-summed only after the update succeeds.
                faturaaltbasliklariguncelle()
            End If
        Catch ex As Exception
            ' Any failure, whether from a text conversion or from SQL, shows its message here, and
            ' the footer totals are left as they were.
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

End Class
