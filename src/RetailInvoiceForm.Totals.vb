' Handles the line-item grid and footer totals of a retail invoice form. Handlers on the id boxes
' build a SELECT over view_stokhareket or view_siparisdetay and bind the result to
' dgv_tbl_stokhareket. Every id goes through SayiMetni first, so only integer text reaches the
' SQL, and any error shows in lbluyari. The line functions read the entry boxes: the amount
' converts foreign prices with dolarkuru or eurokuru, the discount is a percentage of that amount,
' and VAT is charged after the discount. The invoice-level sums query tbl_stokhareket per
' fatura_id and share the form fields sql, _itemTable and _currentRow, so each call overwrites
' what the one before it read.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Management
Partial Public Class RetailInvoiceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parses with the invariant culture, which allows surrounding spaces and a leading sign, and
    ''' returns the canonical digits, so " 42" becomes "42". Empty or non-numeric text throws
    ''' FormatException, and a value outside the Long range throws OverflowException. Each caller
    ''' relies on that exception to stop the query.
    ''' </summary>
    Private Function SayiMetni(deger As String) As String
        Return Long.Parse(deger, System.Globalization.NumberStyles.Integer, System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Sub txt_int_fis_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_fis_id.TextChanged
        Try
            lbluyari.Text = ""
            Dim sorgu As String = ""
            ' The "or" suffix is built first and then appended at the end of the full query.
            ' Because AND binds tighter than OR, fis 5 and invoice 9 give "1=1 and fis_id= 5 or
            ' fatura_id=9", which returns rows of either one. If either box is empty, SayiMetni
            ' throws and the grid keeps its old data.
            sorgu += " or fatura_id=" & SayiMetni(txt_int_fatura_id.Text)
            sorgu = "select stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar " _
                       & " from view_stokhareket where 1=1 and fis_id= " & SayiMetni(txt_int_fis_id.Text) + sorgu
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sorgu)
        Catch ex As Exception
            lbluyari.Text = ex.Message()
        End Try
    End Sub

    Private Sub txt_int_stokhareket_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stokhareket_id.TextChanged

    End Sub

    Private Sub txt_int_cari_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_cari_id.TextChanged
        Try
            sql = ""
            ' A DBNull cell is not Nothing, so the check below passes whenever a row exists. The
            ' loop leaves the code and name of the last row in the boxes.
            sql = "select * from view_cari where cari_id=" & SayiMetni(txt_int_cari_id.Text) & ""
            _itemTable = _database.oku_tabloya(sql)
            If _itemTable.Rows.Count > 0 Then
                _currentRow = _itemTable.Rows(0)
                If _currentRow("cari_id") IsNot Nothing Then
                    For Each _currentRow In _itemTable.Rows
                        txt_nva_carikodu.Text = _currentRow("carikodu")
                        txt_nva_cariadi.Text = _currentRow("cariadi")
                    Next
                End If
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString()
        End Try
    End Sub
    ''' <summary>
    ''' Has no declared return type, so it returns Object, and it converts text with the current
    ''' culture. Example: quantity 3 and price 10 in "$" with dolarkuru 30 give 3 × 300 = 900. If
    ''' the currency text is none of the three symbols, the price stays as entered. An empty
    ''' quantity gives 0.
    ''' </summary>
    Function tutarihesapla()
        Dim miktari As Decimal = 0
        Dim birimfiyati As Decimal = 0
        If txt_int_miktar.Text <> "" Then
            miktari = txt_int_miktar.Text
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
                birimfiyati = CDec(txt_mny_birimfiyat.Text)
            End If
        End If

        ' Also stores the result in the form-level tutari, so each call replaces the last line
        ' amount kept there.
        tutari = miktari * birimfiyati
        Return tutari
    End Function
    Private Sub btnyenistok_Click(sender As Object, e As EventArgs) Handles btnyenistok.Click
        ' The -1 id marks the entry as a new line. Numbers assigned to Text become their string
        ' forms.
        txt_int_stokhareket_id.Text = -1
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        VatIncludedComboBox.SelectedValue = 2
        txt_int_miktar.Text = 1
        ddl_int_birim_id.SelectedValue = 0
        txt_int_kdv.Text = 0
        txt_mny_birimfiyat.Text = 0
        txt_int_iskonto.Text = 0
        txt_nva_barkod.Focus()
    End Sub

    ''' <summary>
    ''' Filters the lines of the current invoice by name prefix. Single quotes are doubled so a name
    ''' such as O'Neil stays inside the literal, and "%" goes only at the end, so typing "Ka"
    ''' matches names that start with "Ka". A % or _ typed by the user still acts as a wildcard.
    ''' </summary>
    Private Sub txtara_TextChanged(sender As Object, e As EventArgs) Handles txtara.TextChanged
        Try
            Dim yildiz = "%"
            Dim sorgu = "select  stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar " _
                        & " from view_stokhareket where fatura_id=" & SayiMetni(txt_int_fatura_id.Text) & " and stokadi like '" & Me.txtara.Text.Replace("'", "''") & yildiz & "'"
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sorgu)
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString()
        End Try
    End Sub

    Private Sub txt_int_siparis_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_siparis_id.TextChanged
        Try
            lbluyari.Text = ""
            Dim sorgu As String = ""
            ' Same suffix pattern as the stock handler: the query returns detail rows of the order
            ' header or of the current invoice.
            sorgu += " or fatura_id=" & SayiMetni(txt_int_fatura_id.Text)
            sorgu = "select siparisdetay_id,siparisbaslik_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar " _
                       & " from view_siparisdetay where 1=1 and siparisbaslik_id= " & SayiMetni(txt_int_siparis_id.Text) + sorgu
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sorgu)
        Catch ex As Exception
            lbluyari.Text = ex.Message()
        End Try
    End Sub

    Private Sub txt_int_irsaliye_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_irsaliye_id.TextChanged
        Try
            lbluyari.Text = ""
            Dim sorgu As String = ""
            ' Here the rows of the delivery note or of the current invoice are listed. An empty
            ' invoice box still aborts the query.
            sorgu += " or fatura_id=" & SayiMetni(txt_int_fatura_id.Text)
            sorgu = "select stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar " _
                       & " from view_stokhareket where 1=1 and irsaliye_id= " & SayiMetni(txt_int_irsaliye_id.Text) + sorgu
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sorgu)
        Catch ex As Exception
            lbluyari.Text = ex.Message()
        End Try
    End Sub
    Function toplamtutarhesapla()
        ' SUM always returns one row, with NULL when the invoice has no lines, so Rows(0) exists.
        ' On NULL the box keeps its current text, converted back to Decimal.
        sql = "SELECT SUM(tutar) AS ToplamTutar " _
       & " FROM tbl_stokhareket WHERE fatura_id=" & SayiMetni(txt_int_fatura_id.Text)
        _itemTable = _database.oku_tabloya(sql)
        _currentRow = _itemTable.Rows(0)
        Dim toplamtutar As Decimal
        If IsDBNull(_currentRow("ToplamTutar")) Then
            toplamtutar = txt_mny_toplamtutar.Text
        Else
            For Each _currentRow In _itemTable.Rows
                toplamtutar = _currentRow("ToplamTutar")
            Next
        End If
        Return toplamtutar
    End Function

    Private Sub btnvadetarihi_Click(sender As Object, e As EventArgs) Handles btnvadetarihi.Click
        ' Passes a key through secim before showing the shared date form, so it knows which field
        ' the chosen date belongs to.
        DateTimeForm.secim.Text = "hizlisatisfaturasivadetarihi"
        DateTimeForm.Show()
    End Sub
    Function toplammiktarhesapla()
        ' Same single-row SUM pattern as the amount total, here over quantities.
        sql = "SELECT SUM(miktar) AS ToplamMiktar " _
           & " FROM tbl_stokhareket WHERE fatura_id=" & SayiMetni(txt_int_fatura_id.Text)
        _itemTable = _database.oku_tabloya(sql)
        _currentRow = _itemTable.Rows(0)
        Dim toplammiktar As Decimal
        If IsDBNull(_currentRow("ToplamMiktar")) Then
            toplammiktar = txt_int_toplammiktar.Text
        Else
            For Each _currentRow In _itemTable.Rows
                toplammiktar = _currentRow("ToplamMiktar")
            Next
        End If
        Return toplammiktar
    End Function
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' IsDisposed covers a window the user has closed, because the field still holds the
        ' disposed instance.
        If childForm4 Is Nothing OrElse childForm4.IsDisposed Then
            ' Child form is not opened, create a new instance and show it 
            childForm4 = New UnitForm()
            childForm4.Show()
        Else
            ' Child form is already open, bring it to the front
            If childForm4.WindowState = FormWindowState.Minimized Then
                childForm4.WindowState = FormWindowState.Normal
            End If

            childForm4.BringToFront()
            childForm4.Focus()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Same single-instance pattern as the unit window, for the warehouse list.
        If childForm3 Is Nothing OrElse childForm3.IsDisposed Then
            ' Child form is not opened, create a new instance and show it 
            childForm3 = New WarehouseTableForm()
            childForm3.Show()
        Else
            ' Child form is already open, bring it to the front
            If childForm3.WindowState = FormWindowState.Minimized Then
                childForm3.WindowState = FormWindowState.Normal
            End If

            childForm3.BringToFront()
            childForm3.Focus()
        End If
    End Sub
    Private Sub prknde_Click(sender As Object, e As EventArgs) Handles prknde.Click
        ' Copies the retail price into the unit price box. Errors are swallowed silently: an empty
        ' stock id, or no matching row (Rows(0) throws), leaves the price unchanged.
        Try
            Dim sql = "select * from view_stok where stok_id=" & SayiMetni(txt_int_stok_id.Text)
            dtmalzeme = _database.oku_tabloya(sql)
            drmalzeme = dtmalzeme.Rows(0)
            If drmalzeme("stok_id") IsNot Nothing Then
                For Each drmalzeme In dtmalzeme.Rows
                    txt_mny_birimfiyat.Text = drmalzeme("satisfiyati")
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tptn_Click(sender As Object, e As EventArgs) Handles WholesalePriceItem.Click
        ' Same as the retail price item but reads toptansatisfiyati, the wholesale price.
        Try
            Dim sql = "select * from view_stok where stok_id=" & SayiMetni(txt_int_stok_id.Text)
            dtmalzeme = _database.oku_tabloya(sql)
            drmalzeme = dtmalzeme.Rows(0)
            If drmalzeme("stok_id") IsNot Nothing Then
                For Each drmalzeme In dtmalzeme.Rows
                    txt_mny_birimfiyat.Text = drmalzeme("toptansatisfiyati")
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
    Function toplamindirimhesapla()
        ' The alias contains a dotted capital İ, and the lookups below must spell it the same way
        ' to find the column.
        sql = "SELECT SUM(indirimtutari) AS Toplamİndirim " _
      & " FROM tbl_stokhareket WHERE fatura_id=" & SayiMetni(txt_int_fatura_id.Text)
        _itemTable = _database.oku_tabloya(sql)
        _currentRow = _itemTable.Rows(0)
        Dim toplamindirim As Decimal
        If IsDBNull(_currentRow("Toplamİndirim")) Then
            toplamindirim = txt_mny_toplamiskonto.Text
        Else
            For Each _currentRow In _itemTable.Rows
                toplamindirim = _currentRow("Toplamİndirim")
            Next
        End If
        Return toplamindirim
    End Function
    Function toplamkdvhesapla()
        ' Sums the stored VAT of the invoice lines. On NULL it keeps the box text, like the other
        ' totals.
        sql = "SELECT SUM(kdvtutari) AS ToplamKdv " _
      & " FROM  tbl_stokhareket WHERE fatura_id=" & SayiMetni(txt_int_fatura_id.Text)
        _itemTable = _database.oku_tabloya(sql)
        _currentRow = _itemTable.Rows(0)
        Dim toplamkdv As Decimal
        If IsDBNull(_currentRow("ToplamKdv")) Then
            toplamkdv = txt_mny_toplamkdvtutari.Text
        Else
            For Each _currentRow In _itemTable.Rows
                toplamkdv = _currentRow("ToplamKdv")
            Next
        End If
        Return toplamkdv
    End Function
    Function kdvhesapla()
        ' Works out the amount twice, once directly and once inside indirimhesapla. Each call
        ' reads the boxes again and rewrites tutari.
        Dim kdv As Decimal = 0
        Dim kdvtutari As Decimal = 0
        If txt_int_kdv.Text <> "" Then
            kdv = txt_int_kdv.Text
            ' VAT is worked out on the amount less the discount. Example: amount 1000 with 100
            ' off at 18 gives 162.
            kdvtutari = (tutarihesapla() - indirimhesapla()) * kdv / 100
        End If
        Return kdvtutari
    End Function
    Function indirimhesapla()
        Dim indirim As Decimal = 0
        Dim indirimtutari As Decimal = 0
        If txt_int_iskonto.Text <> "" Then
            indirim = txt_int_iskonto.Text
            ' Discount uses the whole amount. Example: amount 900 at 10 gives 90.
            indirimtutari = tutarihesapla() * indirim / 100
        End If
        Return indirimtutari
    End Function
    ''' <summary>
    ''' Checks run in order, and only the first failure shows a message. The date test compares
    ''' against the mask's blank text with only the dots filled in. When a check fails, or the last
    ''' condition is false, control falls off the end and returns Nothing, which reads as False when
    ''' used as Boolean. True comes back only when every check passes. A "$" or "€" entry with a
    ''' zero rate is rejected.
    ''' </summary>
    Function verikontrol()
        lbluyari.Text = ""
        Dim sonuc As Boolean = False
        Dim mesaj As String = ""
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
            sonuc = True
            Return sonuc
        End If
    End Function
    ''' <summary>
    ''' A header-level variant that skips the stock, VAT and discount checks. Its final condition
    ''' still needs quantity and unit price, so if either is empty it returns Nothing with no
    ''' message.
    ''' </summary>
    Function verikontrol2()
        lbluyari.Text = ""
        Dim sonuc As Boolean = False
        Dim mesaj As String = ""
        If msk_dat_faturatarihi.Text = "  .  ." Then
            MessageBox.Show("Fatura Tarihini Seçiniz")
        ElseIf txt_nva_faturano.Text = "" Then
            MessageBox.Show("Fatura Noyu giriniz")
        ElseIf ddl_int_depocikis_id.SelectedValue = 0 Then
            MessageBox.Show("Depo seçiniz")
        ElseIf txt_int_cari_id.Text = "" Then
            MessageBox.Show("Cari Seçiniz")
        ElseIf (ddl_int_parabirimi_id.Text = "$" And dolarkuru = 0) Or (ddl_int_parabirimi_id.Text = "€" And eurokuru = 0) Then
            MessageBox.Show("Kur bulunamadı")
        ElseIf ddl_int_depocikis_id.Text <> "" And txt_int_cari_id.Text <> "" And txt_int_miktar.Text <> "" And txt_mny_birimfiyat.Text <> "" Then
            sonuc = True
            Return sonuc
        End If
    End Function
    Sub stokhareketgöster()
        Try
            lbluyari.Text = ""
            Dim sorgu As String = ""
            ' Here the suffix uses "and", so only lines of this invoice that have no fis_id are
            ' shown.
            sorgu += " and fatura_id=" & SayiMetni(txt_int_fatura_id.Text)
            sorgu = "select stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar " _
                         & " from view_stokhareket where 1=1 and fis_id is NULL" + sorgu
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sorgu)
        Catch ex As Exception
            lbluyari.Text = ex.Message()
        End Try
    End Sub
    Sub stokhareketgösterkdv()
        Try
            lbluyari.Text = ""
            Dim sorgu As String = ""
            ' Gives "1=1 and fis_id= A or fatura_id=B or irsaliye_id=C", so all three boxes must
            ' hold integers or nothing is loaded.
            sorgu += " or fatura_id=" & SayiMetni(txt_int_fatura_id.Text)
            sorgu += " or irsaliye_id=" & SayiMetni(txt_int_irsaliye_id.Text)
            sorgu = "select stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar " _
                       & " from view_stokhareket where 1=1 and fis_id= " & SayiMetni(txt_int_fis_id.Text) + sorgu
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sorgu)
            For Each col As DataGridViewColumn In dgv_tbl_stokhareket.Columns
                ' Contains("tutar") already matches geneltutar, indirimtutari and kdvtutari, and
                ' "birimfiyat" matches tlbirimfiyat. In effect any column whose name has "tutar"
                ' or "birimfiyat" gets tr-TR two-decimal format, so 98765.432 shows as
                ' "98.765,43".
                If col.Name.Contains("tutar") Or col.Name.Contains("geneltutar") Or col.Name.Contains("birimfiyat") Or col.Name.Contains("tlbirimfiyat") Or col.Name.Contains("indirimtutari") Or col.Name.Contains("kdvtutari") Then
                    col.DefaultCellStyle.Format = "N2"
                    col.DefaultCellStyle.FormatProvider = System.Globalization.CultureInfo.GetCultureInfo("tr-TR")
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        Catch ex As Exception
            lbluyari.Text = ex.Message()
        End Try
    End Sub
    ''' <summary>
    ''' The only total with a declared Decimal return type. It uses the same NULL fallback to the
    ''' box text.
    ''' </summary>
    Function toplamgeneltutarhesapla() As Decimal
        sql = "SELECT SUM(geneltutar) AS ToplamGeneltutar " _
     & " FROM tbl_stokhareket WHERE fatura_id=" & SayiMetni(txt_int_fatura_id.Text)
        _itemTable = _database.oku_tabloya(sql)
        _currentRow = _itemTable.Rows(0)
        Dim toplamgeneltutar As Decimal
        If IsDBNull(_currentRow("ToplamGeneltutar")) Then
            toplamgeneltutar = txt_mny_geneltoplam.Text
        Else
            For Each _currentRow In _itemTable.Rows
                toplamgeneltutar = _currentRow("ToplamGeneltutar")
            Next
        End If
        Return toplamgeneltutar
    End Function
    Sub faturaaltbasliklariguncelle()
        ' Each call reruns its query and overwrites sql, _itemTable and _currentRow. The amount
        ' total and the discount total are queried again for the subtotal. Example: lines summing
        ' to 1000 with 100 off give 900. txt_mny_tutar shows the amount of the line being entered,
        ' not a sum. With no lines, each box keeps its earlier text.
        txt_int_toplammiktar.Text = toplammiktarhesapla()
        txt_mny_tutar.Text = tutarihesapla()
        txt_mny_toplamtutar.Text = toplamtutarhesapla()
        txt_mny_toplamiskonto.Text = toplamindirimhesapla()
        txt_mny_toplamaratoplam.Text = toplamtutarhesapla() - toplamindirimhesapla()
        txt_mny_toplamkdvtutari.Text = toplamkdvhesapla()
        ' Only this total is formatted with two decimals, for example 1234.5 becomes
        ' "1.234,50" in Turkish. The other boxes use default conversion.
        txt_mny_geneltoplam.Text = (toplamgeneltutarhesapla()).ToString("N2")
    End Sub
End Class
