' Keeps the lines of a quote in tbl_teklifdetay and its header in tbl_teklifbaslik in step with
' the form's fields. Two text boxes hold the keys, txt_int_teklifbaslik_id for the header and
' txt_int_teklifdetay_id for the line. The value -1 in either box makes the save routines insert a
' new row, and any other value makes them update that id. Adding or removing a line saves the
' header first or afterwards, updates the line, resets the line key to -1 and saves the header
' again. Each routine catches its own errors and writes the message to lbluyari, and callers read
' an empty lbluyari as success.
Imports System.Data.SqlClient
Partial Public Class OrderInvoiceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves the line on the form. A line key of -1 inserts a new tbl_teklifdetay row, and any
    ''' other key updates the row with that id. Both branches fill the same parameters, then call
    ''' faturaaltbasliklariguncelle. Any failure, including text that will not convert to a number,
    ''' ends in the Catch with the message in lbluyari.
    ''' </summary>
    Sub stokhareketekle()
        Try

            ' The text is compared as a number, so text that is not numeric throws and is reported
            ' through the Catch.
            If txt_int_teklifdetay_id.Text = -1 Then
                Dim cmd As SqlCommand = New SqlCommand
                cmd.Connection = _database.bag()
                cmd.CommandText = "set dateformat dmy insert into tbl_teklifdetay(stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,tutar,teklifbaslik_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar) values 
                (@stok_id,@depocikis_id,@miktar,@birimfiyat,@parabirimi_id,@tlbirimfiyat,@tutar,@teklifbaslik_id,@kdvdahilharic_id,@kdvorani,@indirimorani,@kdvtutari,@indirimtutari,@aratoplamtutari,@geneltutar)"
                cmd.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                cmd.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                cmd.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                cmd.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                cmd.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue
                ' Converts the unit price into lira for @tlbirimfiyat, for example a price of 10
                ' with dolarkuru at 32 gives 320. If the currency text is none of the three
                ' symbols, birimfiyati keeps whatever an earlier call left in it.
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
                ' tutarihesapla, indirimhesapla and CalculateVat are called again for each
                ' parameter that needs them, so every stored amount comes from the fields as they
                ' stand now.
                cmd.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                cmd.Parameters.Add("@teklifbaslik_id", SqlDbType.Int).Value = txt_int_teklifbaslik_id.Text
                cmd.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = ddl_int_kdvdahilharic_id.SelectedValue
                cmd.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                cmd.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text
                ' Only the values 2 and 3 add @kdvtutari. Value 2 stores CalculateVat() and value
                ' 3 stores 0. With any other value the statement names a variable that has no
                ' parameter, the server rejects it and the Catch shows the message.
                If ddl_int_kdvdahilharic_id.SelectedValue = 2 Then
                    cmd.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = CalculateVat()
                End If
                If ddl_int_kdvdahilharic_id.SelectedValue = 3 Then
                    cmd.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                End If

                cmd.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                ' The subtotal is the amount less the discount. For example, a tutar of 1000 with
                ' a discount of 100 gives 900.
                cmd.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                ' The grand total adds the VAT only under value 2. Continuing the example with
                ' CalculateVat at 180, value 2 stores 1080 and value 3 stores 900.
                If ddl_int_kdvdahilharic_id.SelectedValue = 2 Then
                    cmd.Parameters.Add("@geneltutar", SqlDbType.Float).Value = (tutarihesapla() - indirimhesapla()) + CalculateVat()
                End If
                If ddl_int_kdvdahilharic_id.SelectedValue = 3 Then
                    cmd.Parameters.Add("@geneltutar", SqlDbType.Float).Value = (tutarihesapla() - indirimhesapla())
                End If

                ' The Finally closes the connection even when the insert throws, and the outer
                ' Catch still receives the exception.
                cmd.Connection.Open()
                Try
                    cmd.ExecuteNonQuery()
                Finally
                    cmd.Connection.Close()
                End Try
                ' This runs only after the write succeeded. A failed insert jumps straight to the
                ' Catch.
                faturaaltbasliklariguncelle()
            Else
                ' Only the update branch clears the warning first. The insert branch relies on the
                ' caller having cleared it.
                lbluyari.Text = ""
                Dim cmd2 As SqlCommand = New SqlCommand
                cmd2.Connection = _database.bag()
                cmd2.CommandText = "set dateformat dmy update tbl_teklifdetay set stok_id=@stok_id,depocikis_id=@depocikis_id,miktar=@miktar,birimfiyat=@birimfiyat,parabirimi_id=@parabirimi_id,tlbirimfiyat=@tlbirimfiyat,tutar=@tutar,teklifbaslik_id=@teklifbaslik_id,kdvdahilharic_id=@kdvdahilharic_id,kdvorani=@kdvorani,
                indirimorani=@indirimorani,kdvtutari=@kdvtutari,indirimtutari=@indirimtutari,aratoplamtutari=@aratoplamtutari,geneltutar=@geneltutar where teklifdetay_id=@teklifdetay_id "
                cmd2.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                cmd2.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                cmd2.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                cmd2.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                cmd2.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue
                If ddl_int_parabirimi_id.Text = "$" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * dolarkuru

                End If
                If ddl_int_parabirimi_id.Text = "€" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * eurokuru

                End If
                If ddl_int_parabirimi_id.Text = "₺" Then
                    birimfiyati = txt_mny_birimfiyat.Text

                End If
                cmd2.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati
                cmd2.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                cmd2.Parameters.Add("@teklifbaslik_id", SqlDbType.Int).Value = txt_int_teklifbaslik_id.Text
                cmd2.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = ddl_int_kdvdahilharic_id.SelectedValue
                cmd2.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                cmd2.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text
                If ddl_int_kdvdahilharic_id.SelectedValue = 2 Then
                    cmd2.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = CalculateVat()
                End If
                If ddl_int_kdvdahilharic_id.SelectedValue = 3 Then
                    cmd2.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                End If
                cmd2.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                cmd2.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                If ddl_int_kdvdahilharic_id.SelectedValue = 2 Then
                    cmd2.Parameters.Add("@geneltutar", SqlDbType.Float).Value = (tutarihesapla() - indirimhesapla()) + CalculateVat()
                End If
                If ddl_int_kdvdahilharic_id.SelectedValue = 3 Then
                    cmd2.Parameters.Add("@geneltutar", SqlDbType.Float).Value = (tutarihesapla() - indirimhesapla())
                End If
                ' The key of the row to update is the one loaded into the form, for example by
                ' listebilgileriniaktar.
                cmd2.Parameters.Add("@teklifdetay_id", SqlDbType.Int).Value = txt_int_teklifdetay_id.Text

                cmd2.Connection.Open()
                Try
                    cmd2.ExecuteNonQuery()
                Finally
                    cmd2.Connection.Close()
                End Try
                faturaaltbasliklariguncelle()

            End If

        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try

    End Sub

    Private Sub btnstokekle_Click(sender As Object, e As EventArgs) Handles btnstokekle.Click
        Try

            ' When verikontrol returns anything but True nothing is saved, but the list below is
            ' still refreshed.
            If verikontrol() = True Then
                faturakaydet()
                ' faturakaydet replaces -1 with the new identity on a successful insert. A header
                ' id still at -1 means the insert failed, so no line is written.
                If txt_int_teklifbaslik_id.Text = -1 Then Exit Sub
                stokhareketekle()
                ' An empty lbluyari means both saves succeeded, because faturakaydet cleared the
                ' label and a failure in either call writes a message into it.
                If lbluyari.Text = "" Then
                    ' Resetting the line key makes the next click insert a new line instead of
                    ' overwriting this one. The second faturakaydet takes the update branch
                    ' because the header id is now set.
                    txt_int_teklifdetay_id.Text = -1
                    faturakaydet()
                    stokhareketgösterkdv()
                End If

            End If
            frmlstfaturaliste.baslikgoster()

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try

    End Sub
    ''' <summary>
    ''' Deletes the line selected in the grid. With no current row, CurrentRow.Cells throws and the
    ''' message goes to lbluyari.
    ''' </summary>
    Sub stokhareketcikar()
        Try
            lbluyari.Text = ""
            Dim com As SqlCommand = New SqlCommand
            com.Connection = _database.bag()
            com.CommandText = "delete from tbl_teklifdetay where teklifdetay_id=@teklifdetay_id"
            com.Parameters.Add("@teklifdetay_id", SqlDbType.Int).Value = dgv_tbl_stokhareket.CurrentRow.Cells("teklifdetay_id").Value
            com.Connection.Open()
            com.ExecuteNonQuery()
            com.Connection.Close()
            ' The caller also calls frmlstteklif.baslikgoster after it has re-saved the header, so
            ' that list is refreshed twice on a successful remove.
            frmlstteklif.baslikgoster()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    Private Sub btnstokcikar_Click(sender As Object, e As EventArgs) Handles btnstokcikar.Click
        ' stokhareketcikar handles its own errors and clears lbluyari first, so a failed delete
        ' leaves its message there and the steps below are skipped.
        stokhareketcikar()
        If lbluyari.Text <> "" Then Exit Sub
        ' After the delete, these steps update the header state, clear the line key so the next
        ' add inserts a new line, write the header back to the database and redisplay the lines.
        faturaaltbasliklariguncelle()
        txt_int_teklifdetay_id.Text = -1
        faturakaydet()
        stokhareketgösterkdv()
        frmlstteklif.baslikgoster()

    End Sub
    ''' <summary>
    ''' Writes the header fields to tbl_teklifbaslik. A header key of -1 inserts a row and puts its
    ''' new id into the key box, and any other key updates that row. The total boxes are sent as
    ''' they stand, so callers run it after faturaaltbasliklariguncelle when those totals should
    ''' reach the database.
    ''' </summary>
    Sub faturakaydet()
        Try
            If txt_int_teklifbaslik_id.Text = -1 Then
                lbluyari.Text = ""
                Dim cmd As SqlCommand = New SqlCommand
                cmd.Connection = _database.bag()
                ' SELECT SCOPE_IDENTITY() after the insert returns the id created by this
                ' statement, which ExecuteScalar reads back.
                cmd.CommandText = "set dateformat dmy insert into tbl_teklifbaslik(teklifno,durumu,tekliftarihi,teklifsaati,teslimtarihi,depogiris_id,cari_id,aciklama,teklifislemturu_id,toplammiktar,toplamtutar,toplamiskonto,toplamaratoplam,
                toplamkdvtutari,geneltoplam) values(@teklifno,@faturalanmadurumu,@tekliftarihi,@teklifsaati,@teslimtarihi,@depogiris_id,@cari_id,@aciklama,@teklifislemturu_id,@toplammiktar,@toplamtutar,@toplamiskonto,@toplamaratoplam,@toplamkdvtutari,
                @geneltoplam) select SCOPE_IDENTITY()"
                cmd.Parameters.Add("@teklifno", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                cmd.Parameters.Add("@faturalanmadurumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
                cmd.Parameters.Add("@tekliftarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
                cmd.Parameters.Add("@teklifsaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
                cmd.Parameters.Add("@teslimtarihi", SqlDbType.Date).Value = msk_dat_teslimtarihi.Text
                cmd.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                cmd.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                cmd.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                cmd.Parameters.Add("@teklifislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
                cmd.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                cmd.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                cmd.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                cmd.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                cmd.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                cmd.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                cmd.Connection.Open()
                Try
                    ' SCOPE_IDENTITY comes back as a decimal, so CInt converts it before it
                    ' becomes the new header key. If the insert throws, the box keeps -1, and
                    ' btnstokekle checks for that.
                    txt_int_teklifbaslik_id.Text = CInt(cmd.ExecuteScalar)
                Finally
                    cmd.Connection.Close()
                End Try
            Else
                lbluyari.Text = ""
                Dim cmd2 As SqlCommand = New SqlCommand
                cmd2.Connection = _database.bag()
                cmd2.CommandText = "set dateformat dmy update tbl_teklifbaslik set teklifno=@teklifno,durumu=@faturalanmadurumu,tekliftarihi=@tekliftarihi,teklifsaati=@teklifsaati,teslimtarihi=@teslimtarihi,depogiris_id=@depogiris_id,cari_id=@cari_id,aciklama=@aciklama,
                teklifislemturu_id=@teklifislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam  
                where teklifbaslik_id=@teklifbaslik_id "
                cmd2.Parameters.Add("@teklifno", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                cmd2.Parameters.Add("@faturalanmadurumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
                cmd2.Parameters.Add("@tekliftarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
                cmd2.Parameters.Add("@teklifsaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
                cmd2.Parameters.Add("@teslimtarihi", SqlDbType.Date).Value = msk_dat_teslimtarihi.Text
                cmd2.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                cmd2.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                cmd2.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                cmd2.Parameters.Add("@teklifislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
                cmd2.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                cmd2.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                cmd2.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                cmd2.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                cmd2.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                cmd2.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                ' The update targets the header id currently in the key box. It is the last
                ' parameter because it is used only in the WHERE clause.
                cmd2.Parameters.Add("@teklifbaslik_id", SqlDbType.Int).Value = txt_int_teklifbaslik_id.Text
                cmd2.Connection.Open()
                Try
                    cmd2.ExecuteNonQuery()
                Finally
                    cmd2.Connection.Close()
                End Try
            End If

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try


    End Sub


    ''' <summary>
    ''' Loads the grid's selected line and then its header into the form, which sets both keys so
    ''' that a later save updates instead of inserting. A blank or null line id in the grid does
    ''' nothing. A missing row makes Rows(0) throw and the message is shown.
    ''' </summary>
    Sub listebilgileriniaktar()
        Try
            ' Or evaluates both sides, so the cell value is read twice. Each read needs a current
            ' row, otherwise it throws.
            If Not (dgv_tbl_stokhareket.CurrentRow.Cells("teklifdetay_id").Value Is Nothing Or IsDBNull(dgv_tbl_stokhareket.CurrentRow.Cells("teklifdetay_id").Value)) Then
                Dim faturadetayid As Integer = dgv_tbl_stokhareket.CurrentRow.Cells("teklifdetay_id").Value
                Dim sorgu As String = "set dateformat dmy select * from view_teklifdetay where teklifdetay_id=" & faturadetayid
                _productTable = _database.oku_tabloya(sorgu)
                ' The first row is kept so that its teklifbaslik_id can select the header in the
                ' second query.
                _currentRow = _productTable.Rows(0)
                ' The query filters on a single id, so this normally loops once. If several rows
                ' come back, the last one's values remain in the fields.
                For Each drow As DataRow In _productTable.Rows
                    txt_int_teklifdetay_id.Text = drow("teklifdetay_id").ToString
                    txt_int_teklifbaslik_id.Text = drow("teklifbaslik_id")
                    txt_int_stok_id.Text = drow("stok_id").ToString
                    txt_nva_stokkodu.Text = drow("stokkodu")
                    txt_nva_stokadi.Text = drow("stokadi")
                    txt_int_miktar.Text = drow("miktar")
                    ' Setting SelectedValue on the lists selects the entry whose value matches the
                    ' stored id.
                    ddl_int_birim_id.SelectedValue = drow("birim_id")
                    ddl_int_kdvdahilharic_id.SelectedValue = drow("kdvdahilharic_id")
                    txt_mny_birimfiyat.Text = drow("birimfiyat")
                    ddl_int_parabirimi_id.SelectedValue = drow("parabirimi_id")
                    txt_mny_tutar.Text = drow("tutar")
                    txt_int_kdv.Text = drow("kdvorani")
                    txt_int_iskonto.Text = drow("indirimorani")
                Next
                ' Reusing _productTable and _currentRow means they hold the header row once this
                ' method finishes.
                sorgu = "set dateformat dmy select * from view_teklifbaslik where teklifbaslik_id=" & _currentRow("teklifbaslik_id").ToString
                _productTable = _database.oku_tabloya(sorgu)
                _currentRow = _productTable.Rows(0)
                For Each drow2 As DataRow In _productTable.Rows
                    txt_int_teklifbaslik_id.Text = drow2("teklifbaslik_id")
                    txt_int_cari_id.Text = drow2("cari_id").ToString
                    txt_nva_faturano.Text = drow2("teklifno")
                    msk_dat_faturatarihi.Text = drow2("tekliftarihi")
                    ' A nine-character text is given a leading 0 so it is ten characters long, for
                    ' example a day written with a single digit.
                    If msk_dat_faturatarihi.Text.Length = 9 Then
                        msk_dat_faturatarihi.Text = "0" & msk_dat_faturatarihi.Text
                    End If
                    msk_dat_faturasaati.Text = drow2("teklifsaati").ToString
                    msk_dat_teslimtarihi.Text = drow2("teslimtarihi")
                    If msk_dat_teslimtarihi.Text.Length = 9 Then
                        msk_dat_teslimtarihi.Text = "0" & msk_dat_teslimtarihi.Text
                    End If
                    ddl_int_depogiris_id.SelectedValue = drow2("depogiris_id")
                    ddl_int_faturaislemturu_id.SelectedValue = drow2("teklifislemturu_id")
                    txt_mny_toplamtutar.Text = drow2("toplamtutar")
                    txt_mny_toplamiskonto.Text = drow2("toplamiskonto")
                    txt_mny_toplamaratoplam.Text = drow2("toplamaratoplam")
                    txt_mny_toplamkdvtutari.Text = drow2("toplamkdvtutari")
                    txt_mny_geneltoplam.Text = drow2("geneltoplam")
                    txt_nva_aciklama.Text = drow2("aciklama")
                    txt_int_toplammiktar.Text = drow2("toplammiktar")
                Next
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub
    ''' <summary>
    ''' Fills the form's lists and data through doldur when the form opens. The warning is cleared
    ''' only if doldur did not throw.
    ''' </summary>
    Private Sub frmhrkalisfaturasi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            doldur()
            lbluyari.Text = ""
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try


    End Sub

    ''' <summary>
    ''' Clears the form for a new quote and enables the add button. The next save of the cleared
    ''' fields follows the insert-or-update rule on the key boxes.
    ''' </summary>
    Private Sub btnyenifatura_Click(sender As Object, e As EventArgs) Handles btnyenifatura.Click
        temizle()
        lbluyari.Text = ""
        btnstokekle.Enabled = True
    End Sub

    Private Sub txt_nva_barkod_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_barkod.TextChanged
        Try
            ' Only all-digit text reaches the query, and the text is joined into the query
            ' unquoted. An empty box passes this check; the query then fails and the Catch below
            ' clears the stock id.
            If Not txt_nva_barkod.Text.All(AddressOf Char.IsDigit) Then Exit Sub
            Dim sorgu As String = "select * from view_stok where barkod=" & txt_nva_barkod.Text
            dtmalzeme = _database.oku_tabloya(sorgu)
            ' Rows(0) throws when no product has this barcode. The Catch then clears
            ' txt_int_stok_id.
            drmalzeme = dtmalzeme.Rows(0)
            ' The test is on the first row only. The loop then walks every returned row.
            If Not drmalzeme("stok_id") Is Nothing Then
                ' drmalzeme is reused as the loop variable, so after the loop it holds the last
                ' row. txt_int_stok_id ends up with the stok_id of the last product with this
                ' barcode.
                For Each drmalzeme In dtmalzeme.Rows
                    txt_int_stok_id.Text = drmalzeme("stok_id")
                Next
            End If

        Catch
            txt_int_stok_id.Text = ""
        End Try

    End Sub
End Class
