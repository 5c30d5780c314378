' Manages the line items of a quote form. It saves a header row in tbl_teklifbaslik and its detail
' rows in tbl_teklifdetay, deletes a line, loads a selected line and its header back into the
' controls, and finds a stock by barcode. The id text boxes decide whether a save inserts or
' updates: -1 means the row is not yet stored, and a header insert writes the new identity back so
' that later saves update it. Adding a line saves the header, then the line, then the header
' again, and resets the line id to -1 so the next add creates a new line. Errors are caught into
' lbluyari, and the click handlers check whether that label is non-empty to decide whether to
' continue.
Imports System.Data.SqlClient

Partial Public Class DeliveredOfferForm
    Inherits Form

    ''' <summary>
    ''' Writes the line being edited to tbl_teklifdetay. It inserts when txt_int_teklifdetay_id is
    ''' -1 and otherwise updates the row with that id, binding the same values in both branches.
    ''' Comparing the text with -1 converts it to a number, so a non-numeric id throws, and the
    ''' message is shown through lbluyari.
    ''' </summary>
    Sub stokhareketekle()
        Try
            If txt_int_teklifdetay_id.Text = -1 Then
                Dim komut As New SqlCommand

                komut.Connection = _database.bag()
                komut.CommandText = "set dateformat dmy insert into tbl_teklifdetay(stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,teklifbaslik_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar) values 
                (@stok_id,@depocikis_id,@miktar,@birimfiyat,@parabirimi_id,@tlbirimfiyat,@tutar,@teklifbaslik_id,@kdvdahilharic_id,@kdvorani,@indirimorani,@kdvtutari,@indirimtutari,@aratoplamtutari,@geneltutar)"
                komut.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                komut.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                komut.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                komut.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text

                komut.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue

                ' The TL unit price is the entered price times dolarkuru for "$" or eurokuru for
                ' "€", and the price itself for "₺". For example, 10 with a dolarkuru of 30 stores
                ' 300 in tlbirimfiyat while birimfiyat keeps 10. The choice follows the combo's
                ' displayed text, not its SelectedValue.
                If ddl_int_parabirimi_id.Text = "$" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * dolarkuru
                End If
                If ddl_int_parabirimi_id.Text = "€" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * eurokuru
                End If
                If ddl_int_parabirimi_id.Text = "₺" Then
                    birimfiyati = txt_mny_birimfiyat.Text
                End If
                komut.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati
                komut.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                komut.Parameters.Add("@teklifbaslik_id", SqlDbType.Int).Value = txt_int_teklifbaslik_id.Text
                komut.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = VatInclusiveComboBox.SelectedValue
                komut.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                komut.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text
                ' Only VAT modes 2 and 3 bind @kdvtutari and @geneltutar. Mode 2 stores
                ' kdvhesapla() and adds it to the grand total; mode 3 stores 0 VAT. If
                ' tutarihesapla gives 1000, indirimhesapla 100 and kdvhesapla 180, aratoplamtutari
                ' is 900, and geneltutar is 1080 in mode 2 or 900 in mode 3.
                If VatInclusiveComboBox.SelectedValue = 2 Then komut.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = kdvhesapla()
                If VatInclusiveComboBox.SelectedValue = 3 Then komut.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                komut.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                komut.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                If VatInclusiveComboBox.SelectedValue = 2 Then
                    komut.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla() + kdvhesapla()
                End If

                If VatInclusiveComboBox.SelectedValue = 3 Then
                    komut.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                End If
                ' The connection opens just before execution and closes in Finally, so a failing
                ' statement does not leave it open; the exception still reaches the outer Catch.
                komut.Connection.Open()
                Try
                    komut.ExecuteNonQuery()
                Finally
                    komut.Connection.Close()
                End Try
                ' Runs only after the statement succeeded, because a failure jumps straight to the
                ' Catch.
                faturaaltbasliklariguncelle()
            Else
                ' The update branch clears lbluyari first, so any message left after it comes from
                ' this update. btnstokekle_Click checks the label only when the line id is not -1,
                ' which is this branch.
                lbluyari.Text = ""
                Dim komut As New SqlCommand

                komut.Connection = _database.bag()
                komut.CommandText = "set dateformat dmy update tbl_teklifdetay set stok_id=@stok_id,depocikis_id=@depocikis_id,miktar=@miktar,birimfiyat=@birimfiyat,parabirimi_id=@parabirimi_id,tlbirimfiyat=@tlbirimfiyat,tutar=@tutar,teklifbaslik_id=@teklifbaslik_id,kdvdahilharic_id=@kdvdahilharic_id,kdvorani=@kdvorani,
                indirimorani=@indirimorani,kdvtutari=@kdvtutari,indirimtutari=@indirimtutari,aratoplamtutari=@aratoplamtutari,geneltutar=@geneltutar where teklifdetay_id=@teklifdetay_id "
                ' @teklifdetay_id is used only in the WHERE clause to pick the row; every other
                ' parameter matches the insert branch.
                komut.Parameters.Add("@teklifdetay_id", SqlDbType.Int).Value = txt_int_teklifdetay_id.Text
                komut.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                komut.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                komut.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                komut.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                komut.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue
                If ddl_int_parabirimi_id.Text = "$" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * dolarkuru
                End If
                If ddl_int_parabirimi_id.Text = "€" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * eurokuru
                End If
                If ddl_int_parabirimi_id.Text = "₺" Then
                    birimfiyati = txt_mny_birimfiyat.Text
                End If
                komut.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati
                komut.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                komut.Parameters.Add("@teklifbaslik_id", SqlDbType.Int).Value = txt_int_teklifbaslik_id.Text
                komut.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = VatInclusiveComboBox.SelectedValue
                komut.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                komut.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text
                If VatInclusiveComboBox.SelectedValue = 2 Then komut.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = kdvhesapla()
                If VatInclusiveComboBox.SelectedValue = 3 Then komut.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                komut.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                komut.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                If VatInclusiveComboBox.SelectedValue = 2 Then
                    komut.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla() + kdvhesapla()
                End If

                If VatInclusiveComboBox.SelectedValue = 3 Then
                    komut.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                End If
                komut.Connection.Open()
                Try
                    komut.ExecuteNonQuery()
                Finally
                    komut.Connection.Close()
                End Try
                faturaaltbasliklariguncelle()
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    ''' <summary>
    ''' The order of calls matters here: header, line, then header again, all under the verikontrol
    ''' check.
    ''' </summary>
    Private Sub btnstokekle_Click(sender As Object, e As EventArgs) Handles btnstokekle.Click
        Try
            If verikontrol() = True Then
                ' The header is saved first so that a new quote gets its teklifbaslik_id before
                ' the line is stored with that id in @teklifbaslik_id.
                faturakaydet()
                ' An id that is still -1 means the header insert failed, and its message is
                ' already in lbluyari, so no line is written.
                If txt_int_teklifbaslik_id.Text = -1 Then Exit Sub
                stokhareketekle()
                ' VB's And evaluates both sides. When an update of an existing line failed, the
                ' handler stops here and leaves the fields as they are, so the user can correct
                ' them.
                If txt_int_teklifdetay_id.Text <> -1 And lbluyari.Text <> "" Then Exit Sub
                ' Resetting the line id to -1 makes the next stokhareketekle call insert a new
                ' line instead of overwriting this one.
                txt_int_teklifdetay_id.Text = -1
                ' The header id is set now, so this second save is an update that stores the
                ' header fields as they stand after the line was written.
                faturakaydet()
                stokhareketgösterkdv()
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the grid's current line by its teklifdetay_id. lbluyari is cleared first, so a
    ''' non-empty label after the call means the delete failed, which btnstokcikar_Click checks.
    ''' With no current row, CurrentRow is Nothing, and the resulting exception message ends up in
    ''' the label.
    ''' </summary>
    Sub stokhareketcikar()
        Try
            lbluyari.Text = ""
            Dim komut As New SqlCommand
            komut.Connection = _database.bag()

            komut.CommandText = "delete from tbl_teklifdetay where teklifdetay_id=@teklifdetay_id"
            komut.Parameters.Add("@teklifdetay_id", SqlDbType.Int).Value = dgv_tbl_stokhareket.CurrentRow.Cells.Item("teklifdetay_id").Value
            komut.Connection.Open()
            Try
                komut.ExecuteNonQuery()
            Finally
                komut.Connection.Close()
            End Try

            ' Reached only after a successful delete, because any exception jumps to the Catch.
            frmlstteklif.baslikgoster()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Follows the delete with the same steps used after an add, but only if stokhareketcikar left
    ''' lbluyari empty.
    ''' </summary>
    Private Sub btnstokcikar_Click(sender As Object, e As EventArgs) Handles btnstokcikar.Click
        stokhareketcikar()
        If lbluyari.Text <> "" Then Exit Sub
        faturaaltbasliklariguncelle()
        ' Resetting the id means the form no longer refers to the deleted row, so the next add
        ' inserts a line and the header save below is still an update.
        txt_int_teklifdetay_id.Text = -1
        faturakaydet()
        stokhareketgösterkdv()
        frmlstteklif.baslikgoster()
    End Sub

    ''' <summary>
    ''' Saves the quote header: it inserts when txt_int_teklifbaslik_id is -1 and otherwise updates
    ''' the row with that id. The totals come straight from the total text boxes, so they must
    ''' already be filled in when this runs.
    ''' </summary>
    Sub faturakaydet()
        Try
            If txt_int_teklifbaslik_id.Text = -1 Then
                lbluyari.Text = ""
                Dim komut As New SqlCommand

                komut.Connection = _database.bag()
                ' SELECT SCOPE_IDENTITY() returns the identity created by this insert in the same
                ' scope, and ExecuteScalar reads it as the result.
                komut.CommandText = "set dateformat dmy insert into tbl_teklifbaslik(teklifno,durumu,tekliftarihi,teklifsaati,teslimtarihi,depocikis_id,cari_id,aciklama,teklifislemturu_id,toplammiktar,toplamtutar,toplamiskonto,toplamaratoplam,
                toplamkdvtutari,geneltoplam) values(@teklifno,@faturalanmadurumu,@tekliftarihi,@teklifsaati,@teslimtarihi,@depocikis_id,@cari_id,@aciklama,@teklifislemturu_id,@toplammiktar,@toplamtutar,@toplamiskonto,@toplamaratoplam,@toplamkdvtutari,
                @geneltoplam) select SCOPE_IDENTITY()"
                komut.Parameters.Add("@teklifno", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                ' The parameter named @faturalanmadurumu fills the durumu column in both the
                ' insert and the update.
                komut.Parameters.Add("@faturalanmadurumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
                ' The date and time parameters receive the masked-box texts as strings. They are
                ' converted when the command runs, and text that cannot be parsed raises an
                ' exception that is shown in lbluyari.
                komut.Parameters.Add("@tekliftarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
                komut.Parameters.Add("@teklifsaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
                komut.Parameters.Add("@teslimtarihi", SqlDbType.Date).Value = msk_dat_teslimtarihi.Text
                komut.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                komut.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                komut.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                komut.Parameters.Add("@teklifislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
                komut.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                komut.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                komut.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                komut.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                komut.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                komut.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                komut.Connection.Open()
                Try
                    ' CInt converts the identity value and stores it in the text box, which
                    ' switches later calls to the update branch. If the insert throws, the box
                    ' stays -1, and btnstokekle_Click checks for that.
                    txt_int_teklifbaslik_id.Text = CInt(komut.ExecuteScalar)
                Finally
                    komut.Connection.Close()
                End Try
            Else
                lbluyari.Text = ""
                Dim komut As New SqlCommand

                komut.Connection = _database.bag()
                komut.CommandText = "set dateformat dmy update tbl_teklifbaslik set teklifno=@teklifno,durumu=@faturalanmadurumu,tekliftarihi=@tekliftarihi,teklifsaati=@teklifsaati,teslimtarihi=@teslimtarihi,depocikis_id=@depocikis_id,cari_id=@cari_id,aciklama=@aciklama,
                teklifislemturu_id=@teklifislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam  
                where teklifbaslik_id=@teklifbaslik_id "
                ' @teklifbaslik_id appears only in the WHERE clause; the other parameters match
                ' the insert branch.
                komut.Parameters.Add("@teklifbaslik_id", SqlDbType.Int).Value = txt_int_teklifbaslik_id.Text
                komut.Parameters.Add("@teklifno", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                komut.Parameters.Add("@faturalanmadurumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
                komut.Parameters.Add("@tekliftarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
                komut.Parameters.Add("@teklifsaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
                komut.Parameters.Add("@teslimtarihi", SqlDbType.Date).Value = msk_dat_teslimtarihi.Text
                komut.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                komut.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                komut.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                komut.Parameters.Add("@teklifislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
                komut.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                komut.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                komut.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                komut.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                komut.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                komut.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                komut.Connection.Open()
                Try
                    komut.ExecuteNonQuery()
                Finally
                    komut.Connection.Close()
                End Try
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Fills the form from the grid's current line: first from view_teklifdetay, then from
    ''' view_teklifbaslik for the quote that line belongs to.
    ''' </summary>
    Public Sub listebilgileriniaktar()
        Try
            ' Lines are loaded only when the current row has a teklifdetay_id value. Empty or
            ' DBNull rows are ignored.
            If Not (dgv_tbl_stokhareket.CurrentRow.Cells("teklifdetay_id").Value Is Nothing Or IsDBNull(dgv_tbl_stokhareket.CurrentRow.Cells("teklifdetay_id").Value)) Then
                Dim listeno As Integer = dgv_tbl_stokhareket.CurrentRow.Cells("teklifdetay_id").Value
                ' listeno is an Integer, so the concatenated query can only carry a number.
                Dim sorgu As String = "set dateformat dmy select * from view_teklifdetay where teklifdetay_id=" & listeno
                _mainTable = _database.oku_tabloya(sorgu)
                ' Rows.Item(0) throws when the view returns no row, so the Catch reports it before
                ' any control is changed.
                _quoteDetailRow = _mainTable.Rows.Item(0)
                ' The query filters on a single id, so the loop normally sees one row; if there
                ' were more, the last row's values would stay in the controls.
                For Each detailRow As DataRow In _mainTable.Rows
                    txt_int_teklifdetay_id.Text = detailRow.Item("teklifdetay_id").ToString
                    txt_int_teklifbaslik_id.Text = detailRow.Item("teklifbaslik_id")
                    txt_int_stok_id.Text = detailRow.Item("stok_id").ToString
                    txt_nva_stokkodu.Text = detailRow.Item("stokkodu")
                    txt_nva_stokadi.Text = detailRow.Item("stokadi")
                    txt_int_miktar.Text = detailRow.Item("miktar")
                    ddl_int_birim_id.SelectedValue = detailRow.Item("birim_id")
                    ddl_int_parabirimi_id.SelectedValue = detailRow.Item("parabirimi_id")
                    VatInclusiveComboBox.SelectedValue = detailRow.Item("kdvdahilharic_id")
                    txt_mny_birimfiyat.Text = detailRow.Item("birimfiyat")
                    txt_mny_tutar.Text = detailRow.Item("tutar")
                    txt_int_kdv.Text = detailRow.Item("kdvorani")
                    txt_int_iskonto.Text = detailRow.Item("indirimorani")
                Next
                ' The header id is read from the detail row kept in _quoteDetailRow; right after
                ' this, _quoteDetailRow is replaced by the header row.
                sorgu = "set dateformat dmy select * from view_teklifbaslik where teklifbaslik_id=" & _quoteDetailRow.Item("teklifbaslik_id").ToString
                _mainTable = _database.oku_tabloya(sorgu)
                _quoteDetailRow = _mainTable.Rows.Item(0)
                For Each headerRow As DataRow In _mainTable.Rows
                    txt_int_teklifbaslik_id.Text = headerRow.Item("teklifbaslik_id")
                    txt_int_cari_id.Text = headerRow.Item("cari_id").ToString
                    txt_nva_faturano.Text = headerRow.Item("teklifno")
                    msk_dat_faturatarihi.Text = headerRow.Item("tekliftarihi")
                    ' A 9-character date text gets a leading "0" so that it fills the 10-character
                    ' mask, which adds the missing digit to a single-digit first part.
                    If msk_dat_faturatarihi.Text.Length = 9 Then
                        msk_dat_faturatarihi.Text = "0" & msk_dat_faturatarihi.Text
                    End If
                    ' Only teklifsaati goes through ToString, so a DBNull there becomes empty
                    ' text. In the columns assigned directly, a DBNull throws and stops the fill
                    ' partway, with the message shown in lbluyari.
                    msk_dat_faturasaati.Text = headerRow.Item("teklifsaati").ToString
                    msk_dat_teslimtarihi.Text = headerRow.Item("teslimtarihi")
                    If msk_dat_teslimtarihi.Text.Length = 9 Then
                        msk_dat_teslimtarihi.Text = "0" & msk_dat_teslimtarihi.Text
                    End If
                    ddl_int_depocikis_id.SelectedValue = headerRow.Item("depocikis_id")
                    ddl_int_faturaislemturu_id.SelectedValue = headerRow.Item("teklifislemturu_id")
                    txt_mny_toplamtutar.Text = headerRow.Item("toplamtutar")
                    txt_mny_toplamiskonto.Text = headerRow.Item("toplamiskonto")
                    txt_mny_toplamaratoplam.Text = headerRow.Item("toplamaratoplam")
                    txt_mny_toplamkdvtutari.Text = headerRow.Item("toplamkdvtutari")
                    txt_mny_geneltoplam.Text = headerRow.Item("geneltoplam")
                    txt_nva_aciklama.Text = headerRow.Item("aciklama")
                    txt_int_toplammiktar.Text = headerRow.Item("toplammiktar")
                Next
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    Private Sub frmhrkalisfaturasi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' doldur runs outside the Try, so an exception from it is not caught by this handler.
        doldur()
        Try
            lbluyari.Text = ""
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Resets the form through temizle and enables btnstokekle again, so the user can start adding
    ''' lines to a new quote.
    ''' </summary>
    Private Sub btnyenifatura_Click(sender As Object, e As EventArgs) Handles btnyenifatura.Click
        temizle()
        lbluyari.Text = ""
        btnstokekle.Enabled = True
    End Sub

    Private Sub txt_nva_barkod_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_barkod.TextChanged
        Try
            Dim komut As New SqlCommand
            komut.Connection = _database.bag()
            komut.CommandText = "select * from view_stok where barkod=@barkod"
            komut.Parameters.Add("@barkod", SqlDbType.NVarChar).Value = txt_nva_barkod.Text
            Dim tablo As New DataTable
            Using adaptor As New SqlDataAdapter(komut)
                adaptor.Fill(tablo)
            End Using
            ' dtmalzeme and drmalzeme are fields, so the lookup result stays available after this
            ' handler returns.
            dtmalzeme = tablo
            ' With no matching stock, Rows.Item(0) throws, and the catch empties
            ' txt_int_stok_id, so the previous stock is not added.
            drmalzeme = dtmalzeme.Rows.Item(0)
            If drmalzeme.Item("stok_id") IsNot Nothing Then
                ' The loop reuses drmalzeme as its variable. If several stocks share the barcode,
                ' the last row's stok_id wins, and drmalzeme ends on that row.
                For Each drmalzeme In dtmalzeme.Rows
                    txt_int_stok_id.Text = drmalzeme.Item("stok_id")
                Next
            End If
        Catch ex As Exception
            txt_int_stok_id.Text = ""
        End Try
    End Sub
End Class
