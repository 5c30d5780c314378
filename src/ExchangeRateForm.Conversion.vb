' Turns the record identified by txt_int_siparis_id into either a tbl_fatura or a tbl_irsaliye
' record, links its tbl_stokhareket rows to that new record, writes a durumu value to
' tbl_siparisbaslik, and then passes the stored values to another form for display. Both public
' methods follow the same path. They insert the header only when the id box holds -1 and read the
' new id back through SCOPE_IDENTITY into that box. That id is then a parameter for the stock and
' status statements, and finally everything is reloaded from the database and copied into the
' target form. The shared fields sql, _orderDetailTable, _currentRow, _secondTable and
' _movementRow are overwritten as scratch storage at each step, so after a call they hold only the
' last query's data. Errors raised inside the Try blocks are shown in lbluyari instead of being
' thrown.
Imports System.Data.SqlClient

Partial Public Class ExchangeRateForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps at most one live UnitForm in childForm4. A new one is created only when none exists or
    ''' the last one was disposed by closing; otherwise the existing window is restored and brought
    ''' forward.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' A closed form is disposed but the field still refers to it, so IsDisposed is checked as
        ' well as Nothing; calling Show on a disposed form would throw.
        If childForm4 Is Nothing OrElse childForm4.IsDisposed Then
            childForm4 = New UnitForm()
            childForm4.Show()
        Else
            ' BringToFront alone does not restore a minimized window, so the state is reset first.
            If childForm4.WindowState = FormWindowState.Minimized Then
                childForm4.WindowState = FormWindowState.Normal
            End If
            childForm4.BringToFront()
            childForm4.Focus()
        End If
    End Sub

    Private Sub txt_int_irsaliye_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_irsaliye_id.TextChanged

    End Sub


    Public Sub siparisfaturakaydet()

        ' Cleared first so that a message left from an earlier call is not mistaken for a failure
        ' of this one.
        lbluyari.Text = ""

        ' The text is compared to -1 numerically, so "-1" starts the creation path. Any other
        ' value, such as an id written back by an earlier call, skips straight to loading.
        If txt_int_fatura_id.Text = -1 Then

            Dim cmd As New SqlCommand
            Try

                ' Each statement in this file gets its own connection from
                ' _database.CreateConnectionFromSettings and opens and closes it around one
                ' execution. No transaction spans them, so statements that ran before a later
                ' failure stay written.
                cmd.Connection = _database.CreateConnectionFromSettings()
                cmd.CommandText = "set dateformat dmy insert into tbl_fatura(faturano,faturalanmadurumu,faturatarihi,faturasaati,sevktarihi,vadetarihi,depogiris_id,cari_id,aciklama,faturaislemturu_id,odeme_id,odemeturu_id,toplammiktar,toplamtutar,toplamiskonto,toplamaratoplam,
                toplamkdvtutari,geneltoplam) values(@faturano,@faturalanmadurumu,@faturatarihi,@faturasaati,@sevktarihi,@vadetarihi,@depogiris_id,@cari_id,@aciklama,@faturaislemturu_id,@odeme_id,@odemeturu_id,@toplammiktar,@toplamtutar,@toplamiskonto,@toplamaratoplam,@toplamkdvtutari,
                @geneltoplam) select SCOPE_IDENTITY()"
                cmd.Parameters.Add("@faturano", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                ' The header is always stored with faturalanmadurumu "Sip.". The load step below
                ' disables btnstokekle only for "F" or "İrs.", so it does not change that button
                ' for a record created here.
                cmd.Parameters.Add("@faturalanmadurumu", SqlDbType.Char).Value = "Sip."
                ' Invoice, shipping and due dates are all set to today, and the time column to the
                ' current time of day.
                cmd.Parameters.Add("@faturatarihi", SqlDbType.Date).Value = Now.ToShortDateString
                cmd.Parameters.Add("@faturasaati", SqlDbType.Time).Value = Now.TimeOfDay
                cmd.Parameters.Add("@sevktarihi", SqlDbType.Date).Value = Now.ToShortDateString
                cmd.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = Now.ToShortDateString
                cmd.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                cmd.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                cmd.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                ' The three type ids are fixed at 2 for every record created here rather than read
                ' from the form.
                cmd.Parameters.Add("@faturaislemturu_id", SqlDbType.Int).Value = 2
                cmd.Parameters.Add("@odeme_id", SqlDbType.Int).Value = 2
                cmd.Parameters.Add("@odemeturu_id", SqlDbType.Int).Value = 2
                ' Text box values are assigned as strings and converted to the parameter's Int or
                ' Money type when the command executes. A blank or non-numeric total therefore
                ' fails at ExecuteScalar and is reported through the Catch below.
                cmd.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                cmd.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                cmd.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                cmd.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                cmd.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                cmd.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                cmd.Connection.Open()
                ' The batch returns SCOPE_IDENTITY(), the identity generated by this insert, as a
                ' decimal; CInt makes it an integer. Writing it into txt_int_fatura_id feeds
                ' @fatura_id below and makes a later call skip creation. For example, an identity
                ' of 57 becomes "57" here and then the value 57 in every stock row linked below.
                txt_int_fatura_id.Text = CInt(cmd.ExecuteScalar())

            Catch ex As Exception
                ' On failure the method stops before touching stock rows, status or the other
                ' form, so nothing is linked to a header that was not created.
                lbluyari.Text = ex.Message
                Exit Sub
            Finally
                ' Guarded because the connection is never assigned if CreateConnectionFromSettings
                ' itself threw.
                If cmd.Connection IsNot Nothing Then cmd.Connection.Close()
            End Try

            Try

                ' Taking Rows(0) of the detail rows acts as a check that at least one line exists.
                ' With none, Rows(0) throws, the stock and status statements below are skipped,
                ' and the message is shown.
                sql = "select * from tbl_siparisdetay where siparisbaslik_id=" & CInt(txt_int_siparis_id.Text)
                _orderDetailTable = _database.oku_tabloya(sql)
                _currentRow = _orderDetailTable.Rows(0)

                Dim komut As String
                Dim stokkayit As New SqlCommand
                stokkayit.Connection = _database.CreateConnectionFromSettings
                ' Both parameters are added once and reused by whichever statement text is chosen
                ' below.
                stokkayit.Parameters.Add("@siparis_id", SqlDbType.Int).Value = txt_int_siparis_id.Text
                stokkayit.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
                Dim stokst As String = "select * from tbl_stokhareket where siparis_id=" & CInt(txt_int_siparis_id.Text)
                _secondTable = _database.oku_tabloya(stokst)

                ' Only the first returned stock row is inspected to choose between linking and
                ' copying.
                If _secondTable.Rows.Count > 0 Then
                    _movementRow = _secondTable.Rows(0)
                    ' A null fatura_id on that row means the stock rows are not yet tied to a
                    ' tbl_fatura record, so they are updated in place. Otherwise they already
                    ' belong to one, and a fresh set is inserted for the new record.
                    If IsDBNull(_movementRow("fatura_id")) Then

                        ' Updates every tbl_stokhareket row with this siparis_id, not only the
                        ' inspected one; setting siparis_id to its own value leaves it unchanged.
                        komut = "set dateformat dmy update  tbl_stokhareket set siparis_id=@siparis_id,fatura_id=@fatura_id  where siparis_id=@siparis_id "
                        stokkayit.CommandText = komut
                    Else
                        Dim stok As New SqlCommand
                        stok.Connection = _database.CreateConnectionFromSettings
                        stok.Connection.Open()

                        ' Copies every line of view_siparisdetay for this siparisbaslik_id into
                        ' tbl_stokhareket, with hareket_id fixed at 2 and the new fatura_id, and
                        ' leaves the existing linked rows untouched. For example, three detail
                        ' lines give three new stock rows sharing one fatura_id.
                        komut = "set dateformat dmy insert into tbl_stokhareket(stok_id,depocikis_id,hareket_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,siparis_id,fatura_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar)  "
                        komut += " select stok_id,depocikis_id,2,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,@siparis_id,@fatura_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar from view_siparisdetay where siparisbaslik_id=@siparis_id"
                        stokkayit.CommandText = komut
                        stok.Connection.Close()

                    End If
                    ' Runs after the branch, so whichever statement text was chosen executes with
                    ' the same two parameters.
                    stokkayit.Connection.Open()
                    stokkayit.ExecuteNonQuery()
                    stokkayit.Connection.Close()
                Else

                    ' With no stock rows at all for this siparis_id, the lines are created from
                    ' view_siparisdetay exactly as in the copy case above.
                    Dim stok As New SqlCommand
                    stok.Connection = _database.CreateConnectionFromSettings
                    stok.Connection.Open()

                    komut = "set dateformat dmy insert into tbl_stokhareket(stok_id,depocikis_id,hareket_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,siparis_id,fatura_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar)  "
                    komut += " select stok_id,depocikis_id,2,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,@siparis_id,@fatura_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar from view_siparisdetay where siparisbaslik_id=@siparis_id"
                    stokkayit.CommandText = komut
                    stok.Connection.Close()
                    stokkayit.Connection.Open()
                    stokkayit.ExecuteNonQuery()
                    stokkayit.Connection.Close()

                End If

                ' The status update comes last in the creation path, so durumu changes only after
                ' the stock rows were handled without error.
                Dim siparisstatu As New SqlCommand
                siparisstatu.Connection = _database.CreateConnectionFromSettings
                siparisstatu.CommandText = "set dateformat dmy update tbl_siparisbaslik set durumu=@durumu where siparisbaslik_id=@siparisbaslik_id"
                siparisstatu.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = txt_int_siparis_id.Text

                ' The text box is set first and then read back as the parameter, so the form shows
                ' the status that was stored.
                txt_nva_durumu.Text = "F"
                siparisstatu.Parameters.Add("@durumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text

                siparisstatu.Connection.Open()
                siparisstatu.ExecuteNonQuery() 'siparisi fatura edildiği içinde tamamlanandurumu geliyor
                siparisstatu.Connection.Close()

            Catch ex As Exception
                lbluyari.Text = ex.Message
            End Try

        End If

        ' Runs on both paths: after a new record was created, or straight away when the id box
        ' already held a value.
        Try


            ' In descending order SQL Server places NULL keys last, so the first row carries the
            ' highest linked fatura_id. For rows with fatura_id NULL, 12 and 15, the row with 15
            ' is used. With no stock row for this siparis_id, Rows(0) throws and the Catch shows
            ' the message without opening the other form.
            sql = "select * from tbl_stokhareket where siparis_id=" & CInt(txt_int_siparis_id.Text) & " order by fatura_id desc"
            _orderDetailTable = _database.oku_tabloya(sql)
            _currentRow = _orderDetailTable.Rows(0)

            ' The id is copied out of the stock row here because _currentRow is replaced by the
            ' header row just below.
            PurchaseInvoiceForm.txt_int_fatura_id.Text = _currentRow("fatura_id").ToString

            sql = "select * from tbl_fatura where fatura_id=" & _currentRow("fatura_id").ToString
            _orderDetailTable = _database.oku_tabloya(sql)
            _currentRow = _orderDetailTable.Rows(0)

            PurchaseInvoiceForm.txt_nva_faturano.Text = _currentRow("faturano")

            ' A header already marked "F" or "İrs." has btnstokekle disabled; for any other value
            ' the button's state is not changed here.
            If _currentRow("faturalanmadurumu") = "F" Or _currentRow("faturalanmadurumu") = "İrs." Then
                PurchaseInvoiceForm.btnstokekle.Enabled = False

            End If

            ' Each date column is written into its masked box, and that box is then passed to
            ' _database.tarihduzelt.
            PurchaseInvoiceForm.msk_dat_faturatarihi.Text = _currentRow("faturatarihi")
            _database.tarihduzelt(PurchaseInvoiceForm.msk_dat_faturatarihi)

            PurchaseInvoiceForm.msk_dat_faturasaati.Text = _currentRow("faturasaati").ToString

            PurchaseInvoiceForm.msk_dat_fiilisevktarihi.Text = _currentRow("sevktarihi")
            _database.tarihduzelt(PurchaseInvoiceForm.msk_dat_fiilisevktarihi)

            PurchaseInvoiceForm.msk_dat_vadetarihi.Text = _currentRow("vadetarihi")
            _database.tarihduzelt(PurchaseInvoiceForm.msk_dat_vadetarihi)

            PurchaseInvoiceForm.txt_nva_aciklama.Text = _currentRow("aciklama")
            PurchaseInvoiceForm.txt_int_toplammiktar.Text = _currentRow("toplammiktar")
            PurchaseInvoiceForm.txt_mny_toplamtutar.Text = _currentRow("toplamtutar")
            PurchaseInvoiceForm.txt_mny_toplamiskonto.Text = _currentRow("toplamiskonto")
            PurchaseInvoiceForm.txt_mny_toplamaratoplam.Text = _currentRow("toplamaratoplam")
            PurchaseInvoiceForm.txt_mny_toplamkdvtutari.Text = _currentRow("toplamkdvtutari")
            PurchaseInvoiceForm.txt_mny_geneltoplam.Text = _currentRow("geneltoplam")

            ' The status update is repeated here, so opening an existing record also sets durumu
            ' to "F" even when the creation path was skipped.
            Dim siparisstatu As New SqlCommand
            siparisstatu.Connection = _database.CreateConnectionFromSettings
            siparisstatu.CommandText = "set dateformat dmy update tbl_siparisbaslik set durumu=@durumu where siparisbaslik_id=@siparisbaslik_id"
            siparisstatu.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = txt_int_siparis_id.Text

            txt_nva_durumu.Text = "F"
            siparisstatu.Parameters.Add("@durumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text

            siparisstatu.Connection.Open()
            siparisstatu.ExecuteNonQuery() 'siparisi fatura edildiği içinde tamamlanandurumu geliyor
            siparisstatu.Connection.Close()

            ' The form is shown before its lists receive SelectedValue, and those values still
            ' come from the tbl_fatura row held in _currentRow.
            PurchaseInvoiceForm.Show()
            PurchaseInvoiceForm.ddl_int_depogiris_id.SelectedValue = _currentRow("depogiris_id")
            PurchaseInvoiceForm.ddl_int_odeme.SelectedValue = _currentRow("odeme_id")
            PurchaseInvoiceForm.ddl_int_odemeturu.SelectedValue = _currentRow("odemeturu_id")
            PurchaseInvoiceForm.txt_int_cari_id.Text = _currentRow("cari_id")
            PurchaseInvoiceForm.ddl_int_faturaislemturu_id.SelectedValue = _currentRow("faturaislemturu_id")
            ' The value 2 matches the hareket_id written into the copied stock rows above.
            PurchaseInvoiceForm.ddl_int_hareket_id.SelectedValue = 2

            ' This form closes only after the target form was filled; an exception earlier keeps
            ' it open with the message in lbluyari.
            Me.Close()

        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same sequence as siparisfaturakaydet but for tbl_irsaliye. It creates the record
    ''' when txt_int_irsaliye_id holds -1, links or copies the tbl_stokhareket rows through
    ''' irsaliye_id, and sets durumu to "İrs.". It then fills frmhrkirsaliyegiris from the stored
    ''' record.
    ''' </summary>
    Public Sub siparisirsaliyekaydet()

        lbluyari.Text = ""

        If txt_int_irsaliye_id.Text = -1 Then

            Try

                Dim cmd As New SqlCommand
                cmd.Connection = _database.CreateConnectionFromSettings
                cmd.CommandText = "set dateformat dmy insert into tbl_irsaliye(irsaliyeno,durumu,irsaliyetarihi,irsaliyesaati,vadetarihi,depogiris_id,cari_id,aciklama,irsaliyeislemturu_id,toplammiktar,toplamtutar,toplamiskonto,toplamaratoplam,
                toplamkdvtutari,geneltoplam) values(@irsaliyeno,@durumu,@irsaliyetarihi,@irsaliyesaati,@vadetarihi,@depogiris_id,@cari_id,@aciklama,@irsaliyeislemturu_id,@toplammiktar,@toplamtutar,@toplamiskonto,@toplamaratoplam,@toplamkdvtutari,
                @geneltoplam) select SCOPE_IDENTITY()"
                ' The record number comes from txt_nva_faturano, the same box the tbl_fatura path
                ' uses, and durumu starts as "Sip.".
                cmd.Parameters.Add("@irsaliyeno", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                cmd.Parameters.Add("@durumu", SqlDbType.NVarChar).Value = "Sip."
                cmd.Parameters.Add("@irsaliyetarihi", SqlDbType.Date).Value = Now.ToShortDateString
                cmd.Parameters.Add("@irsaliyesaati", SqlDbType.Time).Value = Now.TimeOfDay
                cmd.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = Now.ToShortDateString
                cmd.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                cmd.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                cmd.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                cmd.Parameters.Add("@irsaliyeislemturu_id", SqlDbType.Int).Value = 2
                cmd.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                cmd.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                cmd.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                cmd.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                cmd.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                cmd.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                cmd.Connection.Open()
                ' The new identity is written back to txt_int_irsaliye_id, so it feeds
                ' @irsaliye_id below and a repeat call skips this insert.
                txt_int_irsaliye_id.Text = CInt(cmd.ExecuteScalar())
                cmd.Connection.Close()

            Catch ex As Exception
                ' Leaving here keeps stock rows and status unchanged when the header insert
                ' failed.
                lbluyari.Text = ex.Message
                Exit Sub
            End Try

            Try

                sql = "select * from tbl_siparisdetay where siparisbaslik_id=" & CInt(txt_int_siparis_id.Text)
                _orderDetailTable = _database.oku_tabloya(sql)
                _currentRow = _orderDetailTable.Rows(0)

                Dim komut As String
                Dim stokkayit As New SqlCommand
                stokkayit.Connection = _database.CreateConnectionFromSettings
                stokkayit.Parameters.Add("@siparis_id", SqlDbType.Int).Value = txt_int_siparis_id.Text
                stokkayit.Parameters.Add("@irsaliye_id", SqlDbType.Int).Value = txt_int_irsaliye_id.Text
                Dim stokst As String = "select * from tbl_stokhareket where siparis_id=" & CInt(txt_int_siparis_id.Text)
                _secondTable = _database.oku_tabloya(stokst)

                If _secondTable.Rows.Count > 0 Then
                    _movementRow = _secondTable.Rows(0)
                    ' The choice between updating and inserting follows the first stock row's
                    ' irsaliye_id instead of fatura_id, so the two paths track their links
                    ' independently. A row already tied to a tbl_fatura record can still be
                    ' updated here.
                    If IsDBNull(_movementRow("irsaliye_id")) Then

                        komut = "set dateformat dmy update  tbl_stokhareket set siparis_id=@siparis_id,irsaliye_id=@irsaliye_id  where siparis_id=@siparis_id "
                        stokkayit.CommandText = komut
                    Else
                        Dim stok As New SqlCommand
                        stok.Connection = _database.CreateConnectionFromSettings
                        stok.Connection.Open()

                        ' Copies the lines with irsaliye_id set; fatura_id is not in the column
                        ' list.
                        komut = "set dateformat dmy insert into tbl_stokhareket(stok_id,depocikis_id,hareket_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,siparis_id,irsaliye_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar)  "
                        komut += " select stok_id,depocikis_id,2,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,@siparis_id,@irsaliye_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar from view_siparisdetay where siparisbaslik_id=@siparis_id"
                        stokkayit.CommandText = komut
                        stok.Connection.Close()

                    End If
                    stokkayit.Connection.Open()
                    stokkayit.ExecuteNonQuery()
                    stokkayit.Connection.Close()
                Else

                    Dim stok As New SqlCommand
                    stok.Connection = _database.CreateConnectionFromSettings
                    stok.Connection.Open()

                    komut = "set dateformat dmy insert into tbl_stokhareket(stok_id,depocikis_id,hareket_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,siparis_id,irsaliye_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar)  "
                    komut += " select stok_id,depocikis_id,2,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,@siparis_id,@irsaliye_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar from view_siparisdetay where siparisbaslik_id=@siparis_id"
                    stokkayit.CommandText = komut
                    stok.Connection.Close()
                    stokkayit.Connection.Open()
                    stokkayit.ExecuteNonQuery()
                    stokkayit.Connection.Close()

                End If

                Dim siparisstatu As New SqlCommand
                siparisstatu.Connection = _database.CreateConnectionFromSettings
                siparisstatu.CommandText = "set dateformat dmy update tbl_siparisbaslik set durumu=@durumu where siparisbaslik_id=@siparisbaslik_id"
                siparisstatu.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = txt_int_siparis_id.Text

                ' This path stores "İrs." as the status, where siparisfaturakaydet stores "F".
                txt_nva_durumu.Text = "İrs."
                siparisstatu.Parameters.Add("@durumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text

                siparisstatu.Connection.Open()
                siparisstatu.ExecuteNonQuery()
                siparisstatu.Connection.Close()

            Catch ex As Exception
                lbluyari.Text = ex.Message
            End Try

        End If

        ' Runs whether or not a record was just created, reading the link from tbl_stokhareket
        ' rather than from the text box.
        Try


            ' Ordering by irsaliye_id descending puts NULLs last, so the row with the highest
            ' linked irsaliye_id is read first.
            sql = "select * from tbl_stokhareket where siparis_id=" & CInt(txt_int_siparis_id.Text) & " order by irsaliye_id desc"
            _orderDetailTable = _database.oku_tabloya(sql)
            _currentRow = _orderDetailTable.Rows(0)

            frmhrkirsaliyegiris.txt_int_irsaliye_id.Text = _currentRow("irsaliye_id").ToString

            sql = "select * from tbl_irsaliye where irsaliye_id=" & _currentRow("irsaliye_id").ToString
            _orderDetailTable = _database.oku_tabloya(sql)
            _currentRow = _orderDetailTable.Rows(0)

            frmhrkirsaliyegiris.txt_nva_fisno.Text = _currentRow("irsaliyeno")

            frmhrkirsaliyegiris.msk_dat_fistarihi.Text = _currentRow("irsaliyetarihi")
            _database.tarihduzelt(frmhrkirsaliyegiris.msk_dat_fistarihi)

            frmhrkirsaliyegiris.msk_dat_fissaati.Text = _currentRow("irsaliyesaati").ToString

            frmhrkirsaliyegiris.msk_dat_vadetarihi.Text = _currentRow("vadetarihi")
            _database.tarihduzelt(frmhrkirsaliyegiris.msk_dat_vadetarihi)

            frmhrkirsaliyegiris.txt_nva_aciklama.Text = _currentRow("aciklama")
            frmhrkirsaliyegiris.txt_int_toplammiktar.Text = _currentRow("toplammiktar")
            frmhrkirsaliyegiris.txt_mny_toplamtutar.Text = _currentRow("toplamtutar")
            frmhrkirsaliyegiris.txt_mny_toplamiskonto.Text = _currentRow("toplamiskonto")
            frmhrkirsaliyegiris.txt_mny_toplamaratoplam.Text = _currentRow("toplamaratoplam")
            frmhrkirsaliyegiris.txt_mny_toplamkdvtutari.Text = _currentRow("toplamkdvtutari")
            frmhrkirsaliyegiris.txt_mny_geneltoplam.Text = _currentRow("geneltoplam")

            Dim siparisstatu As New SqlCommand
            siparisstatu.Connection = _database.CreateConnectionFromSettings
            siparisstatu.CommandText = "set dateformat dmy update tbl_siparisbaslik set durumu=@durumu where siparisbaslik_id=@siparisbaslik_id"
            siparisstatu.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = txt_int_siparis_id.Text

            ' Repeated so that reopening an existing record also writes "İrs." to durumu.
            txt_nva_durumu.Text = "İrs."
            siparisstatu.Parameters.Add("@durumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text

            siparisstatu.Connection.Open()
            siparisstatu.ExecuteNonQuery()
            siparisstatu.Connection.Close()

            ' Here the form closes before frmhrkirsaliyegiris is shown. The lines after Close
            ' still run, and _currentRow still holds the tbl_irsaliye row used for the remaining
            ' fields.
            Me.Close()
            frmhrkirsaliyegiris.Show()
            frmhrkirsaliyegiris.ddl_int_depogiris_id.SelectedValue = _currentRow("depogiris_id")
            frmhrkirsaliyegiris.txt_int_cari_id.Text = _currentRow("cari_id")
            ' irsaliyeislemturu_id, stored as 2 on records created here, selects the list entry.
            frmhrkirsaliyegiris.ddl_int_fisislemturu_id.SelectedValue = _currentRow("irsaliyeislemturu_id")
            frmhrkirsaliyegiris.ddl_int_hareket_id.SelectedValue = 2

        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try

    End Sub

End Class
