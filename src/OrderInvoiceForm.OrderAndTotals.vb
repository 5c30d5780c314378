' Turns a quote into an order and computes the totals at the foot of the invoice form. Saving
' inserts an order header from the form's boxes and links or copies the quote's lines into order
' detail rows. It then marks the quote as ordered, loads the saved order into ExchangeRateForm and
' hands control to that form. The total helpers sum the quote's lines in the database, and the
' line helpers work from the VAT and discount boxes. Every query method overwrites the shared sql,
' _productTable and _currentRow fields, so a row read before one of these calls is gone
' afterwards.
Imports System.Data.SqlClient
Imports System.Globalization

Partial Public Class OrderInvoiceForm
    Inherits Form

    Sub siparisfaturakaydet()
        lbluyari.Text = ""
        ' An order id of -1 means no header has been saved yet. When the box already holds an id,
        ' the insert and linking steps are skipped and only the load-and-hand-over part below
        ' runs.
        If txt_int_siparis_id.Text = -1 Then
            Try
                lbluyari.Text = ("")


                Dim ekle As New SqlClient.SqlCommand
                ekle.Connection = _database.CreateConnectionFromSettings()
                ' ExecuteScalar takes the first column of the first row, so the batch hands back
                ' SCOPE_IDENTITY(), the identity created by this insert in the same scope; CInt
                ' then turns that numeric value into the new order id.
                ekle.CommandText = "set dateformat dmy insert into tbl_siparisbaslik(siparisno,durumu,siparistarihi,siparissaati,gecerliliktarihi,depogiris_id,cari_id,aciklama,siparisislemturu_id,toplammiktar,toplamtutar,toplamiskonto,toplamaratoplam,
                toplamkdvtutari,geneltoplam) values(@siparisno,@durumu,@siparistarihi,@siparissaati,@gecerliliktarihi,@depogiris_id,@cari_id,@aciklama,@siparisislemturu_id,@toplammiktar,@toplamtutar,@toplamiskonto,@toplamaratoplam,@toplamkdvtutari,
                @geneltoplam) select SCOPE_IDENTITY()"

                ekle.Parameters.Add("@siparisno", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                ' A header saved here starts with status "Tek.". The load step further down
                ' disables btnstokekle only when the header reads "Sip.".
                ekle.Parameters.Add("@durumu", SqlDbType.NVarChar).Value = "Tek."
                ' Date and time come from the current clock as text, and SqlClient converts that
                ' text to the Date and Time parameter types.
                ekle.Parameters.Add("@siparistarihi", SqlDbType.Date).Value = DateAndTime.Now.ToShortDateString
                ekle.Parameters.Add("@siparissaati", SqlDbType.Time).Value = DateAndTime.Now.ToLongTimeString.ToString
                ekle.Parameters.Add("@gecerliliktarihi", SqlDbType.Date).Value = DateAndTime.Now.ToShortDateString
                ekle.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                ekle.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                ekle.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                ekle.Parameters.Add("@siparisislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
                ekle.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                ekle.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                ekle.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                ekle.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                ekle.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                ekle.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text


                ekle.Connection.Open()
                Try
                    txt_int_siparis_id.Text = CInt(ekle.ExecuteScalar())
                Finally
                    ekle.Connection.Close()
                End Try

            Catch ex As Exception
                lbluyari.Text = ex.Message
                ' Leaving here skips the linking and the status update. If the insert itself
                ' failed, the id box still holds -1, so the next call tries the insert again.
                Exit Sub
            End Try

            Try

                ' Rows(0) throws when the quote has no lines, and the outer Catch shows the
                ' message. The header inserted above stays in place and the id box already holds
                ' its id, so a retry will not insert it again.
                sql = "select * from tbl_teklifdetay where teklifbaslik_id=" & CInt(txt_int_teklifbaslik_id.Text).ToString(CultureInfo.InvariantCulture)
                _productTable = _database.oku_tabloya(sql)
                _currentRow = _productTable.Rows(0)


                Dim güncelle As New SqlClient.SqlCommand
                güncelle.Connection = _database.CreateConnectionFromSettings()
                ' Both parameters are shared by whichever update or insert statement is chosen
                ' below.
                güncelle.Parameters.Add("@teklifbaslik_id", SqlDbType.Int).Value = txt_int_teklifbaslik_id.Text
                güncelle.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = txt_int_siparis_id.Text
                Dim sql3 As String
                sql3 = "select * from tbl_siparisdetay where teklifbaslik_id=" & CInt(txt_int_teklifbaslik_id.Text).ToString(CultureInfo.InvariantCulture)
                _orderDetailTable = _database.oku_tabloya(sql3)
                ' Only the first existing detail row decides the case. If it has no order yet,
                ' every detail row of the quote is linked to the new order. If it already belongs
                ' to an order, the quote lines are copied again as new rows for this order; for
                ' example, a quote whose rows point at order 3 gets fresh rows carrying order 12.
                If _orderDetailTable.Rows.Count > 0 Then
                    _orderDetailRow = _orderDetailTable.Rows(0)
                    If IsDBNull(_orderDetailRow("siparisbaslik_id")) Then
                        sql3 = "set dateformat dmy update  tbl_siparisdetay set teklifbaslik_id=@teklifbaslik_id,siparisbaslik_id=@siparisbaslik_id  where teklifbaslik_id=@teklifbaslik_id "
                        güncelle.CommandText = sql3
                    Else

                        Dim ekle2 As New SqlClient.SqlCommand
                        ekle2.Connection = _database.CreateConnectionFromSettings()
                        ekle2.Connection.Open()
                        ' The insert-select copies each line of the quote from view_teklifdetay
                        ' and puts the quote and new order ids in place of the view's own.
                        sql3 = "set dateformat dmy insert into tbl_siparisdetay(stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,teklifbaslik_id,siparisbaslik_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar)  " _
                            & " select stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,@teklifbaslik_id,@siparisbaslik_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar from view_teklifdetay where teklifbaslik_id=@teklifbaslik_id" & ""
                        güncelle.CommandText = sql3
                        ekle2.Connection.Close()
                    End If
                    güncelle.Connection.Open()
                    Try
                        güncelle.ExecuteNonQuery()
                    Finally
                        güncelle.Connection.Close()
                    End Try
                Else


                    ' No detail rows exist yet for this quote, so every quote line is copied into
                    ' new rows for the order.
                    Dim ekle2 As New SqlClient.SqlCommand
                    ekle2.Connection = _database.CreateConnectionFromSettings()
                    ekle2.Connection.Open()
                    sql3 = "set dateformat dmy insert into tbl_siparisdetay(stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,teklifbaslik_id,siparisbaslik_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar)  " _
                     & " select stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,@teklifbaslik_id,@siparisbaslik_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar from view_teklifdetay where teklifbaslik_id=@teklifbaslik_id" & ""
                    güncelle.CommandText = sql3

                    ekle2.Connection.Close()

                    güncelle.Connection.Open()
                    güncelle.ExecuteNonQuery()
                    güncelle.Connection.Close()

                End If


                Dim güncelle3 As New SqlClient.SqlCommand
                güncelle3.Connection = _database.CreateConnectionFromSettings()
                güncelle3.CommandText = "set dateformat dmy update tbl_teklifbaslik set durumu=@durumu where teklifbaslik_id=@teklifbaslik_id"
                ' The quote's status becomes "Sip." in the database and in this form's status box
                ' at the same time.
                txt_nva_durumu.Text = "Sip."
                güncelle3.Parameters.Add("@durumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
                güncelle3.Parameters.Add("@teklifbaslik_id", SqlDbType.Int).Value = txt_int_teklifbaslik_id.Text
                güncelle3.Connection.Open()
                güncelle3.ExecuteNonQuery()
                güncelle3.Connection.Close()
            Catch ex As Exception
                lbluyari.Text = ex.Message
            End Try

        End If


        Try
            ' Both paths reach this step. Rows(0) needs at least one detail row for the order;
            ' without one, the exception goes to the label and this form stays open.
            sql = "select * from tbl_siparisdetay where siparisbaslik_id=" & CInt(txt_int_siparis_id.Text).ToString(CultureInfo.InvariantCulture)
            _productTable = _database.oku_tabloya(sql)
            _currentRow = _productTable.Rows(0)
            ExchangeRateForm.txt_int_siparis_id.Text = _currentRow("siparisbaslik_id").ToString


            ' From here on, _currentRow holds the order header, and the header fields below are
            ' copied from it.
            sql = "select * from tbl_siparisbaslik where siparisbaslik_id=" & _currentRow("siparisbaslik_id").ToString
            _productTable = _database.oku_tabloya(sql)
            _currentRow = _productTable.Rows(0)
            ExchangeRateForm.txt_nva_faturano.Text = _currentRow("siparisno")
            If _currentRow("durumu") = "Sip." Then
                ExchangeRateForm.btnstokekle.Enabled = False
            End If
            ExchangeRateForm.msk_dat_faturatarihi.Text = _currentRow("siparistarihi")

            ' A date text of nine characters gets a leading zero so that it fills the
            ' ten-character mask.
            If ExchangeRateForm.msk_dat_faturatarihi.Text.Length = 9 Then
                ExchangeRateForm.msk_dat_faturatarihi.Text = "0" + ExchangeRateForm.msk_dat_faturatarihi.Text
            End If
            ExchangeRateForm.msk_dat_faturasaati.Text = _currentRow("siparissaati").ToString
            ExchangeRateForm.msk_dat_gecerliliktarihi.Text = _currentRow("gecerliliktarihi")
            _database.tarihduzelt(ExchangeRateForm.msk_dat_gecerliliktarihi)
            ExchangeRateForm.txt_nva_durumu.Text = _currentRow("durumu")
            ExchangeRateForm.txt_nva_aciklama.Text = _currentRow("aciklama")
            ExchangeRateForm.txt_int_toplammiktar.Text = _currentRow("toplammiktar")
            ExchangeRateForm.txt_mny_toplamtutar.Text = _currentRow("toplamtutar")
            ExchangeRateForm.txt_mny_toplamiskonto.Text = _currentRow("toplamiskonto")
            ExchangeRateForm.txt_mny_toplamaratoplam.Text = _currentRow("toplamaratoplam")
            ExchangeRateForm.txt_mny_toplamkdvtutari.Text = _currentRow("toplamkdvtutari")
            ExchangeRateForm.txt_mny_geneltoplam.Text = _currentRow("geneltoplam")

            ' The quote status is written again on every call, so on the new-order path it is
            ' written twice.
            Dim güncelle3 As New SqlClient.SqlCommand
            güncelle3.Connection = _database.CreateConnectionFromSettings()
            güncelle3.CommandText = "set dateformat dmy update tbl_teklifbaslik set durumu=@durumu where teklifbaslik_id=@teklifbaslik_id"
            txt_nva_durumu.Text = "Sip."
            güncelle3.Parameters.Add("@durumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
            güncelle3.Parameters.Add("@teklifbaslik_id", SqlDbType.Int).Value = txt_int_teklifbaslik_id.Text
            güncelle3.Connection.Open()
            Try
                güncelle3.ExecuteNonQuery()
            Finally
                güncelle3.Connection.Close()
            End Try
            ' This form closes before the other form is shown. The combo boxes and the account id
            ' are set after Show, still from the header row held in _currentRow.
            Me.Close()
            ExchangeRateForm.Show()
            ExchangeRateForm.ddl_int_depogiris_id.SelectedValue = _currentRow("depogiris_id")
            ExchangeRateForm.txt_int_cari_id.Text = _currentRow("cari_id")
            ExchangeRateForm.ddl_int_faturaislemturu_id.SelectedValue = _currentRow("siparisislemturu_id")

        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try


    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' Only one WarehouseTableForm is kept open. A disposed or never-created window is built
        ' anew; an existing one is restored if minimised and brought to the front.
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

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' The same single-window handling is used for UnitForm.
        If childForm4 Is Nothing OrElse childForm4.IsDisposed Then
            childForm4 = New UnitForm()

            childForm4.Show()
        Else
            If childForm4.WindowState = FormWindowState.Minimized Then
                childForm4.WindowState = FormWindowState.Normal
            End If
            childForm4.BringToFront()
            childForm4.Focus()
        End If
    End Sub
    Private Sub btnfaturalandir_Click(sender As Object, e As EventArgs) Handles btnfaturalandir.Click
        siparisfaturakaydet()


    End Sub

    ''' <summary>
    ''' SUM always returns one row and gives NULL when the quote has no lines. In that case the
    ''' current text of the total box is converted and returned unchanged. The function has no
    ''' declared type, so the Decimal comes back as an Object.
    ''' </summary>
    Function toplamtutarhesapla()
        Dim thesap As Decimal
        sql = "SELECT SUM(tutar) AS ToplamTutar  FROM tbl_teklifdetay WHERE teklifbaslik_id=" & CInt(txt_int_teklifbaslik_id.Text).ToString(CultureInfo.InvariantCulture)
        _productTable = _database.oku_tabloya(sql)
        _currentRow = _productTable.Rows(0)
        If IsDBNull(_currentRow("ToplamTutar")) Then

            thesap = txt_mny_toplamtutar.Text
        Else
            ' The loop runs over that single row and uses the shared _currentRow field as its
            ' variable, so the field ends up pointing at the sum row.
            For Each _currentRow In _productTable.Rows
                thesap = _currentRow("ToplamTutar")
            Next
        End If


        Return thesap
    End Function
    ''' <summary>
    ''' Works like the amount total but sums quantities, falling back to the total quantity box when
    ''' no lines exist.
    ''' </summary>
    Function toplammiktarhesapla()
        Dim topsap As Decimal
        sql = "SELECT SUM(miktar) AS ToplamMiktar  FROM tbl_teklifdetay WHERE teklifbaslik_id=" & CInt(txt_int_teklifbaslik_id.Text).ToString(CultureInfo.InvariantCulture)
        _productTable = _database.oku_tabloya(sql)
        _currentRow = _productTable.Rows(0)
        If IsDBNull(_currentRow("ToplamMiktar")) Then
            topsap = txt_int_toplammiktar.Text
        Else
            For Each _currentRow In _productTable.Rows
                topsap = _currentRow("ToplamMiktar")
            Next
        End If
        Return topsap
    End Function
    ''' <summary>
    ''' Sums the line grand totals of the quote. With no lines it falls back to the grand total box,
    ''' which its caller overwrites with N2 text.
    ''' </summary>
    Function toplamgeneltutarhesapla() As Decimal
        Dim thesap As Decimal
        sql = "SELECT SUM(geneltutar) AS ToplamGeneltutar  FROM tbl_teklifdetay WHERE teklifbaslik_id=" & CInt(txt_int_teklifbaslik_id.Text).ToString(CultureInfo.InvariantCulture)
        _productTable = _database.oku_tabloya(sql)
        _currentRow = _productTable.Rows(0)
        If IsDBNull(_currentRow("ToplamGeneltutar")) Then
            thesap = txt_mny_geneltoplam.Text
        Else
            For Each _currentRow In _productTable.Rows
                thesap = _currentRow("ToplamGeneltutar")

            Next
        End If


        Return thesap
    End Function
    ''' <summary>
    ''' Sums the line discount amounts of the quote, falling back to the total discount box.
    ''' </summary>
    Function toplamindirimhesapla()
        Dim thesap As Decimal
        sql = "SELECT SUM(indirimtutari) AS Toplamİndirim  FROM tbl_teklifdetay WHERE teklifbaslik_id=" & CInt(txt_int_teklifbaslik_id.Text).ToString(CultureInfo.InvariantCulture)
        _productTable = _database.oku_tabloya(sql)
        _currentRow = _productTable.Rows(0)
        If IsDBNull(_currentRow("Toplamİndirim")) Then
            thesap = txt_mny_toplamiskonto.Text
        Else
            For Each _currentRow In _productTable.Rows
                thesap = _currentRow("Toplamİndirim")
            Next
        End If


        Return thesap
    End Function
    ''' <summary>
    ''' Sums the line VAT amounts of the quote, falling back to the total VAT box.
    ''' </summary>
    Function toplamkdvhesapla()
        Dim thesap As Decimal
        sql = "SELECT SUM(kdvtutari) AS ToplamKdv  FROM  tbl_teklifdetay WHERE teklifbaslik_id=" & CInt(txt_int_teklifbaslik_id.Text).ToString(CultureInfo.InvariantCulture)
        _productTable = _database.oku_tabloya(sql)
        _currentRow = _productTable.Rows(0)
        If IsDBNull(_currentRow("ToplamKdv")) Then
            thesap = txt_mny_toplamkdvtutari.Text
        Else
            For Each _currentRow In _productTable.Rows
                thesap = _currentRow("ToplamKdv")
            Next
        End If


        Return thesap
    End Function

    ''' <summary>
    ''' A blank VAT box gives 0. Otherwise the result is the line amount less the discount times
    ''' the rate: if tutarihesapla returns 200, with no discount and 18 in the box, the result is 36.
    ''' </summary>
    Function CalculateVat()
        Dim kdv As Decimal = 0
        Dim kdvbedeli As Decimal = 0
        If txt_int_kdv.Text <> "" Then
            kdv = txt_int_kdv.Text
            ' tutarihesapla is evaluated here and again inside indirimhesapla. With 200, a 10
            ' discount and 18 VAT, the discount is 20 and the VAT is 180 * 18 / 100 = 32.4.
            kdvbedeli = (tutarihesapla() - indirimhesapla()) * kdv / 100


        End If


        Return kdvbedeli
    End Function

    ''' <summary>
    ''' A blank discount box gives 0. Otherwise the box is read as a percentage of tutarihesapla, so
    ''' 200 with 10 in the box gives 20.
    ''' </summary>
    Function indirimhesapla()
        Dim indirim As Decimal = 0
        Dim indirimbedeli As Decimal = 0
        If txt_int_iskonto.Text <> "" Then
            indirim = txt_int_iskonto.Text
            indirimbedeli = tutarihesapla() * indirim / 100


        End If


        Return indirimbedeli
    End Function
    ''' <summary>
    ''' The checks run in a fixed order, and the first one that fails shows its message and stops.
    ''' </summary>
    Function verikontrol()
        lbluyari.Text = ""
        Dim kayitDurumu As Boolean = False
        Dim mesajlar As String = ""
        ' "  .  ." is the text of the date mask when nothing has been typed into it.
        If msk_dat_faturatarihi.Text = "  .  ." Then
            MessageBox.Show("Fatura Tarihini Seçiniz")
            ' Returning the function's own name gives its never-assigned value, Nothing, which
            ' reads as False where a Boolean is expected.
            Return verikontrol
        ElseIf txt_nva_faturano.Text = "" Then
            MessageBox.Show("Fatura Noyu giriniz")
            Return verikontrol
        ElseIf ddl_int_depogiris_id.SelectedValue = 0 Then
            MessageBox.Show("Depo seçiniz")
            Return verikontrol
        ElseIf txt_int_cari_id.Text = "" Then
            MessageBox.Show("Cari Seçiniz")
            Return verikontrol
        ElseIf txt_int_stok_id.Text = "" Then
            MessageBox.Show("Stok Seçiniz")
            Return verikontrol
        ElseIf txt_int_kdv.Text = "" Then
            MessageBox.Show("Kdvyi Giriniz")
            Return verikontrol
        ElseIf txt_int_iskonto.Text = "" Then
            MessageBox.Show("İndirimi Giriniz")
            Return verikontrol
        ElseIf txt_int_miktar.Text = "" Then
            MessageBox.Show("Miktarı giriniz")
            Return verikontrol
        ElseIf txt_mny_birimfiyat.Text = "" Then
            MessageBox.Show("Birim fiyatı giriniz")
            Return verikontrol
        ElseIf (ddl_int_parabirimi_id.Text = "$" And dolarkuru = 0) Or (ddl_int_parabirimi_id.Text = "€" And eurokuru = 0) Then
            MessageBox.Show("Kur bulunamadı")
            Return verikontrol
        ElseIf ddl_int_depogiris_id.Text <> "" And txt_int_stok_id.Text <> "" And txt_int_cari_id.Text <> "" And txt_int_miktar.Text <> "" And txt_mny_birimfiyat.Text <> "" Then
            kayitDurumu = True
            Return kayitDurumu
        Else
            Return verikontrol
        End If

    End Function


    Sub stokhareketgösterkdv()
        Try
            Dim str As String = ""
            str = ""
            ' The grid shows the lines of the current quote from view_teklifdetay; CInt rejects a
            ' non-numeric quote id before the query is built.
            str = "select teklifdetay_id,teklifbaslik_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_teklifdetay where 1=1 And teklifbaslik_id= " & CInt(txt_int_teklifbaslik_id.Text).ToString(CultureInfo.InvariantCulture) & ""

            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(str)


            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(str)

            For Each column As DataGridViewColumn In dgv_tbl_stokhareket.Columns
                ' The checks match by substring. "tutar" also matches geneltutar, kdvtutari and
                ' indirimtutari, and "birimfiyat" matches tlbirimfiyat. Rate columns such as
                ' kdvorani stay unformatted.
                If column.Name.Contains("geneltutar") Or column.Name.Contains("kdvtutari") Or column.Name.Contains("birimfiyat") Or column.Name.Contains("tlbirimfiyat") Or column.Name.Contains("tutar") Or column.Name.Contains("indirimtutari") Then
                    column.DefaultCellStyle.Format = "N2"
                    ' N2 with tr-TR uses a dot for thousands and a comma for decimals, so 1234.5
                    ' shows as 1.234,50.
                    column.DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("tr-TR")
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next


        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Each helper runs its own query and overwrites the shared fields. The fallbacks read the same
    ''' boxes being filled, so for a quote without lines those boxes keep their previous values.
    ''' </summary>
    Sub faturaaltbasliklariguncelle()

        txt_int_toplammiktar.Text = toplammiktarhesapla()
        txt_mny_tutar.Text = tutarihesapla()
        txt_mny_toplamtutar.Text = toplamtutarhesapla()
        txt_mny_toplamiskonto.Text = toplamindirimhesapla()
        ' The subtotal queries both sums again: 1000 in amounts and 100 in discounts give 900.
        txt_mny_toplamaratoplam.Text = toplamtutarhesapla() - toplamindirimhesapla()
        txt_mny_toplamkdvtutari.Text = toplamkdvhesapla()
        Dim toplamgeneltutar As Decimal = toplamgeneltutarhesapla()
        ' Only the grand total is formatted with N2. The other boxes get the default
        ' conversion of the Decimal.
        txt_mny_geneltoplam.Text = toplamgeneltutar.ToString("N2")
    End Sub
End Class
