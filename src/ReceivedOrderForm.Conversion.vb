' Turns a received order on this form into an invoice (tbl_fatura) or a dispatch note
' (tbl_irsaliye). It links the order's stock movement rows to the new header, marks the order's
' status and fills the target screen from what was saved. siparisfaturakaydet and
' siparisirsaliyekaydet follow the same path. Each inserts a header only when its id box holds -1,
' writes the new id back into that box, uses it to update or copy tbl_stokhareket rows, sets
' durumu on tbl_siparisbaslik, then reads the header back through the order's movement rows. Both
' need txt_int_siparis_id to hold integer text, and both overwrite the shared fields sql,
' _itemTable, _itemRow, _secondaryTable and _secondaryRow. The remaining handlers keep single
' instances of helper forms and reload the order-lines grid.
Imports System.Data.SqlClient
Partial Public Class ReceivedOrderForm
    Inherits Form

    ''' <summary>
    ''' Errors are shown as text in lbluyari rather than thrown, and the three try blocks fail
    ''' separately. A header insert failure ends the method. A failure in the movement step leaves
    ''' the new header in the table and still runs the read-back. A read-back failure leaves this
    ''' form open.
    ''' </summary>
    Public Sub siparisfaturakaydet()
        lbluyari.Text = ""


        ' Shown before anything is saved, so SalesInvoiceForm is visible even when the read-back
        ' later fails and none of its boxes get filled.
        SalesInvoiceForm.Show()
        ' faturaya kayıt işlemleri
        If txt_int_fatura_id.Text = -1 Then

            ' fatura başlığını kaydetme işlemi
            Try
                Dim kmt As New SqlCommand
                kmt.Connection = _database.bag()
                kmt.CommandText = "set dateformat dmy insert into tbl_fatura(faturano,faturalanmadurumu,faturatarihi,faturasaati,vadetarihi,sevktarihi,depocikis_id,cari_id,aciklama,faturaislemturu_id,toplammiktar,toplamtutar,toplamiskonto,toplamaratoplam,
                toplamkdvtutari,geneltoplam,odeme_id,odemeturu_id) values(@faturano,@faturalanmadurumu,@faturatarihi,@faturasaati,@vadetarihi,@sevktarihi,@depocikis_id,@cari_id,@aciklama,@faturaislemturu_id,@toplammiktar,@toplamtutar,@toplamiskonto,@toplamaratoplam,@toplamkdvtutari,
                @geneltoplam,@odeme_id,@odemeturu_id) select SCOPE_IDENTITY()"
                ' Number, warehouse, account, note and all six totals come straight from this
                ' form's boxes; text that cannot be converted to a parameter's type makes the
                ' command fail, and the catch below then ends the method before any movement row
                ' is touched.
                kmt.Parameters.Add("@faturano", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                ' "Sip." is not one of the two statuses for which the read-back disables
                ' btnstokekle.
                kmt.Parameters.Add("@faturalanmadurumu", SqlDbType.NVarChar).Value = "Sip."
                ' Invoice, shipping and due dates all take today's short date text from Now, and
                ' the time of day comes from the same clock.
                kmt.Parameters.Add("@faturatarihi", SqlDbType.Date).Value = Now.ToShortDateString
                kmt.Parameters.Add("@faturasaati", SqlDbType.Time).Value = Now.TimeOfDay
                kmt.Parameters.Add("@sevktarihi", SqlDbType.Date).Value = Now.ToShortDateString
                kmt.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = Now.ToShortDateString
                kmt.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                kmt.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                kmt.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                ' These ids are fixed, not read from the form; the read-back later copies odeme_id
                ' and odemeturu_id from the saved row into SalesInvoiceForm's combos, so a new
                ' header shows these values there.
                kmt.Parameters.Add("@faturaislemturu_id", SqlDbType.Int).Value = 3
                kmt.Parameters.Add("@odeme_id", SqlDbType.Int).Value = 2
                kmt.Parameters.Add("@odemeturu_id", SqlDbType.Int).Value = 2
                kmt.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                kmt.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                kmt.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                kmt.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                kmt.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                kmt.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text

                kmt.Connection.Open()
                ' SCOPE_IDENTITY in the same batch gives the id of this insert only. The id is
                ' written back into the box because the stock movement step reads the invoice id
                ' from there. If the insert throws, the box keeps -1 and the method stops here.
                Try
                    txt_int_fatura_id.Text = CInt(kmt.ExecuteScalar)
                Finally
                    kmt.Connection.Close()
                End Try
            Catch ex As Exception
                lbluyari.Text = ex.Message
                Exit Sub
            End Try

            Try
                ' CInt throws on any text that is not an integer, so only a number is pasted into
                ' this SQL; the exception goes to the catch below.
                sql = "select * from tbl_siparisdetay where siparisbaslik_id=" + CInt(txt_int_siparis_id.Text).ToString
                _itemTable = _database.oku_tabloya(sql)
                ' Rows(0) throws when the order has no detail rows; that skips the movement step
                ' and the status update, while the invoice header inserted above stays and the
                ' read-back still runs.
                _itemRow = _itemTable.Rows(0)


                Dim kmt As New SqlCommand
                kmt.Connection = _database.bag()
                ' Both parameters serve whichever command text is chosen below: the update uses
                ' them in SET and WHERE, and the insert puts @fatura_id in its select list and
                ' filters view_siparisdetay by @siparis_id.
                kmt.Parameters.Add("@siparis_id", SqlDbType.Int).Value = txt_int_siparis_id.Text
                kmt.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text

                ' The choice between linking existing rows and copying new ones depends only on
                ' the first movement row returned for the order.
                Dim sql_st = "select * from tbl_stokhareket where siparis_id=" + CInt(txt_int_siparis_id.Text).ToString
                _secondaryTable = _database.oku_tabloya(sql_st)
                If _secondaryTable.Rows.Count > 0 Then
                    _secondaryRow = _secondaryTable.Rows(0)
                    ' The first row has no invoice yet, so every movement row of this order gets
                    ' the new fatura_id in one update and no rows are added. An order with three
                    ' unlinked rows ends with those same three rows carrying the new id.
                    If IsDBNull(_secondaryRow.Item("fatura_id")) Then
                        Dim sql_10 = "set dateformat dmy update  tbl_stokhareket set siparis_id=@siparis_id,fatura_id=@fatura_id  where siparis_id=@siparis_id "

                        kmt.CommandText = sql_10
                    Else
                        Dim cmd_stok_hareket As New SqlCommand
                        cmd_stok_hareket.Connection = _database.bag()
                        cmd_stok_hareket.Connection.Open()
                        ' The first row already belongs to an invoice, so a fresh set of movement
                        ' rows is copied from view_siparisdetay. It has one row per detail line,
                        ' hareket_id 3 and the new fatura_id, and the earlier rows keep their old
                        ' invoice. An order with four detail lines gains four rows.
                        Dim sql_bas = "set dateformat dmy insert into tbl_stokhareket(stok_id,depocikis_id,hareket_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,siparis_id,fatura_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar)  "
                        Dim sql_son = " select stok_id,depocikis_id,3,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,@siparis_id,@fatura_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar from view_siparisdetay where siparisbaslik_id=@siparis_id"
                        Dim sql_islem As String
                        If sql_son Is Nothing = True Then
                            sql_son = ""
                        End If
                        sql_islem = sql_bas + sql_son
                        kmt.CommandText = sql_islem
                        cmd_stok_hareket.Connection.Close()
                    End If

                    ' Runs whichever statement was set above; the finally closes the connection
                    ' even when it throws, and the exception then reaches the outer catch, so the
                    ' status update below is skipped.
                    kmt.Connection.Open()
                    Try
                        kmt.ExecuteNonQuery()
                    Finally
                        kmt.Connection.Close()
                    End Try
                Else
                    Dim cmd_stok_hareket As New SqlCommand
                    cmd_stok_hareket.Connection = _database.bag()
                    cmd_stok_hareket.Connection.Open()
                    ' The order has no movement rows yet, so they are created by the same copy
                    ' from view_siparisdetay used in the branch above.
                    Dim sql_bas = "set dateformat dmy insert into tbl_stokhareket(stok_id,depocikis_id,hareket_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,siparis_id,fatura_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar)  "
                    Dim sql_son = " select stok_id,depocikis_id,3,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,@siparis_id,@fatura_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar from view_siparisdetay where siparisbaslik_id=@siparis_id"
                    Dim sql_islem As String
                    If sql_son Is Nothing = True Then
                        sql_son = ""
                    End If
                    sql_islem = sql_bas + sql_son
                    kmt.CommandText = sql_islem
                    cmd_stok_hareket.Connection.Close()
                    kmt.Connection.Open()
                    Try
                        kmt.ExecuteNonQuery()
                    Finally
                        kmt.Connection.Close()
                    End Try

                End If
                ' Reached only when the movement step succeeded; the order is marked "F" both in
                ' txt_nva_durumu and in tbl_siparisbaslik.
                Dim kmt_6 As New SqlCommand
                kmt_6.Connection = _database.bag()
                kmt_6.CommandText = "set dateformat dmy update tbl_siparisbaslik set durumu=@durumu where siparisbaslik_id=@siparisbaslik_id"
                txt_nva_durumu.Text = "F"
                kmt_6.Parameters.Add("@durumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
                kmt_6.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = txt_int_siparis_id.Text
                kmt_6.Connection.Open()
                kmt_6.ExecuteNonQuery()
                kmt_6.Connection.Close()
            Catch ex As Exception
                lbluyari.Text = ex.Message
            End Try

        End If

        Try
            ' This reads back the order's movement row with the highest invoice id and takes its
            ' invoice id. If the order has no movement rows, Rows(0) throws and nothing is copied
            ' into the invoice screen.
            sql = "select * from tbl_stokhareket where siparis_id=" + CInt(txt_int_siparis_id.Text).ToString + " order by fatura_id desc"
            _itemTable = _database.oku_tabloya(sql)
            _itemRow = _itemTable.Rows(0)

            ' ORDER BY fatura_id DESC puts NULL ids last in SQL Server, so a row with an invoice
            ' is chosen over unlinked ones. If every row is NULL, ToString gives empty text, the
            ' next query ends in "fatura_id=" and fails, and the catch leaves this form open.
            SalesInvoiceForm.txt_int_fatura_id.Text = _itemRow("fatura_id").ToString
            sql = "select * from tbl_fatura where fatura_id=" + _itemRow("fatura_id").ToString
            _itemTable = _database.oku_tabloya(sql)
            _itemRow = _itemTable.Rows(0)
            ' Unlike the id above, these columns are assigned without ToString, so a NULL value
            ' throws and leaves the rest of SalesInvoiceForm's boxes unfilled.
            SalesInvoiceForm.txt_nva_faturano.Text = _itemRow("faturano")
            ' Only the statuses "F" and "İrs." disable btnstokekle; any other value, such as
            ' "Sip.", leaves the button as it was.
            If _itemRow("faturalanmadurumu") = "F" Or _itemRow("faturalanmadurumu") = "İrs." Then
                SalesInvoiceForm.btnstokekle.Enabled = False
            End If
            SalesInvoiceForm.msk_dat_faturatarihi.Text = _itemRow("faturatarihi")
            ' A 9-character date text gets a leading "0" to reach 10 characters; text of any other
            ' length is kept as it is.
            If SalesInvoiceForm.msk_dat_faturatarihi.Text.Length = 9 Then
                SalesInvoiceForm.msk_dat_faturatarihi.Text = "0" + SalesInvoiceForm.msk_dat_faturatarihi.Text
            End If
            SalesInvoiceForm.msk_dat_faturasaati.Text = _itemRow("faturasaati").ToString
            SalesInvoiceForm.msk_dat_vadetarihi.Text = _itemRow("vadetarihi")
            ' The due and shipping dates go through _database.tarihduzelt instead of the inline
            ' padding used for the invoice date.
            _database.tarihduzelt(SalesInvoiceForm.msk_dat_vadetarihi)
            SalesInvoiceForm.msk_dat_fiilisevktarihi.Text = _itemRow("sevktarihi")
            _database.tarihduzelt(SalesInvoiceForm.msk_dat_fiilisevktarihi)


            SalesInvoiceForm.txt_nva_aciklama.Text = _itemRow("aciklama")
            SalesInvoiceForm.txt_int_toplammiktar.Text = _itemRow("toplammiktar")
            SalesInvoiceForm.txt_mny_toplamtutar.Text = _itemRow("toplamtutar")
            SalesInvoiceForm.txt_mny_toplamiskonto.Text = _itemRow("toplamiskonto")
            SalesInvoiceForm.txt_mny_toplamaratoplam.Text = _itemRow("toplamaratoplam")
            SalesInvoiceForm.txt_mny_toplamkdvtutari.Text = _itemRow("toplamkdvtutari")
            SalesInvoiceForm.txt_mny_geneltoplam.Text = _itemRow("geneltoplam")

            ' This update runs on every successful read-back, so the order is marked "F" even when
            ' txt_int_fatura_id was not -1 and no header was created in this call.
            Dim kmt_7 As New SqlCommand
            kmt_7.Connection = _database.bag()
            kmt_7.CommandText = "set dateformat dmy update tbl_siparisbaslik set durumu=@durumu where siparisbaslik_id=@siparisbaslik_id"
            txt_nva_durumu.Text = "F"
            kmt_7.Parameters.Add("@durumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
            kmt_7.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = txt_int_siparis_id.Text
            kmt_7.Connection.Open()
            kmt_7.ExecuteNonQuery()
            kmt_7.Connection.Close()

            ' These combo values come from the tbl_fatura row still held in _itemRow, not from
            ' this form's own controls.
            SalesInvoiceForm.ddl_int_depocikis_id.SelectedValue = _itemRow("depocikis_id")
            SalesInvoiceForm.ddl_int_odeme.SelectedValue = _itemRow("odeme_id")
            SalesInvoiceForm.ddl_int_odemeturu.SelectedValue = _itemRow("odemeturu_id")
            SalesInvoiceForm.txt_int_cari_id.Text = _itemRow("cari_id")
            SalesInvoiceForm.ddl_int_faturaislemturu_id.SelectedValue = _itemRow("faturaislemturu_id")
            ' 3 is the same hareket_id that the copied movement rows receive.
            SalesInvoiceForm.ddl_int_hareket_id.SelectedValue = 3
            ' This form closes only after the whole read-back has succeeded; on any failure it
            ' stays open with the message in lbluyari.
            Me.Close()

        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try


    End Sub

    ''' <summary>
    ''' Keeps one WarehouseTableForm at a time: a new one is created only when none exists or the
    ''' last one was closed and disposed; otherwise the existing window is reused.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If Me.childForm3 Is Nothing OrElse childForm3.IsDisposed Then
            childForm3 = New WarehouseTableForm()
            childForm3.Show()
        Else
            ' Eğer childForm3 zaten varsa, onu ön plana getir
            If childForm3.WindowState = FormWindowState.Minimized Then
                childForm3.WindowState = FormWindowState.Normal
            End If
            childForm3.BringToFront()
            childForm3.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Same single-instance rule as Button2_Click, applied to UnitForm through childForm4.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If Me.childForm4 Is Nothing OrElse childForm4.IsDisposed Then
            childForm4 = New UnitForm()
            childForm4.Show()
        Else
            ' Eğer childForm4 zaten varsa, onu ön plana getir
            If childForm4.WindowState = FormWindowState.Minimized Then
                childForm4.WindowState = FormWindowState.Normal
            End If
            childForm4.BringToFront()
            childForm4.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reloads the grid on every text change, showing the order's detail lines plus the lines of
    ''' the quote whose id is typed in txt_int_teklifbaslik_id.
    ''' </summary>
    Private Sub txt_int_teklifbaslik_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_teklifbaslik_id.TextChanged
        Try
            lbluyari.Text = ""
            Dim sql_tbl_stokhareket = ""
            ' The OR clause is built first and appended after the order filter. AND binds tighter,
            ' so order 12 and quote 5 give "(1=1 and siparisbaslik_id= 12) or teklifbaslik_id=5",
            ' which returns lines belonging to either one.
            sql_tbl_stokhareket += " or teklifbaslik_id=" + CInt(txt_int_teklifbaslik_id.Text).ToString

            sql_tbl_stokhareket = "select siparisdetay_id,siparisbaslik_id,fatura_id,teklifbaslik_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_siparisdetay where 1=1 and siparisbaslik_id= " + CInt(txt_int_siparis_id.Text).ToString + sql_tbl_stokhareket
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sql_tbl_stokhareket)
        Catch ex As Exception
            ' Empty or non-numeric text in either id box makes CInt throw; the message is shown
            ' and the grid keeps its previous rows.
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as siparisfaturakaydet, applied to tbl_irsaliye and the irsaliye_id column of
    ''' tbl_stokhareket, with status "İrs." and frmhrkirsaliyecikis as the target screen. Unlike the
    ''' invoice path, the target screen is shown only after the read-back succeeds.
    ''' </summary>
    Public Sub siparisirsaliyekaydet()
        lbluyari.Text = ""
        'irsaliyeye kayıt işlemleri
        If txt_int_irsaliye_id.Text = -1 Then

            ' irsaliye başlığını kaydetme işlemi
            Try
                Dim kmt As New SqlCommand
                kmt.Connection = _database.bag()
                ' Unlike the invoice header, no shipping date and no payment columns are written
                ' here.
                kmt.CommandText = "set dateformat dmy insert into tbl_irsaliye(irsaliyeno,durumu,irsaliyetarihi,irsaliyesaati,vadetarihi,depocikis_id,cari_id,aciklama,irsaliyeislemturu_id,toplammiktar,toplamtutar,toplamiskonto,toplamaratoplam,
                toplamkdvtutari,geneltoplam) values(@irsaliyeno,@durumu,@irsaliyetarihi,@irsaliyesaati,@vadetarihi,@depocikis_id,@cari_id,@aciklama,@irsaliyeislemturu_id,@toplammiktar,@toplamtutar,@toplamiskonto,@toplamaratoplam,@toplamkdvtutari,
                @geneltoplam) select SCOPE_IDENTITY()"
                ' The dispatch number comes from txt_nva_faturano, the same box the invoice path
                ' reads for faturano.
                kmt.Parameters.Add("@irsaliyeno", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                kmt.Parameters.Add("@durumu", SqlDbType.NVarChar).Value = "Sip."
                kmt.Parameters.Add("@irsaliyetarihi", SqlDbType.Date).Value = Now.ToShortDateString
                kmt.Parameters.Add("@irsaliyesaati", SqlDbType.Time).Value = Now.TimeOfDay
                kmt.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = Now.ToShortDateString
                kmt.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                kmt.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                kmt.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                kmt.Parameters.Add("@irsaliyeislemturu_id", SqlDbType.Int).Value = 3
                kmt.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                kmt.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                kmt.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                kmt.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                kmt.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                kmt.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text

                kmt.Connection.Open()
                Try
                    ' The new id is written back for the movement step; if the insert throws, the
                    ' catch ends the method and the box keeps -1.
                    txt_int_irsaliye_id.Text = CInt(kmt.ExecuteScalar)
                Finally
                    kmt.Connection.Close()
                End Try
            Catch ex As Exception
                lbluyari.Text = ex.Message
                Exit Sub
            End Try

            Try
                sql = "select * from tbl_siparisdetay where siparisbaslik_id=" + CInt(txt_int_siparis_id.Text).ToString
                _itemTable = _database.oku_tabloya(sql)
                ' As in the invoice path, an order without detail rows makes Rows(0) throw, which
                ' skips the movement step and the status update while the new tbl_irsaliye row
                ' stays.
                _itemRow = _itemTable.Rows(0)


                Dim kmt As New SqlCommand
                kmt.Connection = _database.bag()
                kmt.Parameters.Add("@siparis_id", SqlDbType.Int).Value = txt_int_siparis_id.Text
                kmt.Parameters.Add("@irsaliye_id", SqlDbType.Int).Value = txt_int_irsaliye_id.Text

                Dim sql_st = "select * from tbl_stokhareket where siparis_id=" + CInt(txt_int_siparis_id.Text).ToString
                _secondaryTable = _database.oku_tabloya(sql_st)
                If _secondaryTable.Rows.Count > 0 Then
                    _secondaryRow = _secondaryTable.Rows(0)
                    ' Only the first movement row decides. NULL irsaliye_id links all of the
                    ' order's rows to the new dispatch id in one update. Any other value copies a
                    ' new set from view_siparisdetay with hareket_id 3.
                    If IsDBNull(_secondaryRow.Item("irsaliye_id")) Then
                        Dim sql_10 = "set dateformat dmy update  tbl_stokhareket set siparis_id=@siparis_id,irsaliye_id=@irsaliye_id  where siparis_id=@siparis_id "

                        kmt.CommandText = sql_10
                    Else
                        Dim cmd_stok_hareket As New SqlCommand
                        cmd_stok_hareket.Connection = _database.bag()
                        cmd_stok_hareket.Connection.Open()
                        Dim sql_bas = "set dateformat dmy insert into tbl_stokhareket(stok_id,depocikis_id,hareket_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,siparis_id,irsaliye_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar)  "
                        Dim sql_son = " select stok_id,depocikis_id,3,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,@siparis_id,@irsaliye_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar from view_siparisdetay where siparisbaslik_id=@siparis_id"
                        Dim sql_islem As String
                        If sql_son Is Nothing = True Then
                            sql_son = ""
                        End If
                        sql_islem = sql_bas + sql_son
                        kmt.CommandText = sql_islem
                        cmd_stok_hareket.Connection.Close()
                    End If

                    kmt.Connection.Open()
                    Try
                        kmt.ExecuteNonQuery()
                    Finally
                        kmt.Connection.Close()
                    End Try
                Else
                    Dim cmd_stok_hareket As New SqlCommand
                    cmd_stok_hareket.Connection = _database.bag()
                    cmd_stok_hareket.Connection.Open()
                    Dim sql_bas = "set dateformat dmy insert into tbl_stokhareket(stok_id,depocikis_id,hareket_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,siparis_id,irsaliye_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar)  "
                    Dim sql_son = " select stok_id,depocikis_id,3,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,@siparis_id,@irsaliye_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar from view_siparisdetay where siparisbaslik_id=@siparis_id"
                    Dim sql_islem As String
                    If sql_son Is Nothing = True Then
                        sql_son = ""
                    End If
                    sql_islem = sql_bas + sql_son
                    kmt.CommandText = sql_islem
                    cmd_stok_hareket.Connection.Close()
                    kmt.Connection.Open()
                    Try
                        kmt.ExecuteNonQuery()
                    Finally
                        kmt.Connection.Close()
                    End Try

                End If
                Dim kmt_6 As New SqlCommand
                kmt_6.Connection = _database.bag()
                kmt_6.CommandText = "set dateformat dmy update tbl_siparisbaslik set durumu=@durumu where siparisbaslik_id=@siparisbaslik_id"
                ' The status "İrs." is written here and again in the read-back; the invoice path
                ' writes "F" instead.
                txt_nva_durumu.Text = "İrs."
                kmt_6.Parameters.Add("@durumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
                kmt_6.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = txt_int_siparis_id.Text
                kmt_6.Connection.Open()
                kmt_6.ExecuteNonQuery()
                kmt_6.Connection.Close()
            Catch ex As Exception
                lbluyari.Text = ex.Message
            End Try

        End If
        Try
            ' Same read-back as the invoice path, taking the row with the highest dispatch id. If the
            ' order has no movement rows, the dispatch screen is never shown.
            sql = "select * from tbl_stokhareket where siparis_id=" + CInt(txt_int_siparis_id.Text).ToString + " order by irsaliye_id desc"
            _itemTable = _database.oku_tabloya(sql)
            _itemRow = _itemTable.Rows(0)

            ' A NULL irsaliye_id becomes empty text here, so the next query fails and the catch
            ' leaves this form open.
            frmhrkirsaliyecikis.txt_int_irsaliye_id.Text = _itemRow("irsaliye_id").ToString
            sql = "select * from tbl_irsaliye where irsaliye_id=" + _itemRow("irsaliye_id").ToString
            _itemTable = _database.oku_tabloya(sql)
            _itemRow = _itemTable.Rows(0)
            frmhrkirsaliyecikis.txt_nva_fisno.Text = _itemRow("irsaliyeno")
            frmhrkirsaliyecikis.msk_dat_fistarihi.Text = _itemRow("irsaliyetarihi")
            ' Both dispatch dates are padded inline from 9 to 10 characters; tarihduzelt is not
            ' used on this path.
            If frmhrkirsaliyecikis.msk_dat_fistarihi.Text.Length = 9 Then
                frmhrkirsaliyecikis.msk_dat_fistarihi.Text = "0" + frmhrkirsaliyecikis.msk_dat_fistarihi.Text
            End If
            frmhrkirsaliyecikis.msk_dat_fissaati.Text = _itemRow("irsaliyesaati").ToString
            frmhrkirsaliyecikis.msk_dat_vadetarihi.Text = _itemRow("vadetarihi")
            If frmhrkirsaliyecikis.msk_dat_vadetarihi.Text.Length = 9 Then
                frmhrkirsaliyecikis.msk_dat_vadetarihi.Text = "0" + frmhrkirsaliyecikis.msk_dat_vadetarihi.Text
            End If
            frmhrkirsaliyecikis.txt_nva_aciklama.Text = _itemRow("aciklama")
            frmhrkirsaliyecikis.txt_int_toplammiktar.Text = _itemRow("toplammiktar")
            frmhrkirsaliyecikis.txt_mny_toplamtutar.Text = _itemRow("toplamtutar")
            frmhrkirsaliyecikis.txt_mny_toplamiskonto.Text = _itemRow("toplamiskonto")
            frmhrkirsaliyecikis.txt_mny_toplamaratoplam.Text = _itemRow("toplamaratoplam")
            frmhrkirsaliyecikis.txt_mny_toplamkdvtutari.Text = _itemRow("toplamkdvtutari")
            frmhrkirsaliyecikis.txt_mny_geneltoplam.Text = _itemRow("geneltoplam")
            Dim kmt_7 As New SqlCommand
            kmt_7.Connection = _database.bag()
            kmt_7.CommandText = "set dateformat dmy update tbl_siparisbaslik set durumu=@durumu where siparisbaslik_id=@siparisbaslik_id"
            txt_nva_durumu.Text = "İrs."
            kmt_7.Parameters.Add("@durumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
            kmt_7.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = txt_int_siparis_id.Text
            kmt_7.Connection.Open()
            kmt_7.ExecuteNonQuery()
            kmt_7.Connection.Close()
            ' Close does not end this method: the lines after it still run, show
            ' frmhrkirsaliyecikis and set its combos from the tbl_irsaliye row already held in
            ' _itemRow.
            Me.Close()

            frmhrkirsaliyecikis.Show()
            frmhrkirsaliyecikis.ddl_int_depocikis_id.SelectedValue = _itemRow("depocikis_id")
            frmhrkirsaliyecikis.txt_int_cari_id.Text = _itemRow("cari_id")
            frmhrkirsaliyecikis.ddl_int_fisislemturu_id.SelectedValue = _itemRow("irsaliyeislemturu_id")
            ' 3 matches the hareket_id given to the copied movement rows.
            frmhrkirsaliyecikis.ddl_int_hareket_id.SelectedValue = 3

        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

End Class
