' Turns the offer on this form into an order and keeps the form's totals in line with
' tbl_teklifdetay. siparisfaturakaydet inserts a tbl_siparisbaslik header while txt_int_siparis_id
' holds -1. It then links or copies the detail lines into tbl_siparisdetay and sets the
' tbl_teklifbaslik durumu to "Sip.". Finally it loads the header into ReceivedOrderForm and closes
' this form. The total helpers run SUM queries for the current teklifbaslik_id, and the percentage
' helpers derive discount and VAT from the text boxes. Every query helper overwrites the shared
' sql, _mainTable and _quoteDetailRow fields, so a caller's row is replaced by the next helper
' call.
Imports System.Data.SqlClient
Imports System.Globalization

Partial Public Class DeliveredOfferForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Creates the order only when txt_int_siparis_id still holds -1, and then always loads the
    ''' order into ReceivedOrderForm. Running it again after the header exists skips the inserts and
    ''' only loads and re-marks the status.
    ''' </summary>
    Sub siparisfaturakaydet()
        lbluyari.Text = ""
        ' The text is compared as a number, so "-1" takes the insert branch and any stored
        ' identity skips it. Non-numeric text throws here, before any Try.
        If txt_int_siparis_id.Text = -1 Then
            Try
                lbluyari.Text = ""
                Dim cmstkbaslik As New SqlCommand
                cmstkbaslik.Connection = _database.CreateConnectionFromSettings()
                ' "set dateformat dmy" makes SQL Server read date strings as day-month-year, and
                ' SCOPE_IDENTITY returns the identity created by this same batch, which
                ' ExecuteScalar reads back.
                cmstkbaslik.CommandText = "set dateformat dmy insert into tbl_siparisbaslik(siparisno,durumu,siparistarihi,siparissaati,gecerliliktarihi,depocikis_id,cari_id,aciklama,siparisislemturu_id,toplammiktar,toplamtutar,toplamiskonto,toplamaratoplam,
                toplamkdvtutari,geneltoplam) values(@siparisno,@durumu,@siparistarihi,@siparissaati,@gecerliliktarihi,@depocikis_id,@cari_id,@aciklama,@siparisislemturu_id,@toplammiktar,@toplamtutar,@toplamiskonto,@toplamaratoplam,@toplamkdvtutari,
                @geneltoplam) select SCOPE_IDENTITY()"
                cmstkbaslik.Parameters.Add("@siparisno", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                cmstkbaslik.Parameters.Add("@durumu", SqlDbType.NVarChar).Value = "Tek."
                ' The order date and the validity date both get today's date, while the time of
                ' day goes into its own Time column.
                cmstkbaslik.Parameters.Add("@siparistarihi", SqlDbType.Date).Value = Now.ToShortDateString()
                cmstkbaslik.Parameters.Add("@siparissaati", SqlDbType.Time).Value = Now.TimeOfDay
                cmstkbaslik.Parameters.Add("@gecerliliktarihi", SqlDbType.Date).Value = Now.ToShortDateString()
                ' The parameter values are text box strings and combo values that are converted
                ' when the command runs. Text that cannot convert makes ExecuteScalar throw, and
                ' no detail rows or status change are written.
                cmstkbaslik.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                cmstkbaslik.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                cmstkbaslik.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                cmstkbaslik.Parameters.Add("@siparisislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
                cmstkbaslik.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                cmstkbaslik.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                cmstkbaslik.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                cmstkbaslik.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                cmstkbaslik.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                cmstkbaslik.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                cmstkbaslik.Connection.Open()
                Try
                    ' The new identity replaces -1 in the text box, and every later statement
                    ' reads the order id back from it with CInt.
                    txt_int_siparis_id.Text = CInt(cmstkbaslik.ExecuteScalar())
                Finally
                    ' Finally closes the connection whether the insert succeeds or throws, before
                    ' the outer Catch runs.
                    cmstkbaslik.Connection.Close()
                End Try
            Catch ex As Exception
                lbluyari.Text = ex.Message
                ' Leaving here keeps the load block below from running while the id is still -1.
                Exit Sub
            End Try
            Try
                sql = "select * from tbl_teklifdetay where teklifbaslik_id=" & CInt(txt_int_teklifbaslik_id.Text) & ""
                _mainTable = _database.oku_tabloya(sql)
                ' Rows(0) needs at least one tbl_teklifdetay line for this offer. With none it
                ' throws, only the message is shown, and the header inserted above stays in the
                ' table.
                _quoteDetailRow = _mainTable.Rows(0)
                Dim durumcek As String
                Dim sıparisdetaytekileklıfekle As New SqlCommand
                sıparisdetaytekileklıfekle.Connection = _database.CreateConnectionFromSettings()
                Dim cetekliftekil As String = "select * from tbl_siparisdetay where teklifbaslik_id=" & CInt(txt_int_teklifbaslik_id.Text) & ""
                _orderDetailTable = _database.oku_tabloya(cetekliftekil)
                ' Existing tbl_siparisdetay rows for this offer decide whether lines are re-linked
                ' or copied.
                If _orderDetailTable.Rows.Count > 0 Then
                    _orderDetailRow = _orderDetailTable.Rows(0)
                    ' Only the first existing row is tested. If its siparisbaslik_id is null, one
                    ' UPDATE points every row of this offer at the new header.
                    If IsDBNull(_orderDetailRow("siparisbaslik_id")) Then
                        durumcek = "set dateformat dmy update  tbl_siparisdetay set teklifbaslik_id=" & CInt(txt_int_teklifbaslik_id.Text) & ",siparisbaslik_id=" & CInt(txt_int_siparis_id.Text) & "  where teklifbaslik_id=" & CInt(txt_int_teklifbaslik_id.Text) & " "
                        sıparisdetaytekileklıfekle.CommandText = durumcek

                    Else
                        Dim itemadetinikontrloltekil As New SqlCommand
                        itemadetinikontrloltekil.Connection = _database.CreateConnectionFromSettings()
                        itemadetinikontrloltekil.Connection.Open()
                        durumcek = "set dateformat dmy insert into tbl_siparisdetay(stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,teklifbaslik_id,siparisbaslik_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar)  "
                        ' INSERT…SELECT copies every view_teklifdetay line of the offer in one
                        ' statement, with both ids written in as constants. For offer 12 and new
                        ' header 40, each copied row gets teklifbaslik_id 12 and siparisbaslik_id
                        ' 40.
                        durumcek = durumcek & " select stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar," & CInt(txt_int_teklifbaslik_id.Text) & "," & CInt(txt_int_siparis_id.Text) & ",kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar from view_teklifdetay where teklifbaslik_id=" & CInt(txt_int_teklifbaslik_id.Text) & ""
                        sıparisdetaytekileklıfekle.CommandText = durumcek
                        itemadetinikontrloltekil.Connection.Close()
                    End If

                    ' Runs whichever command text the branch above chose, on its own connection.
                    sıparisdetaytekileklıfekle.Connection.Open()
                    sıparisdetaytekileklıfekle.ExecuteNonQuery()
                    sıparisdetaytekileklıfekle.Connection.Close()
                Else
                    ' With no tbl_siparisdetay rows yet for this offer, the lines are copied from
                    ' the view in the same way as above.
                    Dim itemadetinikontrloltekil As New SqlCommand
                    itemadetinikontrloltekil.Connection = _database.CreateConnectionFromSettings()
                    itemadetinikontrloltekil.Connection.Open()
                    durumcek = "set dateformat dmy insert into tbl_siparisdetay(stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,teklifbaslik_id,siparisbaslik_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar)  "
                    durumcek = durumcek & " select stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar," & CInt(txt_int_teklifbaslik_id.Text) & "," & CInt(txt_int_siparis_id.Text) & ",kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar from view_teklifdetay where teklifbaslik_id=" & CInt(txt_int_teklifbaslik_id.Text) & ""
                    sıparisdetaytekileklıfekle.CommandText = durumcek
                    itemadetinikontrloltekil.Connection.Close()
                    sıparisdetaytekileklıfekle.Connection.Open()
                    sıparisdetaytekileklıfekle.ExecuteNonQuery()
                    sıparisdetaytekileklıfekle.Connection.Close()
                End If


                Dim cmabaslık As New SqlCommand
                cmabaslık.Connection = _database.CreateConnectionFromSettings()
                cmabaslık.CommandText = "set dateformat dmy update tbl_teklifbaslik set durumu=@durumu where teklifbaslik_id=" & CInt(txt_int_teklifbaslik_id.Text)
                ' The box is set before the parameter reads it, so the stored durumu is "Sip.".
                txt_nva_durumu.Text = "Sip."
                cmabaslık.Parameters.Add("@durumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
                cmabaslık.Connection.Open()
                cmabaslık.ExecuteNonQuery()
                cmabaslık.Connection.Close()

            Catch ex As Exception
                lbluyari.Text = ex.Message
            End Try

        End If
        ' Runs for both a new and an already saved order and fills ReceivedOrderForm from the
        ' database, not from this form's boxes.
        Try
            sql = "select * from tbl_siparisdetay where siparisbaslik_id=" & CInt(txt_int_siparis_id.Text) & ""
            _mainTable = _database.oku_tabloya(sql)
            ' An order header with no detail lines makes Rows(0) throw, and this form stays open
            ' showing the message.
            _quoteDetailRow = _mainTable.Rows(0)
            ReceivedOrderForm.txt_int_siparis_id.Text = _quoteDetailRow("siparisbaslik_id").ToString
            ' The header id comes from the first detail row and is used to fetch the single
            ' tbl_siparisbaslik row.
            sql = "select * from tbl_siparisbaslik where siparisbaslik_id=" & _quoteDetailRow("siparisbaslik_id").ToString & ""
            _mainTable = _database.oku_tabloya(sql)
            _quoteDetailRow = _mainTable.Rows(0)
            ReceivedOrderForm.txt_nva_faturano.Text = CType(_quoteDetailRow("siparisno"), String)
            ' An order whose durumu is "Sip." gets btnstokekle turned off on the receiving form.
            If _quoteDetailRow("durumu") = "Sip." Then
                ReceivedOrderForm.btnstokekle.Enabled = False
            End If
            ReceivedOrderForm.msk_dat_faturatarihi.Text = CType(_quoteDetailRow("siparistarihi"), String)
            ' The date is converted to text in the current culture. A 9-character result, as with
            ' a one-digit day, gets a leading "0" so it fills the 10-character mask.
            If ReceivedOrderForm.msk_dat_faturatarihi.Text.Length = 9 Then
                ReceivedOrderForm.msk_dat_faturatarihi.Text = "0" & ReceivedOrderForm.msk_dat_faturatarihi.Text
            End If
            ReceivedOrderForm.msk_dat_faturasaati.Text = _quoteDetailRow("siparissaati").ToString
            ReceivedOrderForm.msk_dat_gecerliliktarihi.Text = CType(_quoteDetailRow("gecerliliktarihi"), String)
            _database.tarihduzelt(ReceivedOrderForm.msk_dat_gecerliliktarihi)
            ReceivedOrderForm.txt_nva_durumu.Text = CType(_quoteDetailRow("durumu"), String)
            ReceivedOrderForm.txt_nva_aciklama.Text = CType(_quoteDetailRow("aciklama"), String)
            ReceivedOrderForm.txt_int_toplammiktar.Text = CType(_quoteDetailRow("toplammiktar"), String)
            ReceivedOrderForm.txt_mny_toplamtutar.Text = CType(_quoteDetailRow("toplamtutar"), String)
            ReceivedOrderForm.txt_mny_toplamiskonto.Text = CType(_quoteDetailRow("toplamiskonto"), String)
            ReceivedOrderForm.txt_mny_toplamaratoplam.Text = CType(_quoteDetailRow("toplamaratoplam"), String)
            ReceivedOrderForm.txt_mny_toplamkdvtutari.Text = CType(_quoteDetailRow("toplamkdvtutari"), String)
            ReceivedOrderForm.txt_mny_geneltoplam.Text = CType(_quoteDetailRow("geneltoplam"), String)

            ' Repeats the status update so it also happens when the order already existed and the
            ' insert block was skipped.
            Dim cmabaslık As New SqlCommand
            cmabaslık.Connection = _database.CreateConnectionFromSettings()
            cmabaslık.CommandText = "set dateformat dmy update tbl_teklifbaslik set durumu=@durumu where teklifbaslik_id=" & CInt(txt_int_teklifbaslik_id.Text)
            txt_nva_durumu.Text = "Sip."
            cmabaslık.Parameters.Add("@durumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
            cmabaslık.Connection.Open()
            cmabaslık.ExecuteNonQuery()
            cmabaslık.Connection.Close()

            ' _quoteDetailRow is a field of this instance, so the three lines after Show can still
            ' read the header row once this form is closed.
            Me.Close()
            ReceivedOrderForm.Show()
            ' These are set after Show, so they apply on top of whatever the receiving form sets
            ' while it is first shown.
            ReceivedOrderForm.ddl_int_depocikis_id.SelectedValue = _quoteDetailRow("depocikis_id")
            ReceivedOrderForm.txt_int_cari_id.Text = CType(_quoteDetailRow("cari_id"), String)
            ReceivedOrderForm.ddl_int_faturaislemturu_id.SelectedValue = _quoteDetailRow("siparisislemturu_id")
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' Keeps one WarehouseTableForm. A new one is made only when none exists or the last one
        ' was closed and disposed.
        If childForm3 Is Nothing OrElse childForm3.IsDisposed Then
            childForm3 = New WarehouseTableForm() ' childForm3'ü oluştur
            childForm3.Show()
        Else
            ' childForm3 zaten açıksa, onu ön plana getir
            If childForm3.WindowState = FormWindowState.Minimized Then
                childForm3.WindowState = FormWindowState.Normal ' Eğer küçültülmüşse, geri yükle
            End If
            childForm3.BringToFront() ' Formu ön plana getir
            childForm3.Focus() ' Formu odaklan
        End If
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Applies the same single-instance rule to UnitForm.
        If childForm4 Is Nothing OrElse childForm4.IsDisposed Then
            childForm4 = New UnitForm() ' childForm4'ü oluştur
            childForm4.Show()
        Else
            ' childForm4 zaten açıksa, onu ön plana getir
            If childForm4.WindowState = FormWindowState.Minimized Then
                childForm4.WindowState = FormWindowState.Normal ' Eğer küçültülmüşse, geri yükle
            End If
            childForm4.BringToFront() ' Formu ön plana getir
            childForm4.Focus() ' Formu odaklan
        End If

    End Sub

    ''' <summary>
    ''' The only trigger for saving in this file.
    ''' </summary>
    Private Sub btnfaturalandir_Click(sender As Object, e As EventArgs) Handles btnfaturalandir.Click
        siparisfaturakaydet()
    End Sub

    ''' <summary>
    ''' With no As clause the function returns Object, which holds the Decimal total of tutar.
    ''' </summary>
    Function toplamtutarhesapla()
        ' SUM without GROUP BY always gives exactly one row, and its value is NULL when the offer
        ' has no lines.
        sql = "SELECT SUM(tutar) AS ToplamTutar  FROM tbl_teklifdetay WHERE teklifbaslik_id=" & CInt(txt_int_teklifbaslik_id.Text)
        _mainTable = _database.oku_tabloya(sql)
        _quoteDetailRow = _mainTable.Rows(0)
        Dim thesapla As Decimal
        If IsDBNull(_quoteDetailRow("ToplamTutar")) Then
            ' With no lines, the current box value is kept, and empty or non-numeric text throws
            ' here.
            thesapla = txt_mny_toplamtutar.Text
        Else
            ' The loop sees the single aggregate row and also reassigns the shared _quoteDetailRow
            ' field. Lines with tutar 100 and 50 return 150.
            For Each _quoteDetailRow In _mainTable.Rows
                thesapla = _quoteDetailRow("ToplamTutar")
            Next
        End If

        Return thesapla
    End Function
    Function toplammiktarhesapla()
        ' Works like the tutar total but sums miktar, falling back to the quantity box.
        sql = "SELECT SUM(miktar) AS ToplamMiktar  FROM tbl_teklifdetay WHERE teklifbaslik_id=" & CInt(txt_int_teklifbaslik_id.Text)
        _mainTable = _database.oku_tabloya(sql)
        _quoteDetailRow = _mainTable.Rows(0)
        Dim thesapla As Decimal
        If IsDBNull(_quoteDetailRow("ToplamMiktar")) Then
            thesapla = txt_int_toplammiktar.Text
        Else
            For Each _quoteDetailRow In _mainTable.Rows
                thesapla = _quoteDetailRow("ToplamMiktar")
            Next
        End If

        Return thesapla
    End Function
    Function toplamgeneltutarhesapla() As Decimal
        ' Sums geneltutar and falls back to the grand total box. This is the only total helper
        ' declared As Decimal.
        sql = "SELECT SUM(geneltutar) AS ToplamGeneltutar  FROM tbl_teklifdetay WHERE teklifbaslik_id=" & CInt(txt_int_teklifbaslik_id.Text)
        _mainTable = _database.oku_tabloya(sql)
        _quoteDetailRow = _mainTable.Rows(0)
        Dim thesapla As Decimal
        If IsDBNull(_quoteDetailRow("ToplamGeneltutar")) Then
            thesapla = txt_mny_geneltoplam.Text
        Else
            For Each _quoteDetailRow In _mainTable.Rows
                thesapla = _quoteDetailRow("ToplamGeneltutar")
            Next
        End If

        Return thesapla
    End Function
    Function toplamindirimhesapla()
        ' The alias holds a dotted capital İ, and the column lookups below must spell it the same
        ' way or they throw.
        sql = "SELECT SUM(indirimtutari) AS Toplamİndirim  FROM tbl_teklifdetay WHERE teklifbaslik_id=" & CInt(txt_int_teklifbaslik_id.Text)
        _mainTable = _database.oku_tabloya(sql)
        _quoteDetailRow = _mainTable.Rows(0)
        Dim thesapla As Decimal
        If IsDBNull(_quoteDetailRow("Toplamİndirim")) Then
            thesapla = txt_mny_toplamiskonto.Text
        Else
            For Each _quoteDetailRow In _mainTable.Rows
                thesapla = _quoteDetailRow("Toplamİndirim")
            Next
        End If

        Return thesapla
    End Function

    Function toplamkdvhesapla()
        ' Sums kdvtutari and falls back to the VAT total box when the offer has no lines.
        sql = "SELECT SUM(kdvtutari) AS ToplamKdv  FROM  tbl_teklifdetay WHERE teklifbaslik_id=" & CInt(txt_int_teklifbaslik_id.Text)

        _mainTable = _database.oku_tabloya(sql)
        _quoteDetailRow = _mainTable.Rows(0)
        Dim thesapla As Decimal
        If IsDBNull(_quoteDetailRow("ToplamKdv")) Then
            thesapla = txt_mny_toplamkdvtutari.Text
        Else
            For Each _quoteDetailRow In _mainTable.Rows
                thesapla = _quoteDetailRow("ToplamKdv")
            Next
        End If
        Return thesapla
    End Function
    ''' <summary>
    ''' The VAT is a percentage of the amount less the discount. For example, 200 with 10 % off at
    ''' 18 gives 32.4. An empty rate box returns 0, and non-numeric text throws.
    ''' </summary>
    Function kdvhesapla()
        Dim yuzdekdv As Decimal = 0
        Dim thesapla As Decimal = 0
        If txt_int_kdv.Text <> "" Then
            yuzdekdv = CType(txt_int_kdv.Text, Decimal)
            ' tutarihesapla is called twice here, once directly and once inside indirimhesapla, so
            ' both calls must give the same amount.
            thesapla = ((tutarihesapla() - indirimhesapla()) * yuzdekdv) / 100
        End If
        Return thesapla
    End Function

    ''' <summary>
    ''' The discount is the amount times the percentage over 100, so 200 at 10 gives 20. An empty
    ''' box gives 0, and text that is not numeric throws.
    ''' </summary>
    Function indirimhesapla()
        Dim yuzdeiskonto As Decimal = 0
        Dim thesapla As Decimal = 0
        If txt_int_iskonto.Text <> "" Then
            yuzdeiskonto = CType(txt_int_iskonto.Text, Decimal)
            thesapla = (tutarihesapla() * yuzdeiskonto) / 100
        End If
        Return thesapla
    End Function
    ''' <summary>
    ''' Tests the fields in order and shows only the first failing message. It returns True only
    ''' when all of them pass, and otherwise returns Nothing.
    ''' </summary>
    Function verikontrol()
        lbluyari.Text = ""
        Dim girdikontrol As Boolean = False
        Dim uyari As String = ""
        ' This text is what the date mask shows when no digits have been typed.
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
            girdikontrol = True
            verikontrol = girdikontrol
        End If
    End Function

    Sub stokhareketgösterkdv()
        Try
            Dim shareket As String
            shareket = ""
            ' The "1=1" lets further AND conditions be added without changing the WHERE clause.
            shareket = "select teklifdetay_id,teklifbaslik_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_teklifdetay where 1=1 And teklifbaslik_id= " & CInt(txt_int_teklifbaslik_id.Text) & ""
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(shareket)

            ' Belirtilen sütunları formatla
            'Katılan tırnak içindeki stringleri sütun içeriyorsa işlemi yapıyor
            For Each column As DataGridViewColumn In dgv_tbl_stokhareket.Columns
                ' Any name containing "tutar" or "birimfiyat" matches, which covers geneltutar,
                ' indirimtutari, kdvtutari and tlbirimfiyat, and would also catch a column such as
                ' aratoplamtutari.
                If column.Name.Contains("tutar") Or column.Name.Contains("geneltutar") Or column.Name.Contains("birimfiyat") Or column.Name.Contains("tlbirimfiyat") Or column.Name.Contains("indirimtutari") Or column.Name.Contains("kdvtutari") Then
                    column.DefaultCellStyle.Format = "N2" ' Para birimi formatı
                    ' The Turkish culture uses "." for thousands and "," for decimals, so 1234.5
                    ' shows as "1.234,50".
                    column.DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("tr-TR")
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Each helper runs its own query and overwrites the shared table and row, so the boxes are
    ''' filled one after another from separate reads.
    ''' </summary>
    Sub faturaaltbasliklariguncelle()
        txt_int_toplammiktar.Text = toplammiktarhesapla()
        txt_mny_tutar.Text = tutarihesapla()
        txt_mny_toplamtutar.Text = toplamtutarhesapla()
        txt_mny_toplamiskonto.Text = toplamindirimhesapla()
        ' Both totals are queried again here and subtracted as late-bound Objects. A total of 150
        ' with 15 discount gives 135.
        txt_mny_toplamaratoplam.Text = toplamtutarhesapla() - toplamindirimhesapla()
        txt_mny_toplamkdvtutari.Text = toplamkdvhesapla()
        ' Only the grand total is formatted with thousands separators and two decimals in
        ' the current culture. The other boxes get the plain conversion of the number.
        txt_mny_geneltoplam.Text = toplamgeneltutarhesapla().ToString("N2")
    End Sub

End Class
