' Handles saving on the stock exit form: checking the entered line, saving the slip header and its
' lines, removing lines, updating the slip and passing a slip on to the sales invoice form. The
' handlers call the class's helpers in a fixed order and share state through text boxes, with -1
' in txt_int_fis_id and txt_int_stokhareket_id meaning "not saved yet" or "new line". Errors are
' written into lbluyari, and callers test that label for a non-empty value to decide whether to
' stop. Reads go through _database.oku_tabloya into a DataTable. Writes use a SqlCommand on
' _database.bag, opened and closed around each statement.
Imports System.Data.SqlClient
Imports FastReport

Partial Public Class StockExitForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the required fields in a fixed order and shows a message box for the first one that
    ''' fails. It reaches Return only in the last branch; every other path ends without Return, so
    ''' callers get the default value, which the "= True" test in btnstokekle_Click treats as not
    ''' valid.
    ''' </summary>
    Function verikontrol()
        ' Clears the warning label. btnstokekle_Click reads this label after adding a line, so a
        ' message left from an earlier failure would otherwise stop that handler.
        lbluyari.Text = ""
        Dim kontrol = False
        Dim uyari As String = ""

        ' "  .  ." is the text the date mask shows when no digits have been entered.
        If msk_dat_fistarihi.Text = "  .  ." Then
            MessageBox.Show("Fiş Tarihini Seçiniz")
        ElseIf txt_nva_fisno.Text = "" Then
            MessageBox.Show("Fiş Noyu giriniz")
        ElseIf ddl_int_depocikis_id.SelectedValue = 0 Then
            MessageBox.Show("Depo seçiniz")
        ElseIf ddl_int_bolum_id.SelectedValue = 0 Then
            MessageBox.Show("Bölüm seçiniz")
        ElseIf txt_int_stok_id.Text = "" Then
            MessageBox.Show("Stok Seçiniz")
        ElseIf txt_int_cari_id.Text = "" Then
            MessageBox.Show("Cari Seçiniz")
        ElseIf txt_int_miktar.Text = "" Then
            MessageBox.Show("Miktarı giriniz")
        ElseIf txt_mny_birimfiyat.Text = "" Then
            MessageBox.Show("Birim fiyatı giriniz")
        ElseIf (ddl_int_parabirimi_id.Text = "$" And dolarkuru = 0) Or (ddl_int_parabirimi_id.Text = "€" And eurokuru = 0) Then
            MessageBox.Show("Kur bulunamadı")
        ElseIf ddl_int_bolum_id.Text <> "" And ddl_int_depocikis_id.Text <> "" And txt_int_stok_id.Text <> "" And txt_int_miktar.Text <> "" And txt_mny_birimfiyat.Text <> "" Then
            kontrol = True
            Return kontrol
        End If
    End Function

    ''' <summary>
    ''' Adds one line to the slip. It saves the header so a fis_id exists, inserts the line, resets
    ''' the entry area to a new line, saves the header again, then refreshes this grid and the slip
    ''' list form.
    ''' </summary>
    Private Sub btnstokekle_Click(sender As Object, e As EventArgs) Handles btnstokekle.Click

        If verikontrol() = True Then
            ' Loads the whole tbl_fis table only to count its rows. Above 40 rows it shows the
            ' notice and closes this form and onmuhasebe.
            Dim s As String = "select * from tbl_fis"
            Dim dt As DataTable = _database.oku_tabloya(s)
            Dim fiskayitsayisi = dt.Rows.Count
            If fiskayitsayisi > 40 Then
                MessageBox.Show("Programın Demo Sürümünü Kullanıyorsunuz Orjinal Programı Satın almak için irtibata geçiniz 05550000000")
                Me.Close()
                onmuhasebe.Close()
            End If

            stokfiskaydet()
            ' If the header save left txt_int_fis_id at -1, no slip exists to attach the line to,
            ' so the handler stops before adding anything.
            If txt_int_fis_id.Text = -1 Then Exit Sub
            stokfisdetayekle()
            ' The handler stops here only when the line id is not -1 and the line insert left a
            ' message in lbluyari.
            If txt_int_stokhareket_id.Text <> -1 And lbluyari.Text <> "" Then Exit Sub
            ' Setting the id back to -1 marks the entry area as a new line, so the next click
            ' inserts a line instead of touching the one just saved.
            txt_int_stokhareket_id.Text = -1
            stokfiskaydet()
            stokfisdetaygöster()
            frmlststokfisleri.baslikgoster()
        End If

    End Sub

    ''' <summary>
    ''' Returns the next receipt number for tbl_kasahareket rows with kasaislemturu_id 3, computed
    ''' as MAX(makbuzno)+1. For example, a stored maximum of 17 gives 18. MAX over no matching rows
    ''' yields a single NULL row, so the result stays 1. On an exception the message goes to
    ''' lbluyari and the function returns its default value.
    ''' </summary>
    Function odememakbuznoolustur()
        Dim makbuzno As Double = 1

        Try
            Dim sql = "select max(makbuzno) as makbuzno from tbl_kasahareket where kasaislemturu_id=3"
            ' Writes to the shared _stockTable and _stockRow fields, replacing whatever other
            ' methods left in them.
            _stockTable = _database.oku_tabloya(sql)
            _stockRow = _stockTable.Rows(0)
            If Not IsDBNull(_stockRow("makbuzno")) Then
                ' The aggregate query returns exactly one row, so this loop runs once.
                For Each drr As DataRow In _stockTable.Rows
                    makbuzno = drr("makbuzno") + 1
                Next
            End If

            Return makbuzno
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString()
        End Try
    End Function
    ''' <summary>
    ''' Same MAX+1 scheme as odememakbuznoolustur, applied to tbl_bankahesaphareket rows with
    ''' bankaislemturu_id 3.
    ''' </summary>
    Function bankaodememakbuznoolustur()
        Dim bankamakbuzno As Double = 1

        Try
            Dim sql = "select max(makbuzno) as makbuzno from tbl_bankahesaphareket where bankaislemturu_id=3"
            _stockTable = _database.oku_tabloya(sql)
            _stockRow = _stockTable.Rows(0)
            If Not IsDBNull(_stockRow("makbuzno")) Then
                For Each drr As DataRow In _stockTable.Rows
                    bankamakbuzno = drr("makbuzno") + 1
                Next
            End If

            Return bankamakbuzno
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString()
        End Try
    End Function
    ''' <summary>
    ''' Same MAX+1 scheme, applied to tbl_carihareket rows with cariislemturu_id 3.
    ''' </summary>
    Function cariodememakbuznoolustur()
        Dim carimakbuzno As Double = 1

        Try
            Dim sql = "select max(makbuzno) as makbuzno from tbl_carihareket where cariislemturu_id=3"
            _stockTable = _database.oku_tabloya(sql)
            _stockRow = _stockTable.Rows(0)
            If Not IsDBNull(_stockRow("makbuzno")) Then
                For Each drr As DataRow In _stockTable.Rows
                    carimakbuzno = drr("makbuzno") + 1
                Next
            End If

            Return carimakbuzno
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString()
        End Try
    End Function
    ''' <summary>
    ''' Opens SalesInvoiceForm filled from the slip of the selected grid line. If that line has no
    ''' fatura_id, it builds a new invoice from the tbl_fis header with today's dates. Otherwise it
    ''' loads the existing tbl_fatura row. It then marks this form's slip as invoiced with "F" and
    ''' closes the form. Any exception, including having no current row, only writes the message to
    ''' lbluyari and leaves the form open.
    ''' </summary>
    Sub faturayaaktar()
        Try
            ' CurrentRow is Nothing when the grid has no selection, which throws here and jumps to
            ' the Catch.
            Dim fis_id As Integer = dgv_tbl_stokhareket.CurrentRow.Cells("fis_id").Value
            Dim fatura_id As Integer

            ' Uses the default instance of SalesInvoiceForm, so every field set below lands on the
            ' window shown here.
            SalesInvoiceForm.Show()

            If IsDBNull(dgv_tbl_stokhareket.CurrentRow.Cells("fatura_id").Value) Then
                ' -1 is written into the invoice form's txt_int_fatura_id as the no-invoice-yet
                ' marker, the same convention this form uses for its own ids.
                fatura_id = -1
                SalesInvoiceForm.msk_dat_faturatarihi.Text = Now.ToShortDateString
                _database.tarihduzelt(SalesInvoiceForm.msk_dat_faturatarihi)

                SalesInvoiceForm.msk_dat_faturasaati.Text = Now.ToLongTimeString
                SalesInvoiceForm.msk_dat_fiilisevktarihi.Text = Now.ToShortDateString
                _database.tarihduzelt(SalesInvoiceForm.msk_dat_fiilisevktarihi)

                SalesInvoiceForm.msk_dat_vadetarihi.Text = Now.ToShortDateString
                _database.tarihduzelt(SalesInvoiceForm.msk_dat_vadetarihi)

                ' fis_id is an Integer, so only digits are joined into the query text.
                sql = "select * from tbl_fis where fis_id=" & fis_id.ToString
                _stockTable = _database.oku_tabloya(sql)
                _stockRow = _stockTable.Rows(0)

                SalesInvoiceForm.txt_int_fis_id.Text = fis_id
                SalesInvoiceForm.txt_int_fatura_id.Text = fatura_id

                ' The new invoice number comes from the invoice form's own number generator.
                SalesInvoiceForm.txt_nva_faturano.Text = SalesInvoiceForm.faturanoolustur
                SalesInvoiceForm.txt_int_cari_id.Text = _stockRow("cari_id")

                SalesInvoiceForm.txt_nva_aciklama.Text = _stockRow("aciklama")

                SalesInvoiceForm.txt_int_toplammiktar.Text = _stockRow("toplammiktar")
                SalesInvoiceForm.txt_mny_toplamtutar.Text = _stockRow("toplamtutar")
                SalesInvoiceForm.txt_mny_toplamiskonto.Text = _stockRow("toplamiskonto")
                SalesInvoiceForm.txt_mny_toplamaratoplam.Text = _stockRow("toplamaratoplam")
                SalesInvoiceForm.txt_mny_toplamkdvtutari.Text = _stockRow("toplamkdvtutari")
                SalesInvoiceForm.txt_mny_geneltoplam.Text = _stockRow("geneltoplam")

                SalesInvoiceForm.ddl_int_odeme.SelectedValue = 2
                SalesInvoiceForm.ddl_int_odemeturu.SelectedValue = 2

                SalesInvoiceForm.ddl_int_depocikis_id.SelectedValue = _stockRow("depocikis_id")

            Else
                ' An existing invoice is reloaded from tbl_fatura, so its dates, number and
                ' payment choices replace the defaults used in the other branch.
                fatura_id = dgv_tbl_stokhareket.CurrentRow.Cells("fatura_id").Value
                sql = "select * from tbl_fatura where fatura_id=" & fatura_id.ToString
                _stockTable = _database.oku_tabloya(sql)
                _stockRow = _stockTable.Rows(0)

                SalesInvoiceForm.txt_int_fatura_id.Text = fatura_id
                SalesInvoiceForm.txt_int_fis_id.Text = fis_id
                SalesInvoiceForm.msk_dat_faturatarihi.Text = _stockRow("faturatarihi")
                _database.tarihduzelt(SalesInvoiceForm.msk_dat_faturatarihi)
                SalesInvoiceForm.msk_dat_faturasaati.Text = _stockRow("faturasaati").ToString
                SalesInvoiceForm.msk_dat_fiilisevktarihi.Text = _stockRow("sevktarihi")
                _database.tarihduzelt(SalesInvoiceForm.msk_dat_fiilisevktarihi)

                SalesInvoiceForm.msk_dat_vadetarihi.Text = _stockRow("vadetarihi")
                _database.tarihduzelt(SalesInvoiceForm.msk_dat_vadetarihi)
                SalesInvoiceForm.txt_nva_faturano.Text = _stockRow("faturano")
                SalesInvoiceForm.txt_int_cari_id.Text = _stockRow("cari_id")

                SalesInvoiceForm.txt_nva_aciklama.Text = _stockRow("aciklama")

                SalesInvoiceForm.txt_int_toplammiktar.Text = _stockRow("toplammiktar")
                SalesInvoiceForm.txt_mny_toplamtutar.Text = _stockRow("toplamtutar")
                SalesInvoiceForm.txt_mny_toplamiskonto.Text = _stockRow("toplamiskonto")
                SalesInvoiceForm.txt_mny_toplamaratoplam.Text = _stockRow("toplamaratoplam")
                SalesInvoiceForm.txt_mny_toplamkdvtutari.Text = _stockRow("toplamkdvtutari")
                SalesInvoiceForm.txt_mny_geneltoplam.Text = _stockRow("geneltoplam")

                SalesInvoiceForm.ddl_int_odeme.SelectedValue = _stockRow("odeme_id")
                SalesInvoiceForm.ddl_int_odemeturu.SelectedValue = _stockRow("odemeturu_id")

                SalesInvoiceForm.ddl_int_depocikis_id.SelectedValue = _stockRow("depocikis_id")
            End If

            SalesInvoiceForm.ddl_int_faturaislemturu_id.SelectedValue = 3

            SalesInvoiceForm.ddl_int_hareket_id.SelectedValue = 3
            ' _stockRow holds whichever row the branch loaded: the tbl_fis row or the tbl_fatura
            ' row. "F" in that row disables adding stock lines on the invoice form.
            If _stockRow("faturalanmadurumu") = "F" Then
                SalesInvoiceForm.btnstokekle.Enabled = False

            End If
            lbluyari.Text() = ""

            ' The update targets the slip shown in this form (txt_int_fis_id), not the fis_id read
            ' from the grid row.
            Dim ksql As New SqlCommand
            ksql.Connection = _database.bag
            ksql.CommandText = "set dateformat dmy update tbl_fis set faturalanmadurumu=@faturalanmadurumu where fis_id=@fis_id"

            ' The status box is set first, and its text then becomes the parameter value.
            txt_nva_durumu.Text = "F"
            ksql.Parameters.Add("@faturalanmadurumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
            ksql.Parameters.Add("@fis_id", SqlDbType.Int).Value = txt_int_fis_id.Text

            ksql.Connection.Open()
            ksql.ExecuteNonQuery()
            ksql.Connection.Close()

            SalesInvoiceForm.txt_nva_durumu.Text = "S"

            ' The form closes only after the update succeeds. An exception skips this line through
            ' the Catch.
            Me.Close()

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub btnfaturalandir_Click(sender As Object, e As EventArgs) Handles btnfaturalandir.Click
        faturayaaktar()
    End Sub

    ''' <summary>
    ''' Writes every header field back to tbl_fis in one parameterized UPDATE keyed by
    ''' txt_int_fis_id, then calls fisaltbasliklariguncelle. That follow-up call runs only if the
    ''' update did not throw. Text values are handed to typed parameters, so a text that cannot be
    ''' converted fails the update and its message ends up in lbluyari.
    ''' </summary>
    Sub stokfisguncelle()
        Try
            lbluyari.Text = ""
            Dim ksql As New SqlCommand
            ksql.Connection = _database.bag
            ksql.CommandText = "set dateformat dmy update tbl_fis set fisno=@fisno,fistarihi=@fistarihi,fissaati=@fissaati,depocikis_id=@depocikis_id,cari_id=@cari_id,bolum_id=@bolum_id,aciklama=@aciklama,
                fisislemturu_id=@fisislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam,
                odeme_id=@odeme_id,odemeturu_id=@odemeturu_id where fis_id=@fis_id"

            ksql.Parameters.Add("@fisno", SqlDbType.NVarChar).Value = txt_nva_fisno.Text
            ksql.Parameters.Add("@fistarihi", SqlDbType.Date).Value = msk_dat_fistarihi.Text
            ksql.Parameters.Add("@fissaati", SqlDbType.Time).Value = msk_dat_fissaati.Text
            ksql.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
            ksql.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
            ksql.Parameters.Add("@bolum_id", SqlDbType.Int).Value = ddl_int_bolum_id.SelectedValue
            ksql.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
            ksql.Parameters.Add("@fisislemturu_id", SqlDbType.Int).Value = ddl_int_fisislemturu_id.SelectedValue
            ksql.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
            ksql.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
            ksql.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
            ksql.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
            ksql.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
            ksql.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
            ksql.Parameters.Add("@odeme_id", SqlDbType.Int).Value = ddl_int_odeme.SelectedValue
            ksql.Parameters.Add("@odemeturu_id", SqlDbType.Int).Value = ddl_int_odemeturu.SelectedValue
            ksql.Parameters.Add("@fis_id", SqlDbType.Int).Value = txt_int_fis_id.Text

            ksql.Connection.Open()
            ksql.ExecuteNonQuery()
            ksql.Connection.Close()

            fisaltbasliklariguncelle()

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' A message left by stokfisguncelle keeps this form open, so the user can correct the input
    ''' before the slip list is refreshed and shown.
    ''' </summary>
    Private Sub btnfisguncelle_Click(sender As Object, e As EventArgs) Handles btnfisguncelle.Click
        stokfisguncelle()
        If lbluyari.Text <> "" Then Return
        frmlststokfisleri.baslikgoster()
        frmlststokfisleri.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the secim key before opening DateTimeForm modally.
    ''' </summary>
    Private Sub btnfiilisevktarih_Click(sender As Object, e As EventArgs)
        DateTimeForm.secim.Text = "stokcikissevktarihi"
        DateTimeForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Reloads the grid with the lines of the invoice id now in the box. CInt throws on an empty or
    ''' non-numeric text, and that message goes to lbluyari. A value of "-1" simply matches no
    ''' lines.
    ''' </summary>
    Private Sub txt_int_fatura_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_fatura_id.TextChanged
        Try
            Dim sql As String = "select    stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_stokhareket where fatura_id=" + CInt(txt_int_fatura_id.Text).ToString()
            Dim dtb As DataTable = _database.oku_tabloya(sql)
            dgv_tbl_stokhareket.DataSource = dtb
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString()
        End Try
    End Sub

    ''' <summary>
    ''' Resets the line entry area: -1 marks a new line, the quantity defaults to 1 and the VAT,
    ''' price and discount default to 0. Focus then moves to the barcode box.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnyenistok.Click
        txt_int_stokhareket_id.Text = -1
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        txt_int_miktar.Text = 1
        ddl_int_birim_id.Text = ""
        txt_int_kdv.Text = 0
        txt_mny_birimfiyat.Text = 0
        txt_int_iskonto.Text = 0
        txt_nva_barkod.Focus()
    End Sub

    Private Sub txtara_TextChanged(sender As Object, e As EventArgs) Handles txtara.TextChanged
        Try
            Dim yuzde As String = "%"
            ' Filters the current slip's lines by name prefix. Doubling single quotes keeps the
            ' typed text inside the SQL literal, and the appended % makes it a prefix match, so
            ' typing Vi searches for stokadi like 'Vi%'.
            Dim sql As String = "select    stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar from view_stokhareket where fis_id=" + CInt(txt_int_fis_id.Text).ToString() + " and stokadi like '" + txtara.Text.Replace("'", "''") + yuzde + "'"
            Dim dtb As DataTable = _database.oku_tabloya(sql)
            dgv_tbl_stokhareket.DataSource = dtb
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString()
        End Try
    End Sub

    Private Sub txt_int_miktar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_int_miktar.KeyPress
        _database.altagecir(txt_int_iskonto, e)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Keeps at most one UnitForm in childForm4, and creates a new one only when the earlier
        ' one was never opened or has been closed and disposed.
        If childForm4 Is Nothing OrElse childForm4.IsDisposed Then
            ' Yeni bir form oluştur ve göster
            childForm4 = New UnitForm()
            childForm4.Show()
        Else
            ' Eğer form zaten açıksa, ön plana getir
            If childForm4.WindowState = FormWindowState.Minimized Then
                childForm4.WindowState = FormWindowState.Normal
            End If
            childForm4.BringToFront()
            childForm4.Focus()
        End If
    End Sub

    Private Sub btndepo_Click(sender As Object, e As EventArgs) Handles btndepo.Click
        ' Same single-instance pattern for the warehouse form, held in childForm3.
        If childForm3 Is Nothing OrElse childForm3.IsDisposed Then
            ' Yeni bir form oluştur ve göster
            childForm3 = New WarehouseTableForm()
            childForm3.Show()
        Else
            ' Eğer form zaten açıksa, ön plana getir
            If childForm3.WindowState = FormWindowState.Minimized Then
                childForm3.WindowState = FormWindowState.Normal
            End If
            childForm3.BringToFront()
            childForm3.Focus()
        End If
    End Sub

    Private Sub btncarikartac_Click(sender As Object, e As EventArgs) Handles btncarikartac.Click
        ' Single-instance pattern for the customer list, opened with the "stokcikiscariliste" key
        ' so the list knows this form is the caller.
        If childForm1 Is Nothing OrElse childForm1.IsDisposed Then
            ' Yeni bir form oluştur ve göster
            childForm1 = New CustomerListForm()
            childForm1.secim.Text = "stokcikiscariliste"
            childForm1.Show()
        Else
            ' Eğer form zaten açıksa, ön plana getir
            If childForm1.WindowState = FormWindowState.Minimized Then
                childForm1.WindowState = FormWindowState.Normal
            End If
            childForm1.BringToFront()
            childForm1.Focus()
        End If

        ' Clearing txt_int_cari_id raises its TextChanged handler. There CInt of an empty string
        ' throws, and the message is written to lbluyari.
        txt_int_cari_id.Text = ""
        txt_nva_carikodu.Text = ""
        txt_nva_cariadi.Text = ""
    End Sub

    ''' <summary>
    ''' Looks up the customer by id in view_cari and copies its code and name into the form. If no
    ''' row matches, Rows(0) throws and the message goes to lbluyari. dtcari and drcari are shared
    ''' fields and keep the last row read.
    ''' </summary>
    Private Sub txt_int_cari_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_cari_id.TextChanged
        Try
            Dim sql As String = "select * from view_cari where cari_id=" & CInt(txt_int_cari_id.Text).ToString()
            dtcari = _database.oku_tabloya(sql)
            drcari = dtcari.Rows(0)
            If drcari("cari_id") IsNot Nothing Then
                For Each drcari1 As DataRow In dtcari.Rows
                    drcari = drcari1
                    txt_nva_carikodu.Text = drcari("carikodu")
                    txt_nva_cariadi.Text = drcari("cariadi")
                Next
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString()
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected line. If the removal leaves a message in lbluyari, the handler stops.
    ''' Otherwise it recomputes the footer totals, resets to a new line, saves the header and
    ''' refreshes both grids, in the same order btnstokekle_Click uses after adding.
    ''' </summary>
    Private Sub btnstokcikar_Click(sender As Object, e As EventArgs) Handles btnstokcikar.Click
        stokfisdetaycikar()
        If lbluyari.Text <> "" Then Exit Sub
        fisaltbasliklariguncelle()
        txt_int_stokhareket_id.Text = -1
        stokfiskaydet()
        stokfisdetaygöster()
        frmlststokfisleri.baslikgoster()
    End Sub

    ''' <summary>
    ''' Fills the combo boxes on load. The label is cleared only after combodoldur succeeds.
    ''' </summary>
    Private Sub frmstokgiris_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try
            combodoldur()
            lbluyari.Text = ""
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString()
        End Try
    End Sub


    ''' <summary>
    ''' Every cell click copies the clicked line back into the entry fields.
    ''' </summary>
    Private Sub dgv_tbl_malzemehareketdetay_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_stokhareket.CellClick
        listebilgileriniaktar()
    End Sub

    Private Sub btnmalzemekartiac_Click(sender As Object, e As EventArgs) Handles btnmalzemekartiac.Click
        ' Single-instance pattern for the stock picker, opened with the "stokcikis" key. After the
        ' picker is shown, the line fields are reset to their defaults so the chosen stock fills a
        ' clean entry area.
        If childForm Is Nothing OrElse childForm.IsDisposed Then
            ' Yeni bir form oluştur ve göster
            childForm = New StockEntryListForm()
            childForm.secim.Text = "stokcikis"
            childForm.Show()
        Else
            ' Eğer form zaten açıksa, ön plana getir
            If childForm.WindowState = FormWindowState.Minimized Then
                childForm.WindowState = FormWindowState.Normal
            End If
            childForm.BringToFront()
            childForm.Focus()
        End If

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

    Private Sub btnfaturatarihsec_Click(sender As Object, e As EventArgs) Handles btnfaturatarihsec.Click
        ' Sets the "stokcikisfistarihi" key before opening the date dialog modally.
        DateTimeForm.secim.Text = "stokcikisfistarihi"
        DateTimeForm.ShowDialog()
    End Sub

    Private Sub btnfaturaolustur_Click(sender As Object, e As EventArgs) Handles btnfaturaolustur.Click
        ' Fills the slip number from fisnoolustur.
        txt_nva_fisno.Text = fisnoolustur()
    End Sub

End Class
