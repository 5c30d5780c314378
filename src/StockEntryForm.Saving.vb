' Handles the stock entry form's save and navigation work: it checks the header and line fields,
' writes the receipt header through parameterized SqlCommand calls, reloads the movement grid, and
' passes a receipt to PurchaseInvoiceForm. Adding or removing a line saves the line, resets
' txt_int_stokhareket_id to -1, saves the header again, and refreshes this grid and the receipt
' list on frmlststokfisleri. Errors are written to lbluyari instead of being thrown, and several
' callers read that label to decide whether to carry on. The shared _dataTable and _currentRow
' fields are overwritten by each query here.
Imports System.Data.SqlClient
Partial Public Class StockEntryForm
    Inherits Form

    ''' <summary>
    ''' Checks the fields in a fixed order and shows a message only for the first one that fails. It
    ''' returns True only when every check passes. On any failure donecek is never assigned, so the
    ''' caller's "= True" test is false.
    ''' </summary>
    Function verikontrol()
        ' Clears the shared warning label at the start of each check.
        lbluyari.Text = ""
        Dim donecek
        Dim kontrol As Boolean = False
        Dim hata As String = ""
        ' "  .  ." is the masked date box's text when no digits have been typed, so it means no
        ' date was chosen.
        If msk_dat_fistarihi.Text = "  .  ." Then
            MessageBox.Show("Fiş Tarihini Seçiniz")
        ElseIf txt_nva_fisno.Text = "" Then
            MessageBox.Show("Fiş Noyu giriniz")
        ElseIf ddl_int_depogiris_id.SelectedValue = 0 Then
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
        ElseIf ddl_int_bolum_id.Text <> "" And ddl_int_depogiris_id.Text <> "" And txt_int_stok_id.Text <> "" And txt_int_miktar.Text <> "" And txt_mny_birimfiyat.Text <> "" Then
            kontrol = True
            donecek = kontrol
        End If
        Return donecek
    End Function


    ''' <summary>
    ''' Adds the line the user has filled in: it checks the fields, saves the header, adds the line,
    ''' then saves the header again and reloads the grid.
    ''' </summary>
    Private Sub btnstokekle_Click(sender As Object, e As EventArgs) Handles btnstokekle.Click
        Dim kontrol As Object
        kontrol = verikontrol()
        If kontrol = True Then
            ' The header is saved first, so the receipt has an id before a line is attached to it.
            stokfiskaydet()
            ' If the receipt id is still -1 after the save, no header row exists and the line is
            ' not added.
            If txt_int_fis_id.Text = -1 Then Exit Sub
            stokfisdetayekle()
            ' Stops only when the line id has been set and a warning is showing. Otherwise it
            ' carries on.
            If txt_int_stokhareket_id.Text <> -1 And lbluyari.Text <> "" Then Exit Sub
            ' Resetting the line id to -1 readies the form for a new line before the header is
            ' saved again.
            txt_int_stokhareket_id.Text = -1
            stokfiskaydet()
            stokfisdetaygöster()

            ' Refreshes the header list on the receipt list form so it shows the new totals.
            frmlststokfisleri.baslikgoster()
        End If

    End Sub
    ''' <summary>
    ''' Returns the next receipt number for cash movements of type 3 as the highest stored number
    ''' plus 1. For example, a maximum of 41 gives 42. With no matching rows MAX returns NULL, and
    ''' the result stays 1. If the query fails, the error goes to lbluyari and the return value is
    ''' unset.
    ''' </summary>
    Function odememakbuznoolustur()
        Dim bos As Double = 1
        Dim donecek
        Try
            Dim sorgu As String = "select max(makbuzno) as makbuzno from tbl_kasahareket where kasaislemturu_id=3"
            _dataTable = _database.oku_tabloya(sorgu)
            _currentRow = _dataTable.Rows(0)
            If Not IsDBNull(_currentRow("makbuzno")) Then
                ' MAX returns a single row, so this loop runs once.
                For Each dr1 As DataRow In _dataTable.Rows
                    bos = CDbl(dr1("makbuzno")) + 1
                Next
            End If
            donecek = bos
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
        Return donecek
    End Function
    ''' <summary>
    ''' Works the same way as odememakbuznoolustur, but on bank account movements of type 3.
    ''' </summary>
    Function bankaodememakbuznoolustur()
        Dim bos As Double = 1
        Dim donecek
        Try
            Dim sorgu As String = "select max(makbuzno) as makbuzno from tbl_bankahesaphareket where bankaislemturu_id=3"
            _dataTable = _database.oku_tabloya(sorgu)
            _currentRow = _dataTable.Rows(0)
            If Not IsDBNull(_currentRow("makbuzno")) Then
                For Each dr1 As DataRow In _dataTable.Rows
                    bos = CDbl(dr1("makbuzno")) + 1
                Next
            End If
            donecek = bos
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
        Return donecek
    End Function


    ''' <summary>
    ''' Works the same way as odememakbuznoolustur, but on customer account movements of type 3.
    ''' </summary>
    Function cariodememakbuznoolustur()
        Dim bos As Double = 1
        Dim donecek
        Try
            Dim sorgu As String = "select max(makbuzno) as makbuzno from tbl_carihareket where cariislemturu_id=3"
            _dataTable = _database.oku_tabloya(sorgu)
            _currentRow = _dataTable.Rows(0)
            If Not IsDBNull(_currentRow("makbuzno")) Then
                For Each dr1 As DataRow In _dataTable.Rows
                    bos = CDbl(dr1("makbuzno")) + 1
                Next
            End If
            donecek = bos
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
        Return donecek
    End Function
    Private Sub Boyutlandırma()

    End Sub
    ''' <summary>
    ''' Opens PurchaseInvoiceForm filled from the selected grid row, then marks this receipt as
    ''' invoiced and closes the form. The grid row has no invoice id when no invoice exists yet. In
    ''' that case the invoice form is seeded from the tbl_fis row, with today's dates and a new
    ''' invoice number. Otherwise it is loaded from the existing tbl_fatura row.
    ''' </summary>
    Sub faturayaaktar()
        Try
            Dim fis_id As Integer
            fis_id = dgv_tbl_stokhareket.CurrentRow.Cells("fis_id").Value
            Dim fatura_id As Integer
            PurchaseInvoiceForm.Show()
            If IsDBNull(dgv_tbl_stokhareket.CurrentRow.Cells("fatura_id").Value) Then
                ' -1 tells the invoice form this is a new invoice.
                fatura_id = -1
                PurchaseInvoiceForm.msk_dat_faturatarihi.Text = Now.ToShortDateString
                ' tarihduzelt is called after each date assignment so the masked box receives the
                ' date in the form it expects.
                _database.tarihduzelt(PurchaseInvoiceForm.msk_dat_faturatarihi)
                PurchaseInvoiceForm.msk_dat_faturasaati.Text = Now.ToLongTimeString
                PurchaseInvoiceForm.msk_dat_fiilisevktarihi.Text = Now.ToShortDateString
                _database.tarihduzelt(PurchaseInvoiceForm.msk_dat_fiilisevktarihi)
                PurchaseInvoiceForm.msk_dat_vadetarihi.Text = Now.ToShortDateString
                _database.tarihduzelt(PurchaseInvoiceForm.msk_dat_vadetarihi)

                sql = "select * from tbl_fis where fis_id=" & fis_id.ToString
                _dataTable = _database.oku_tabloya(sql)
                _currentRow = _dataTable.Rows(0)
                PurchaseInvoiceForm.txt_int_fis_id.Text = fis_id
                PurchaseInvoiceForm.txt_int_fatura_id.Text = fatura_id
                PurchaseInvoiceForm.txt_nva_faturano.Text = PurchaseInvoiceForm.faturanoolustur()
                PurchaseInvoiceForm.txt_int_cari_id.Text = _currentRow("cari_id")
                PurchaseInvoiceForm.txt_nva_aciklama.Text = _currentRow("aciklama")
                PurchaseInvoiceForm.txt_int_toplammiktar.Text = _currentRow("toplammiktar")
                PurchaseInvoiceForm.txt_mny_toplamtutar.Text = _currentRow("toplamtutar")
                PurchaseInvoiceForm.txt_mny_toplamiskonto.Text = _currentRow("toplamiskonto")
                PurchaseInvoiceForm.txt_mny_toplamaratoplam.Text = _currentRow("toplamaratoplam")
                PurchaseInvoiceForm.txt_mny_toplamkdvtutari.Text = _currentRow("toplamkdvtutari")
                PurchaseInvoiceForm.txt_mny_geneltoplam.Text = _currentRow("geneltoplam")
                ' A new invoice starts with payment and payment type id 2. An existing invoice
                ' keeps its stored values.
                PurchaseInvoiceForm.ddl_int_odeme.SelectedValue = 2
                PurchaseInvoiceForm.ddl_int_odemeturu.SelectedValue = 2
                PurchaseInvoiceForm.ddl_int_depogiris_id.SelectedValue = _currentRow("depogiris_id")
            Else
                fatura_id = dgv_tbl_stokhareket.CurrentRow.Cells("fatura_id").Value
                sql = "select * from tbl_fatura where fatura_id=" & fatura_id.ToString
                _dataTable = _database.oku_tabloya(sql)
                _currentRow = _dataTable.Rows(0)

                PurchaseInvoiceForm.txt_int_fatura_id.Text = fatura_id
                PurchaseInvoiceForm.txt_int_fis_id.Text = fis_id
                PurchaseInvoiceForm.msk_dat_faturatarihi.Text = _currentRow("faturatarihi")
                _database.tarihduzelt(PurchaseInvoiceForm.msk_dat_faturatarihi)
                PurchaseInvoiceForm.msk_dat_faturasaati.Text = _currentRow("faturasaati").ToString
                PurchaseInvoiceForm.msk_dat_fiilisevktarihi.Text = _currentRow("sevktarihi")
                _database.tarihduzelt(PurchaseInvoiceForm.msk_dat_fiilisevktarihi)
                PurchaseInvoiceForm.msk_dat_vadetarihi.Text = _currentRow("vadetarihi")
                _database.tarihduzelt(PurchaseInvoiceForm.msk_dat_vadetarihi)
                PurchaseInvoiceForm.txt_nva_faturano.Text = _currentRow("faturano")
                PurchaseInvoiceForm.txt_int_cari_id.Text = _currentRow("cari_id")
                PurchaseInvoiceForm.txt_nva_aciklama.Text = _currentRow("aciklama")
                PurchaseInvoiceForm.txt_int_toplammiktar.Text = _currentRow("toplammiktar")
                PurchaseInvoiceForm.txt_mny_toplamtutar.Text = _currentRow("toplamtutar")
                PurchaseInvoiceForm.txt_mny_toplamiskonto.Text = _currentRow("toplamiskonto")
                PurchaseInvoiceForm.txt_mny_toplamaratoplam.Text = _currentRow("toplamaratoplam")
                PurchaseInvoiceForm.txt_mny_toplamkdvtutari.Text = _currentRow("toplamkdvtutari")
                PurchaseInvoiceForm.txt_mny_geneltoplam.Text = _currentRow("geneltoplam")
                PurchaseInvoiceForm.ddl_int_odeme.SelectedValue = _currentRow("odeme_id")
                PurchaseInvoiceForm.ddl_int_odemeturu.SelectedValue = _currentRow("odemeturu_id")
                PurchaseInvoiceForm.ddl_int_depogiris_id.SelectedValue = _currentRow("depogiris_id")
            End If
            PurchaseInvoiceForm.ddl_int_faturaislemturu_id.SelectedValue = 2
            PurchaseInvoiceForm.ddl_int_hareket_id.SelectedValue = 2
            ' _currentRow is the tbl_fis row or the tbl_fatura row, depending on the branch taken.
            ' If that row is already marked "F", adding stock on the invoice form is disabled.
            If _currentRow("faturalanmadurumu") = "F" Then
                PurchaseInvoiceForm.btnstokekle.Enabled = False
            End If
            lbluyari.Text = ""
            Dim cmd As SqlCommand
            cmd = New SqlCommand
            cmd.Connection = _database.bag
            ' "set dateformat dmy" makes SQL Server read date strings in this batch as
            ' day-month-year. The update uses this form's txt_int_fis_id, not the fis_id read from
            ' the grid.
            cmd.CommandText = "set dateformat dmy update tbl_fis set faturalanmadurumu=@faturalanmadurumu where fis_id=@fis_id"
            cmd.Parameters.Add("@fis_id", SqlDbType.Int).Value = txt_int_fis_id.Text
            ' The "F" status is written to this form's durum box as well as to the database.
            txt_nva_durumu.Text = "F"
            cmd.Parameters.Add("@faturalanmadurumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
            ' The shared connection is opened just for this command and closed in Finally, so it
            ' is not left open if the update fails.
            cmd.Connection.Open()
            Try
                cmd.ExecuteNonQuery()
            Finally
                cmd.Connection.Close()
            End Try
            ' The invoice form is given status "S" before this form closes.
            PurchaseInvoiceForm.txt_nva_durumu.Text = "S"
            Close()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub btnfaturalandir_Click(sender As Object, e As EventArgs) Handles btnfaturalandir.Click
        faturayaaktar()
    End Sub
    ''' <summary>
    ''' Writes every header field of the current receipt back to tbl_fis, then calls
    ''' fisaltbasliklariguncelle. On error only lbluyari is set, and btnfisguncelle_Click checks
    ''' that label.
    ''' </summary>
    Sub stokfisguncelle()
        Try
            lbluyari.Text = ""
            Dim cmd As SqlCommand
            cmd = New SqlCommand
            cmd.Connection = _database.bag
            cmd.CommandText = "set dateformat dmy update tbl_fis set fisno=@fisno,fistarihi=@fistarihi,fissaati=@fissaati,depogiris_id=@depogiris_id,cari_id=@cari_id,bolum_id=@bolum_id,aciklama=@aciklama,
                fisislemturu_id=@fisislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,parabirimi_id=@parabirimi_id,tlbirimfiyat=@tlbirimfiyat,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam,
                odeme_id=@odeme_id,odemeturu_id=@odemeturu_id where fis_id=@fis_id"
            ' The text box values are passed as strings, and conversion to each declared SqlDbType
            ' happens when the command runs. Text that cannot be converted raises an error that
            ' ends up in lbluyari.
            cmd.Parameters.Add("@fis_id", SqlDbType.Int).Value = txt_int_fis_id.Text

            cmd.Parameters.Add("@fisno", SqlDbType.NVarChar).Value = txt_nva_fisno.Text
            cmd.Parameters.Add("@fistarihi", SqlDbType.Date).Value = msk_dat_fistarihi.Text
            cmd.Parameters.Add("@fissaati", SqlDbType.Time).Value = msk_dat_fissaati.Text
            cmd.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
            cmd.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
            cmd.Parameters.Add("@bolum_id", SqlDbType.Int).Value = ddl_int_bolum_id.SelectedValue
            cmd.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
            cmd.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue
            ' tlbirimfiyat stores the unit price in lira. A dollar price of 10 at a dolarkuru of
            ' 30 gives 300. A lira price is stored unchanged. For any other currency text,
            ' birimfiyati keeps whatever value it already held.
            If ddl_int_parabirimi_id.Text = "$" Then
                birimfiyati = CDec(txt_mny_birimfiyat.Text) * dolarkuru
            End If
            If ddl_int_parabirimi_id.Text = "€" Then
                birimfiyati = CDec(txt_mny_birimfiyat.Text) * eurokuru
            End If
            If ddl_int_parabirimi_id.Text = "₺" Then
                birimfiyati = txt_mny_birimfiyat.Text
            End If
            cmd.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati
            cmd.Parameters.Add("@fisislemturu_id", SqlDbType.Int).Value = ddl_int_fisislemturu_id.SelectedValue
            cmd.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
            cmd.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
            cmd.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
            cmd.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
            cmd.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
            cmd.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
            cmd.Parameters.Add("@odeme_id", SqlDbType.Int).Value = ddl_int_odeme.SelectedValue
            cmd.Parameters.Add("@odemeturu_id", SqlDbType.Int).Value = ddl_int_odemeturu.SelectedValue
            cmd.Connection.Open()
            Try
                cmd.ExecuteNonQuery()
            Finally
                cmd.Connection.Close()
            End Try
            fisaltbasliklariguncelle()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Saves the header, then returns to the receipt list only if no error was written to lbluyari.
    ''' </summary>
    Private Sub btnfisguncelle_Click(sender As Object, e As EventArgs) Handles btnfisguncelle.Click

        stokfisguncelle()
        If lbluyari.Text <> "" Then Exit Sub
        frmlststokfisleri.baslikgoster()
        frmlststokfisleri.Show()
        Close()
    End Sub
    ''' <summary>
    ''' The secim text tells DateTimeForm which field the chosen date belongs to.
    ''' </summary>
    Private Sub btnfiilisevktarih_Click(sender As Object, e As EventArgs)
        DateTimeForm.secim.Text = "stokgirissevktarihi"
        DateTimeForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Reloads the grid with the movements of the invoice whose id was just set. A non-numeric id
    ''' makes CInt throw, and the message appears in lbluyari.
    ''' </summary>
    Private Sub txt_int_fatura_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_fatura_id.TextChanged
        Try
            Dim sorgu As String = "select  stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_stokhareket where fatura_id=" & CInt(txt_int_fatura_id.Text)
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sorgu)
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Clears the line fields for a new entry. A line id of -1 marks the line as not yet saved.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnyenistok.Click
        txt_int_stokhareket_id.Text = -1
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        txt_int_miktar.Text = 0
        ddl_int_birim_id.Text = ""
        txt_int_kdv.Text = 0
        txt_mny_birimfiyat.Text = 0
        txt_int_iskonto.Text = 0
        txt_nva_barkod.Focus()
    End Sub

    ''' <summary>
    ''' Filters the current receipt's lines by stock names that start with the typed text. Single
    ''' quotes are doubled so the text stays inside the SQL string literal.
    ''' </summary>
    Private Sub txtara_TextChanged(sender As Object, e As EventArgs) Handles txtara.TextChanged
        Try
            Dim yuzde As String = "%"
            Dim sorgu As String = "select  stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_stokhareket where fis_id=" & CInt(txt_int_fis_id.Text) & " and stokadi like '" & txtara.Text.Replace("'", "''") & yuzde & "'"
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sorgu)
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

#Region "setfocusautoselect"
    ''' <summary>
    ''' Passes each key press in the quantity box, together with txt_int_iskonto, to
    ''' _database.altagecir.
    ''' </summary>
    Private Sub txt_int_miktar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_int_miktar.KeyPress
        _database.altagecir(txt_int_iskonto, e)
    End Sub
#End Region

    ''' <summary>
    ''' Keeps a single warehouse window. It is created when none exists or the old one was disposed.
    ''' Otherwise it is restored from minimized and brought to the front.
    ''' </summary>
    Private Sub btndepo_Click(sender As Object, e As EventArgs) Handles btndepo.Click
        If childForm3 Is Nothing OrElse childForm3.IsDisposed Then
            childForm3 = New WarehouseTableForm()
            childForm3.Show()
        Else
            If childForm3.WindowState = FormWindowState.Minimized Then
                childForm3.WindowState = FormWindowState.Normal
                childForm3.BringToFront()
            Else
                childForm3.BringToFront()
            End If

            childForm3.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Same single-instance handling as btndepo_Click, for the unit window.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If childForm4 Is Nothing OrElse childForm4.IsDisposed Then
            childForm4 = New UnitForm()
            childForm4.Show()
        Else
            If childForm4.WindowState = FormWindowState.Minimized Then
                childForm4.WindowState = FormWindowState.Normal
                childForm4.BringToFront()
            Else
                childForm4.BringToFront()
            End If

            childForm4.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Opens the customer list, or brings it forward, with a secim value that tells it to return
    ''' its choice to this form. The customer fields are then cleared. Emptying txt_int_cari_id
    ''' fires its TextChanged handler, where CInt of an empty string fails and the message lands in
    ''' lbluyari.
    ''' </summary>
    Private Sub btncarikartac_Click(sender As Object, e As EventArgs) Handles btncarikartac.Click
        If childForm1 Is Nothing OrElse childForm1.IsDisposed Then
            childForm1 = New CustomerListForm()
            childForm1.secim.Text = "stokgiriscariliste"
            childForm1.Show()
        Else
            If childForm1.WindowState = FormWindowState.Minimized Then
                childForm1.WindowState = FormWindowState.Normal
                childForm1.BringToFront()
            Else
                childForm1.BringToFront()
            End If

            childForm1.Focus()

        End If
        txt_int_cari_id.Text = ""
        txt_nva_carikodu.Text = ""
        txt_nva_cariadi.Text = ""
    End Sub

    ''' <summary>
    ''' Fills the customer code and name from view_cari when an id is set. If no row matches,
    ''' Rows(0) throws and the message goes to lbluyari.
    ''' </summary>
    Private Sub txt_int_cari_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_cari_id.TextChanged
        Try
            Dim sorgu As String

            sorgu = "select * from view_cari where cari_id=" & CInt(txt_int_cari_id.Text)
            dtcari = _database.oku_tabloya(sorgu)
            drcari = dtcari.Rows(0)
            If drcari("cari_id") IsNot Nothing Then
                For Each drcari1 As DataRow In dtcari.Rows
                    drcari = drcari1
                    txt_nva_carikodu.Text = drcari("carikodu")
                    txt_nva_cariadi.Text = drcari("cariadi")
                Next
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub
    ''' <summary>
    ''' Removes the selected line. If that fails and sets a warning, it stops. Otherwise it
    ''' recalculates the header totals, saves the header and reloads the grid and the receipt list.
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
    ''' Fills the combo boxes before clearing the warning, so an error during setup is left showing
    ''' in lbluyari.
    ''' </summary>
    Private Sub frmstokgiris_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Boyutlandırma()
            combodoldur()
            lbluyari.Text = ""
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Clicking a grid cell copies that line's values into the edit fields.
    ''' </summary>
    Private Sub dgv_tbl_malzemehareketdetay_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_stokhareket.CellClick
        listebilgileriniaktar()
    End Sub
End Class
