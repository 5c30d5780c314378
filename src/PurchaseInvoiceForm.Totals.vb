' Fills the stock-movement grid of a purchase invoice from database views, works out line figures
' (amount, discount, VAT) from the entry boxes, and writes invoice footer totals from SUM queries.
' Every query is a string built with ids parsed by CInt from text boxes and run through
' _database.oku_tabloya. The returned DataTable is either bound to dgv_tbl_stokhareket or read at
' Rows(0). Line figures chain together: kdvhesapla calls tutarihesapla and indirimhesapla, and
' indirimhesapla calls tutarihesapla again, so each reads the current quantity, price, currency
' and rate. faturaaltbasliklariguncelle calls the total functions in turn, and they share the sql,
' dt and dr fields.
Imports System.Globalization

Partial Public Class PurchaseInvoiceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reloads the grid each time the fis_id box changes. Text that CInt cannot parse, such as an
    ''' empty box, throws. The message then goes to lbluyari and the grid keeps its previous rows.
    ''' </summary>
    Private Sub txt_int_fis_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_fis_id.TextChanged
        Try


            lbluyari.Text = ""
            Dim sqlbir123 As String = ""
            ' The clause is ORed after the AND, so the filter reads (1=1 and fis_id=5) or
            ' fatura_id=12 and lists rows matching either id.
            sqlbir123 &= " or fatura_id=" & CInt(txt_int_fatura_id.Text)
            Dim sqliki = "select stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar " &
                " from view_stokhareket" &
                " where 1=1 and fis_id= " & CInt(txt_int_fis_id.Text) & sqlbir123

            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sqliki)
        Catch hata As Exception
            lbluyari.Text = hata.Message
        End Try
    End Sub


    ''' <summary>
    ''' Looks up the cari row for the id in the box and copies its code and name into the boxes. If
    ''' no row matches, Rows(0) throws and the message is shown in lbluyari.
    ''' </summary>
    Private Sub txt_int_cari_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_cari_id.TextChanged
        Dim sql As String
        Try
            sql = "select * from view_cari where cari_id=" & CInt(txt_int_cari_id.Text)
            dtcari = _database.oku_tabloya(sql)
            drcari = dtcari.Rows(0)
            ' A DataRow indexer gives DBNull.Value, not Nothing, for a null column, so this test
            ' passes whenever row 0 exists.
            If drcari("cari_id") IsNot Nothing Then

                ' The loop reuses drcari, so if several rows came back the last one's values stay
                ' in the boxes.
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
    ''' Gives quantity times unit price converted to ₺ and also stores it in tutari. For example, 3
    ''' at 10 "$" with dolarkuru 30 gives 3 * 300 = 900. An empty box leaves its Decimal at 0, so
    ''' the result is 0. No As clause is given, so the value is returned as Object.
    ''' </summary>
    Public Function tutarihesapla()
        Dim miktar As Decimal = Nothing
        Dim birimfiyat As Decimal = Nothing

        If txt_int_miktar.Text <> "" Then
            miktar = CDec(txt_int_miktar.Text)
        End If
        If txt_mny_birimfiyat.Text <> "" Then
            birimfiyat = CDec(txt_mny_birimfiyat.Text)
            ' The currency is picked by the combo's text. A symbol other than these three leaves
            ' the unconverted price from the line above.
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


    ''' <summary>
    ''' Prepares the entry boxes for a new line. Numbers assigned to Text become strings. With
    ''' quantity 1 and price 0, tutarihesapla, indirimhesapla and kdvhesapla all give 0 until a
    ''' price is typed.
    ''' </summary>
    Private Sub btnyenistok_Click(sender As Object, e As EventArgs) Handles btnyenistok.Click
        txt_int_stokhareket_id.Text = -1
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        VatInclusionComboBox.SelectedValue = 2
        txt_int_miktar.Text = 1
        ddl_int_birim_id.SelectedValue = 0

        txt_int_kdv.Text = 0
        txt_mny_birimfiyat.Text = 0
        txt_int_iskonto.Text = 0
    End Sub

    ''' <summary>
    ''' Filters the invoice's lines by name prefix. Single quotes are doubled, so O'Neil becomes
    ''' O''Neil in the literal. The trailing % makes "vi" match names starting with "vi", and an
    ''' empty box matches every line of the invoice.
    ''' </summary>
    Private Sub txtara_TextChanged(sender As Object, e As EventArgs) Handles txtara.TextChanged
        Dim baslangic As String
        baslangic = "%"
        Dim sql As String
        Try

            sql = "select " &
                  " stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar " &
                   " from view_stokhareket" &
                  " where fatura_id=" & CInt(txt_int_fatura_id.Text) & " and stokadi like '" & txtara.Text.Replace("'", "''") & baslangic & "'"

            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sql)
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Binds order detail rows into the same grid. This column set has no currency or tlbirimfiyat
    ''' columns, so the grid's columns change with whichever handler ran last.
    ''' </summary>
    Private Sub txt_int_siparis_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_siparis_id.TextChanged
        Try


            lbluyari.Text = ""
            Dim sqlbir123 As String = ""
            sqlbir123 &= " or fatura_id=" & CInt(txt_int_fatura_id.Text)
            Dim sqliki = "select siparisdetay_id,siparisbaslik_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar " &
                " from view_siparisdetay" &
                " where 1=1 and siparisbaslik_id= " & CInt(txt_int_siparis_id.Text) & sqlbir123

            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sqliki)
        Catch hata As Exception
            lbluyari.Text = hata.Message
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the fis_id handler, but matching on irsaliye_id or the invoice id.
    ''' </summary>
    Private Sub txt_int_irsaliye_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_irsaliye_id.TextChanged
        Try

            lbluyari.Text = ""

            Dim sqlbir123 As String = ""
            sqlbir123 &= " or fatura_id=" & CInt(txt_int_fatura_id.Text)
            Dim sqliki = "select stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar " &
                " from view_stokhareket" &
                " where 1=1 and irsaliye_id= " & CInt(txt_int_irsaliye_id.Text) & sqlbir123

            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sqliki)

        Catch hata As Exception
            lbluyari.Text = hata.Message
        End Try
    End Sub
    ''' <summary>
    ''' SUM returns exactly one row, and its value is NULL when no line has this fatura_id. In that
    ''' case the footer box's current text is returned unchanged. Otherwise the single row's value
    ''' is returned by assigning the function name.
    ''' </summary>
    Public Function toplamtutarhesapla()
        sql = "SELECT SUM(tutar) AS ToplamTutar " &
            " FROM tbl_stokhareket WHERE fatura_id=" & CInt(txt_int_fatura_id.Text)
        dt = _database.oku_tabloya(sql)
        dr = dt.Rows(0)
        If IsDBNull(dr("ToplamTutar")) Then
            toplamtutarhesapla = CDec(txt_mny_toplamtutar.Text)

        Else
            For Each dr In dt.Rows

                toplamtutarhesapla = CDec(dr("ToplamTutar"))
            Next
        End If

    End Function
    ''' <summary>
    ''' Writes a marker string into DateTimeForm.secim before showing that form.
    ''' </summary>
    Private Sub btnvadetarihi_Click(sender As Object, e As EventArgs) Handles btnvadetarihi.Click
        DateTimeForm.secim.Text = "alisfaturasivadetarihi"
        DateTimeForm.Show()
    End Sub
    ''' <summary>
    ''' Same shape as toplamtutarhesapla, summing miktar. With no lines it falls back to the current
    ''' text of the total-quantity box.
    ''' </summary>
    Public Function toplammiktarhesapla()
        sql = "SELECT SUM(miktar) AS ToplamMiktar " &
            " FROM tbl_stokhareket WHERE fatura_id=" & CInt(txt_int_fatura_id.Text)
        dt = _database.oku_tabloya(sql)
        dr = dt.Rows(0)
        If IsDBNull(dr("ToplamMiktar")) Then
            toplammiktarhesapla = CDec(txt_int_toplammiktar.Text)

        Else
            For Each dr In dt.Rows

                toplammiktarhesapla = CDec(dr("ToplamMiktar"))
            Next
        End If

    End Function

    ''' <summary>
    ''' Copies the selected stock's alisfiyati into the unit-price box. Exceptions are swallowed
    ''' with no message, so a missing or unparsable stock id leaves the price as it was.
    ''' </summary>
    Private Sub prknde_Click(sender As Object, e As EventArgs) Handles prknde.Click
        Dim sql As String
        Try
            sql = "select * from view_stok where stok_id=" & CInt(txt_int_stok_id.Text)
            dtmalzeme = _database.oku_tabloya(sql)
            drmalzeme = dtmalzeme.Rows(0)
            If drmalzeme("stok_id") IsNot Nothing Then

                For Each drmalzeme In dtmalzeme.Rows
                    txt_mny_birimfiyat.Text = drmalzeme("alisfiyati")
                Next
            End If

        Catch ex As Exception
        End Try


    End Sub


    Private Sub txt_nva_stokkodu_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_stokkodu.TextChanged
    End Sub


    Private Sub dgv_tbl_stokhareket_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgv_tbl_stokhareket.CellFormatting

    End Sub
    ''' <summary>
    ''' Same as the handler above, but takes toptanalisfiyati instead.
    ''' </summary>
    Private Sub tptn_Click(sender As Object, e As EventArgs) Handles TotalMenuItem.Click
        Dim sql As String
        Try
            sql = "select * from view_stok where stok_id=" & CInt(txt_int_stok_id.Text)
            dtmalzeme = _database.oku_tabloya(sql)
            drmalzeme = dtmalzeme.Rows(0)
            If drmalzeme("stok_id") IsNot Nothing Then

                For Each drmalzeme In dtmalzeme.Rows
                    txt_mny_birimfiyat.Text = drmalzeme("toptanalisfiyati")
                Next
            End If

        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' The childForm3 field keeps one WarehouseTableForm across clicks. IsDisposed catches a window
    ''' the user has closed, so a fresh one is created.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If childForm3 Is Nothing OrElse childForm3.IsDisposed Then
            ' Eğer childForm daha önce oluşturulmamışsa veya kapatılmışsa, yeni bir örnek oluşturun
            childForm3 = New WarehouseTableForm()
            childForm3.Show()
        Else
            ' childForm zaten açıksa, varolan örneği öne getirin
            If childForm3.WindowState = FormWindowState.Minimized Then
                childForm3.WindowState = FormWindowState.Normal
            End If
            childForm3.BringToFront()
            childForm3.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Same single-instance handling as Button1, using childForm4 and UnitForm.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If childForm4 Is Nothing OrElse childForm4.IsDisposed Then
            ' Eğer childForm daha önce oluşturulmamışsa veya kapatılmışsa, yeni bir örnek oluşturun
            childForm4 = New UnitForm()
            childForm4.Show()
        Else
            ' childForm zaten açıksa, varolan örneği öne getirin
            If childForm4.WindowState = FormWindowState.Minimized Then
                childForm4.WindowState = FormWindowState.Normal
            End If
            childForm4.BringToFront()
            childForm4.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The alias contains a dotted capital İ and is read back with that exact key. A different
    ''' spelling would throw on the column lookup.
    ''' </summary>
    Public Function toplamindirimhesapla()

        sql = "SELECT SUM(indirimtutari) AS Toplamİndirim " &
            " FROM tbl_stokhareket WHERE fatura_id=" & CInt(txt_int_fatura_id.Text)
        dt = _database.oku_tabloya(sql)
        dr = dt.Rows(0)
        ' With no lines for the invoice, the current text of the total-discount box is returned.
        If IsDBNull(dr("Toplamİndirim")) Then
            toplamindirimhesapla = CDec(txt_mny_toplamiskonto.Text)

        Else
            For Each dr In dt.Rows
                toplamindirimhesapla = CDec(dr("Toplamİndirim"))
            Next
        End If
    End Function

    ''' <summary>
    ''' Sums kdvtutari the same way. With no lines it falls back to the current text of the
    ''' total-VAT box.
    ''' </summary>
    Public Function toplamkdvhesapla()

        sql = "SELECT SUM(kdvtutari) AS ToplamKdv " &
            " FROM  tbl_stokhareket WHERE fatura_id=" & CInt(txt_int_fatura_id.Text)
        dt = _database.oku_tabloya(sql)
        dr = dt.Rows(0)
        If IsDBNull(dr("ToplamKdv")) Then
            toplamkdvhesapla = CDec(txt_mny_toplamkdvtutari.Text)

        Else
            For Each dr In dt.Rows
                toplamkdvhesapla = CDec(dr("ToplamKdv"))
            Next
        End If
    End Function
    ''' <summary>
    ''' An empty VAT box returns 0 without calling tutarihesapla or indirimhesapla.
    ''' </summary>
    Public Function kdvhesapla()
        Dim kdv As Decimal = Nothing
        Dim kdvn As Decimal = Nothing

        If txt_int_kdv.Text <> "" Then
            kdv = CDec(txt_int_kdv.Text)
            ' VAT is taken on the amount from tutarihesapla less the discount. For example, 900
            ' with no discount at 18 gives 900 * 18 / 100 = 162.
            kdvn = ((tutarihesapla() - indirimhesapla()) * kdv) / 100
        End If

        Return kdvn
    End Function

    ''' <summary>
    ''' An empty discount box returns 0. Otherwise tutarihesapla is recomputed here rather than
    ''' passed in, so it reflects the boxes at call time.
    ''' </summary>
    Public Function indirimhesapla()
        Dim indirim As Decimal = Nothing
        Dim indirimn As Decimal = Nothing

        If txt_int_iskonto.Text <> "" Then
            indirim = CDec(txt_int_iskonto.Text)
            ' The discount is taken on the whole amount. For example, 900 at 5 gives 45.
            indirimn = (tutarihesapla() * indirim) / 100
        End If

        Return indirimn
    End Function
    ''' <summary>
    ''' Checks the inputs in a fixed order and shows a message only for the first missing one. It
    ''' returns True only when the last branch is reached. On any failed check the result stays
    ''' Nothing.
    ''' </summary>
    Public Function verikontrol()
        lbluyari.Text = ""
        verikontrol = Nothing
        Dim sonuc As Boolean = False
        Dim aciklama As String = ""

        ' "  .  ." is the mask's text when no date digits have been typed.
        If msk_dat_faturatarihi.Text = "  .  ." Then
            MessageBox.Show("Fatura Tarihini Seçiniz")

        ElseIf txt_nva_faturano.Text = "" Then
            MessageBox.Show("Fatura Noyu giriniz")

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
            MessageBox.Show("Kur bulunamadı")
        ElseIf ddl_int_depogiris_id.Text <> "" And txt_int_stok_id.Text <> "" And txt_int_cari_id.Text <> "" And txt_int_miktar.Text <> "" And txt_mny_birimfiyat.Text <> "" Then
            sonuc = True
            verikontrol = sonuc

        End If


    End Function
    ''' <summary>
    ''' Checks only the header fields: date, number, warehouse and cari. Line fields are not
    ''' reported, but the last branch still needs quantity and unit price filled, or the result
    ''' stays Nothing with no message shown.
    ''' </summary>
    Public Function verikontrol2()
        lbluyari.Text = ""
        verikontrol2 = Nothing
        Dim sonuc As Boolean = False
        Dim aciklama As String = ""

        If msk_dat_faturatarihi.Text = "  .  ." Then
            MessageBox.Show("Fatura Tarihini Seçiniz")

        ElseIf txt_nva_faturano.Text = "" Then
            MessageBox.Show("Fatura Noyu giriniz")

        ElseIf ddl_int_depogiris_id.SelectedValue = 0 Then
            MessageBox.Show("Depo seçiniz")

        ElseIf txt_int_cari_id.Text = "" Then
            MessageBox.Show("Cari Seçiniz")
        ElseIf ddl_int_depogiris_id.Text <> "" And txt_int_cari_id.Text <> "" And txt_int_miktar.Text <> "" And txt_mny_birimfiyat.Text <> "" Then
            sonuc = True
            verikontrol2 = sonuc

        End If


    End Function

    ''' <summary>
    ''' Shows this invoice's lines that have no fis_id. Unlike the handlers above, the invoice
    ''' clause is ANDed here, not ORed.
    ''' </summary>
    Public Sub stokhareketgöster()
        Try
            lbluyari.Text = ""
            Dim sqlbir123 As String = ""

            sqlbir123 &= " and fatura_id=" & CInt(txt_int_fatura_id.Text)
            Dim sqliki = "select stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar " &
                " from view_stokhareket" &
                " where 1=1 and fis_id is NULL" & sqlbir123

            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sqliki)
        Catch hata As Exception
            lbluyari.Text = hata.Message
        End Try
    End Sub

    ''' <summary>
    ''' Lists rows matching any of the fis, invoice or irsaliye ids. All three boxes must parse, or
    ''' the message goes to lbluyari and nothing is bound. It then formats the money columns of the
    ''' freshly bound grid.
    ''' </summary>
    Public Sub stokhareketgösterkdv()
        Try
            lbluyari.Text = ""

            Dim sqlbir123 As String = ""
            sqlbir123 &= " or fatura_id=" & CInt(txt_int_fatura_id.Text)
            sqlbir123 &= " or irsaliye_id=" & CInt(txt_int_irsaliye_id.Text)
            Dim sqliki = "select stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar " &
                " from view_stokhareket" &
                " where 1=1 and fis_id= " & CInt(txt_int_fis_id.Text) & sqlbir123

            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sqliki)

            For Each kolon As DataGridViewColumn In dgv_tbl_stokhareket.Columns
                ' Kolon isminde "tutar" geçiyorsa formatı değiştir
                If kolon.Name.Contains("tutar") Or kolon.Name.Contains("geneltutar") Or kolon.Name.Contains("birimfiyat") _
                        Or kolon.Name.Contains("tlbirimfiyat") Or kolon.Name.Contains("indirimtutari") Or kolon.Name.Contains("kdvtutari") Then
                    kolon.DefaultCellStyle.Format = "N2" ' 2 ondalık basamak formatı
                    kolon.DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("tr-TR") ' Yerelleştirme: tr-TR
                    kolon.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End If
            Next




        Catch hata As Exception
            lbluyari.Text = hata.Message
        End Try
    End Sub

    ''' <summary>
    ''' Declared As Decimal, so when there are no lines, the footer box's text is converted to
    ''' Decimal on return.
    ''' </summary>
    Public Function toplamgeneltutarhesapla() As Decimal

        sql = "SELECT SUM(geneltutar) AS ToplamGeneltutar " &
            " FROM tbl_stokhareket WHERE fatura_id=" & CInt(txt_int_fatura_id.Text)
        dt = _database.oku_tabloya(sql)
        dr = dt.Rows(0)
        If IsDBNull(dr("ToplamGeneltutar")) Then
            toplamgeneltutarhesapla = txt_mny_geneltoplam.Text

        Else
            For Each dr In dt.Rows
                toplamgeneltutarhesapla = CDec(dr("ToplamGeneltutar"))
            Next
        End If
    End Function
    ''' <summary>
    ''' Refreshes the footer boxes. Each total runs its own SUM query through the shared sql, dt and
    ''' dr fields. txt_mny_tutar shows the line amount of the entry being edited, not an invoice
    ''' total.
    ''' </summary>
    Public Sub faturaaltbasliklariguncelle()
        txt_int_toplammiktar.Text = toplammiktarhesapla()
        txt_mny_tutar.Text = tutarihesapla()
        txt_mny_toplamtutar.Text = toplamtutarhesapla()
        txt_mny_toplamiskonto.Text = toplamindirimhesapla()
        ' Both totals are queried again and subtracted. For example, 1000 total and 50 discount
        ' give 950 in the subtotal box.
        txt_mny_toplamaratoplam.Text = toplamtutarhesapla() - toplamindirimhesapla()
        txt_mny_toplamkdvtutari.Text = toplamkdvhesapla()
        ' Only this box is formatted with N2, so 1234.5 shows as "1.234,50" in Turkish. The other
        ' boxes use the default ToString of the current culture.
        txt_mny_geneltoplam.Text = (toplamgeneltutarhesapla()).ToString("N2")
    End Sub

End Class
