' Fills the lookup combos, reloads the stock-movement grid from database views when an id box
' changes, and works out line and invoice amounts for a sales invoice. Every id put into SQL text
' goes through sayi, so a non-numeric box makes the handler throw and show the message in
' lbluyari. A line amount flows from tutarihesapla into indirimhesapla and then kdvhesapla, and
' each re-reads the entry boxes. Invoice totals come from SUM queries for the current fatura_id,
' all sharing the form-level sql, dt and dr fields. faturaaltbasliklariguncelle writes those
' totals into the footer boxes.
Imports System.Globalization
Partial Public Class SalesInvoiceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the currency combo passes 1 as the third argument; the other seven pass 0.
    ''' tutarihesapla and verikontrol compare that combo's text with "$", "€" and "₺".
    ''' </summary>
    Sub doldur()
        _currentOperator.combo_doldur(ddl_int_hareket_id, operator1.combotip.hareket, 0, 0)
        _currentOperator.combo_doldur(ddl_int_birim_id, operator1.combotip.birim, 0, 0)
        _currentOperator.combo_doldur(ddl_int_depocikis_id, operator1.combotip.depo, 0, 0)
        _currentOperator.combo_doldur(ddl_int_faturaislemturu_id, operator1.combotip.faturaislemturu, 0, 0)
        _currentOperator.combo_doldur(ddl_int_odeme, operator1.combotip.odeme, 0, 0)
        _currentOperator.combo_doldur(ddl_int_odemeturu, operator1.combotip.odemeturu, 0, 0)
        _currentOperator.combo_doldur(ddl_int_kdvdahilharic_id, operator1.combotip.kdvdahilharic, 0, 0)
        _currentOperator.combo_doldur(ddl_int_parabirimi_id, operator1.combotip.parabirimi, 1, 0)
    End Sub
    Private Function sayi(ByVal deger As String) As String
        ' Round-trips the text through Long so that only an integer reaches the SQL string, for
        ' example " 042" becomes "42". Empty text, letters or a value beyond the Long range throw,
        ' and the caller's Catch reports it.
        Return Long.Parse(deger, NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
    End Function
    Private Sub txt_int_fis_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_fis_id.TextChanged
        Try
            lbluyari.Text = ""
            Dim tmpwhr As String = ""
            ' The SQL has no brackets, so it reads as (fis_id = X) or fatura_id = Y. Lines of the
            ' fis and lines of the current invoice both appear, and an empty invoice box makes the
            ' whole load fail.
            tmpwhr += " or fatura_id=" & sayi(txt_int_fatura_id.Text)
            Dim sqlt As String = "select stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_stokhareket where 1=1 and fis_id= " & sayi(txt_int_fis_id.Text) + tmpwhr
            dgv_tbl_stokhareket.DataSource = vtb.oku_tabloya(sqlt)
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    Private Sub txt_int_stokhareket_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stokhareket_id.TextChanged

    End Sub
    Private Sub txt_int_cari_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_cari_id.TextChanged
        Try
            ' If no row matches, Rows.Item(0) throws and the Catch shows the message, so the code
            ' and name boxes keep their old text.
            Dim sqlt As String = "select * from view_cari where cari_id=" & sayi(txt_int_cari_id.Text)
            dtcari = vtb.oku_tabloya(sqlt)
            drcari = dtcari.Rows.Item(0)
            If Not drcari("cari_id") Is Nothing Then
                ' Each row overwrites the two boxes, so if several rows come back, the last one is
                ' shown.
                For Each drcari In dtcari.Rows
                    txt_nva_carikodu.Text = drcari("carikodu")
                    txt_nva_cariadi.Text = drcari("cariadi")
                Next
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub
    Function tutarihesapla()
        ' An empty quantity stays 0, so the line amount is 0 whatever the price is.
        Dim tmpmiktar As Decimal = 0
        Dim tmpfiyat As Decimal = 0
        If txt_int_miktar.Text <> "" Then
            tmpmiktar = CDec(txt_int_miktar.Text)
        End If

        If txt_mny_birimfiyat.Text <> "" Then
            ' CDec parses with the current culture, so under Turkish settings "12,5" reads as
            ' 12.5. Text that cannot be parsed throws out of this function to its caller.
            tmpfiyat = CDec(txt_mny_birimfiyat.Text)

            ' Foreign prices become local-currency amounts before the multiply. With "$", quantity
            ' 4, price 200 and dolarkuru 30, the amount is 4 × 6000 = 24000. Any other symbol
            ' leaves the price as typed.
            If ddl_int_parabirimi_id.Text = "$" Then
                tmpfiyat = CDec(txt_mny_birimfiyat.Text) * dolarkuru
            End If
            If ddl_int_parabirimi_id.Text = "€" Then
                tmpfiyat = CDec(txt_mny_birimfiyat.Text) * eurokuru
            End If
            If ddl_int_parabirimi_id.Text = "₺" Then
                tmpfiyat = CDec(txt_mny_birimfiyat.Text)
            End If
        End If

        ' Also stored in the form field tutari, so every call overwrites it with the latest line
        ' amount.
        tutari = CDec(tmpmiktar * tmpfiyat)
        Return tutari
    End Function
    Private Sub btnyenistok_Click(sender As Object, e As EventArgs) Handles btnyenistok.Click
        ' These number-to-Text assignments use implicit conversion. Each one raises that box's
        ' TextChanged, and the handlers for this box and the stock code and name boxes are empty.
        txt_int_stokhareket_id.Text = -1
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        ' Sets the defaults for a new line: quantity 1, and VAT, discount and price 0. This keeps
        ' tutarihesapla, indirimhesapla and kdvhesapla from meeting empty boxes.
        txt_int_miktar.Text = 1
        ddl_int_birim_id.Text = ""
        txt_int_kdv.Text = 0
        txt_mny_birimfiyat.Text = 0
        txt_int_iskonto.Text = 0
    End Sub
    Private Sub txt_nva_stokkodu_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_stokkodu.TextChanged

    End Sub

    Private Sub txt_nva_stokadi_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_stokadi.TextChanged

    End Sub

    Private Sub txt_nva_durumu_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_durumu.TextChanged

    End Sub

    Private Sub txtara_TextChanged(sender As Object, e As EventArgs) Handles txtara.TextChanged
        Try
            ' Adding % after the typed text makes a starts-with match, so typing "vid" lists every
            ' stokadi that begins with "vid" on this invoice.
            Dim tmpkriter As String = "%"
            ' Doubling single quotes keeps a name such as O'Neil inside the string literal. A % or
            ' _ typed by the user still acts as a LIKE wildcard.
            Dim sqlt As String = "select  stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar    from view_stokhareket where fatura_id=" & sayi(txt_int_fatura_id.Text) & " and stokadi like '" & txtara.Text.Replace("'", "''") & tmpkriter & "'"
            dgv_tbl_stokhareket.DataSource = vtb.oku_tabloya(sqlt)
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub
    Private Sub txt_int_siparis_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_siparis_id.TextChanged
        Try
            lbluyari.Text = ""
            Dim tmpwhr As String = ""
            tmpwhr += " or fatura_id=" & sayi(txt_int_fatura_id.Text)
            ' Reads view_siparisdetay, which returns different columns, into the same grid. The
            ' grid's columns are replaced by those of this result.
            Dim sqlt As String = "select siparisdetay_id,siparisbaslik_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_siparisdetay where 1=1 and siparisbaslik_id= " & sayi(txt_int_siparis_id.Text) + tmpwhr
            dgv_tbl_stokhareket.DataSource = vtb.oku_tabloya(sqlt)
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    Function toplamtutarhesapla()
        Dim tdecimal As Decimal
        ' SUM gives one row even when the invoice has no lines. In that case the value is NULL.
        sql = "SELECT SUM(tutar) AS ToplamTutar  FROM tbl_stokhareket WHERE fatura_id=" + sayi(txt_int_fatura_id.Text)
        dt = vtb.oku_tabloya(sql)
        dr = dt.Rows.Item(0)
        ' With no saved lines, the box's own value is parsed and returned, so the footer keeps
        ' what it showed before.
        If IsDBNull(dr("ToplamTutar")) Then
            tdecimal = CDec(txt_mny_toplamtutar.Text)
        Else
            ' Walks the single result row, so tdecimal ends up holding the sum.
            For Each dr In dt.Rows
                tdecimal = dr("ToplamTutar")
            Next
        End If
        Return tdecimal
    End Function

    Private Sub Label35_Click(sender As Object, e As EventArgs) Handles Label35.Click

    End Sub
    Private Sub dgv_tbl_stokhareket_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_stokhareket.CellContentClick


    End Sub

    Private Sub txt_int_irsaliye_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_irsaliye_id.TextChanged
        Try
            lbluyari.Text = ""
            Dim tmpwhr As String = ""
            tmpwhr += " or fatura_id=" & sayi(txt_int_fatura_id.Text)
            ' Same pattern as the fis handler, but it filters by irsaliye_id and omits the
            ' currency columns.
            Dim sqlt As String = "select stokhareket_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_stokhareket where 1=1 and irsaliye_id= " & sayi(txt_int_irsaliye_id.Text) + tmpwhr
            dgv_tbl_stokhareket.DataSource = vtb.oku_tabloya(sqlt)
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    Function toplammiktarhesapla()
        Dim tdecimal As Decimal
        ' Same NULL fallback as toplamtutarhesapla, here to txt_int_toplammiktar.
        sql = "SELECT SUM(miktar) AS ToplamMiktar  FROM tbl_stokhareket WHERE fatura_id=" + sayi(txt_int_fatura_id.Text)
        dt = vtb.oku_tabloya(sql)
        dr = dt.Rows.Item(0)
        If IsDBNull(dr("ToplamMiktar")) Then
            tdecimal = CDec(txt_int_toplammiktar.Text)
        Else
            For Each dr In dt.Rows
                tdecimal = dr("ToplamMiktar")

            Next
        End If
        Return tdecimal
    End Function
    Function toplamindirimhesapla()
        Dim tdecimal As Decimal
        ' The alias includes the Turkish dotted İ, so the dr("Toplamİndirim") lookups below must
        ' use the same spelling.
        sql = "SELECT SUM(indirimtutari) AS Toplamİndirim  FROM tbl_stokhareket WHERE fatura_id=" + sayi(txt_int_fatura_id.Text)
        dt = vtb.oku_tabloya(sql)
        dr = dt.Rows.Item(0)
        If IsDBNull(dr("Toplamİndirim")) Then
            tdecimal = CDec(txt_mny_toplamiskonto.Text)
        Else
            For Each dr In dt.Rows
                tdecimal = dr("Toplamİndirim")
            Next
        End If
        Return tdecimal
    End Function

    Private Sub prknde_Click(sender As Object, e As EventArgs) Handles prknde.Click
        Try
            ' Copies the stock's satisfiyati into the unit price. An empty result or a bad id ends
            ' in the empty Catch, which leaves the price as it was and shows no message.
            Dim sqlt As String = "select * from view_stok where stok_id=" & sayi(txt_int_stok_id.Text)
            dtmalzeme = vtb.oku_tabloya(sqlt)
            drmalzeme = dtmalzeme.Rows.Item(0)
            If Not drmalzeme("stok_id") Is Nothing Then
                For Each drmalzeme In dtmalzeme.Rows
                    txt_mny_birimfiyat.Text = drmalzeme("satisfiyati")
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tptn_Click(sender As Object, e As EventArgs) Handles WholesaleMenuItem.Click
        Try
            ' Same as prknde_Click, but uses toptansatisfiyati.
            Dim sqlt As String = "select * from view_stok where stok_id=" & sayi(txt_int_stok_id.Text)
            dtmalzeme = vtb.oku_tabloya(sqlt)
            drmalzeme = dtmalzeme.Rows.Item(0)
            If Not drmalzeme("stok_id") Is Nothing Then
                For Each drmalzeme In dtmalzeme.Rows
                    txt_mny_birimfiyat.Text = drmalzeme("toptansatisfiyati")
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' A form shown with Show is disposed when it is closed, so IsDisposed means a new window
        ' is needed. Otherwise the existing one is restored and raised, which keeps only one open.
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
        ' Same single-window reuse as Button2_Click, for UnitForm.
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
    Function toplamkdvhesapla()
        Dim tdecimal As Decimal
        ' NULL falls back to txt_mny_toplamkdvtutari, like the other total functions.
        sql = "SELECT SUM(kdvtutari) AS ToplamKdv  FROM  tbl_stokhareket WHERE fatura_id=" + sayi(txt_int_fatura_id.Text)
        dt = vtb.oku_tabloya(sql)
        dr = dt.Rows.Item(0)
        If IsDBNull(dr("ToplamKdv")) Then
            tdecimal = CDec(txt_mny_toplamkdvtutari.Text)
        Else
            For Each dr In dt.Rows
                tdecimal = dr("ToplamKdv")
            Next
        End If
        Return tdecimal
    End Function
    ''' <summary>
    ''' VAT is a percentage of the converted line amount less the discount. For example, 800 with 40
    ''' off at 18 gives 136.8.
    ''' </summary>
    Function kdvhesapla()
        Dim tmpyuzde As Decimal = 0
        Dim tutar As Decimal = 0
        If txt_int_kdv.Text <> "" Then
            ' The string-to-Decimal assignment uses the current culture. Text that is not a number
            ' throws to the caller.
            tmpyuzde = txt_int_kdv.Text
            ' tutarihesapla runs twice here, once directly and once inside indirimhesapla, and
            ' each run re-reads the boxes and rewrites tutari.
            tutar = (tutarihesapla() - indirimhesapla()) * tmpyuzde / 100
        End If
        Return tutar
    End Function
    ''' <summary>
    ''' Discount is a percentage of the gross line amount, not of the amount after VAT. For example,
    ''' 800 at 5 gives 40.
    ''' </summary>
    Function indirimhesapla()
        Dim tmpyuzde As Decimal = 0
        Dim tutar As Decimal = 0
        If txt_int_iskonto.Text <> "" Then
            ' An empty discount box returns 0 without calling tutarihesapla.
            tmpyuzde = txt_int_iskonto.Text
            tutar = CDec(tutarihesapla() * tmpyuzde / 100)
        End If
        Return tutar
    End Function

    Private Sub btnvadetarihi_Click(sender As Object, e As EventArgs) Handles btnvadetarihi.Click
        ' The key is written into the default DateTimeForm instance's secim box before Show, so it
        ' is in place when that window opens.
        DateTimeForm.secim.Text = "satisfaturasivadetarihi"
        DateTimeForm.Show()
    End Sub
    Function verikontrol()
        lbluyari.Text = ""
        ' The function has no declared type. It is set to True only on the last branch; on every
        ' other path the result is left unassigned, which is Nothing.
        Dim tmpkont As Boolean = False
        Dim donecek As String = ""
        ' "  .  ." is the mask's literals with no digits typed, which means no date has been
        ' entered.
        If msk_dat_faturatarihi.Text = "  .  ." Then
            MessageBox.Show("Fatura Tarihini Seçiniz")
        ElseIf txt_nva_faturano.Text = "" Then
            MessageBox.Show("Fatura Noyu giriniz")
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
            tmpkont = True
            verikontrol = tmpkont
        End If
    End Function

    Sub stokhareketgöster()
        Try
            lbluyari.Text = ""
            Dim tmpwhr As String = ""
            tmpwhr += " and fatura_id=" & sayi(txt_int_fatura_id.Text)
            ' Uses and rather than or, so only this invoice's lines that have no fis_id are
            ' listed.
            Dim sqlt As String = "select stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_stokhareket where 1=1 and fis_id is NULL" + tmpwhr
            dgv_tbl_stokhareket.DataSource = vtb.oku_tabloya(sqlt)
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    Sub stokhareketgösterkdv()
        Try
            lbluyari.Text = ""
            Dim tmpwhr As String = ""

            ' With three ORed ids, the fis, invoice and irsaliye boxes must all hold integers. If
            ' any one fails in sayi, the grid keeps its old rows.
            tmpwhr += " or fatura_id=" & sayi(txt_int_fatura_id.Text)
            tmpwhr += " or irsaliye_id=" & sayi(txt_int_irsaliye_id.Text)
            Dim sqlt As String = "select stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_stokhareket where 1=1 and fis_id= " & sayi(txt_int_fis_id.Text) + tmpwhr
            dgv_tbl_stokhareket.DataSource = vtb.oku_tabloya(sqlt)
            ' This runs after DataSource is set, because the columns exist only once the table is
            ' bound.
            For Each column As DataGridViewColumn In dgv_tbl_stokhareket.Columns
                ' Contains("tutar") already covers geneltutar, indirimtutari and kdvtutari, and
                ' "birimfiyat" covers tlbirimfiyat. With tr-TR, 2500 shows as "2.500,00".
                If column.Name.Contains("tutar") Or
               column.Name.Contains("geneltutar") Or
               column.Name.Contains("birimfiyat") Or
               column.Name.Contains("tlbirimfiyat") Or
               column.Name.Contains("indirimtutari") Or
               column.Name.Contains("kdvtutari") Then
                    column.DefaultCellStyle.Format = "N2" ' Binlik ayırıcı + 2 ondalık
                    column.DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("tr-TR")
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    Function toplamgeneltutarhesapla() As Decimal
        Dim tdecimal As Decimal
        sql = "SELECT SUM(geneltutar) AS ToplamGeneltutar  FROM tbl_stokhareket WHERE fatura_id=" + sayi(txt_int_fatura_id.Text)
        dt = vtb.oku_tabloya(sql)
        dr = dt.Rows.Item(0)
        If IsDBNull(dr("ToplamGeneltutar")) Then
            tdecimal = CDec(txt_mny_geneltoplam.Text)
        Else
            For Each dr In dt.Rows
                tdecimal = dr("ToplamGeneltutar")
            Next
        End If
        Return tdecimal
    End Function
    Sub faturaaltbasliklariguncelle()

        ' The totals come from saved rows in tbl_stokhareket, so a line still being typed counts
        ' only in txt_mny_tutar.
        txt_int_toplammiktar.Text = toplammiktarhesapla()

        ' Uses the current entry boxes. Non-numeric text there throws straight out of this
        ' routine, because it has no Try.
        txt_mny_tutar.Text = tutarihesapla()
        txt_mny_toplamtutar.Text = toplamtutarhesapla()

        txt_mny_toplamiskonto.Text = toplamindirimhesapla()
        ' Runs two fresh SUM queries rather than reusing the boxes set above. For example, a total
        ' of 800 with 40 discount gives 760.
        txt_mny_toplamaratoplam.Text = toplamtutarhesapla() - toplamindirimhesapla()

        ' The Decimal-to-Text conversions here use the current culture's default format, without
        ' thousands grouping.
        txt_mny_toplamkdvtutari.Text = toplamkdvhesapla()
        Dim geneltoplam As Decimal = toplamgeneltutarhesapla()
        ' Only the grand total is written with N2, so 1234.5 shows as "1.234,50" in Turkish.
        ' The other boxes use the current culture's default text.
        Dim formatliDeger As String = geneltoplam.ToString("N2")
        txt_mny_geneltoplam.Text = formatliDeger
    End Sub


End Class
