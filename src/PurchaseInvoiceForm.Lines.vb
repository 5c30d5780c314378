' Saves purchase invoices and their stock-movement lines to SQL Server and keeps the form's
' controls in step with the stored rows. Adding a line saves the invoice header first so the line
' has an invoice id, then inserts or updates the line, then saves the header again and redraws;
' removing a line ends with the same save-and-redraw steps. The text boxes txt_int_fatura_id and
' txt_int_stokhareket_id hold -1 while no row exists yet, and each save method branches on that
' value to choose between insert and update. Failures are reported by writing the exception
' message into lbluyari, and callers read that label afterwards to decide whether to go on. Typing
' a barcode resolves it to a stock id, and a stock id fills in the item's code, name, VAT rate,
' unit and a price chosen by invoice type.
Imports System.Data.SqlClient
Partial Public Class PurchaseInvoiceForm
    Inherits Form


    ''' <summary>
    ''' Writes the line being edited into tbl_stokhareket, inserting when txt_int_stokhareket_id is
    ''' -1 and otherwise updating that row. Each amount column is computed here from tutarihesapla,
    ''' indirimhesapla and kdvhesapla instead of being read from the form. Any exception, including
    ''' a failed text-to-number conversion, ends up as the message in lbluyari.
    ''' </summary>
    Sub stokhareketekle()
        Try
            ' The text is compared with the number -1, so the text box must hold something numeric
            ' for this test to work.
            If txt_int_stokhareket_id.Text = -1 Then
                Dim sorgu As New SqlCommand
                sorgu.Connection = _database.bag

                ' Insert path: the new stokhareket_id is not read back, so txt_int_stokhareket_id
                ' stays -1 after this branch.
                sorgu.CommandText = "set dateformat dmy insert into tbl_stokhareket(stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,hareket_id,tutar,fatura_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar) values 
                (@stok_id,@depocikis_id,@miktar,@birimfiyat,@parabirimi_id,@tlbirimfiyat,@hareket_id,@tutar,@fatura_id,@kdvdahilharic_id,@kdvorani,@indirimorani,@kdvtutari,@indirimtutari,@aratoplamtutari,@geneltutar)"

                sorgu.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                ' The warehouse chosen in the depogiris drop-down is stored in the depocikis_id
                ' column.
                sorgu.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                sorgu.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                sorgu.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                sorgu.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue
                ' Converts the unit price to lira by the drop-down's displayed symbol, e.g. 10 in
                ' "$" with dolarkuru 30 gives 300. When the symbol matches none of the three,
                ' birimfiyati keeps whatever value an earlier call left in it.
                If ddl_int_parabirimi_id.Text = "$" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * dolarkuru

                End If
                If ddl_int_parabirimi_id.Text = "€" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * eurokuru

                End If
                If ddl_int_parabirimi_id.Text = "₺" Then
                    birimfiyati = txt_mny_birimfiyat.Text

                End If
                sorgu.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati
                sorgu.Parameters.Add("@hareket_id", SqlDbType.Int).Value = ddl_int_hareket_id.SelectedValue
                sorgu.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                sorgu.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
                sorgu.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = VatInclusionComboBox.SelectedValue
                sorgu.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                sorgu.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text
                'kdvtutari
                If VatInclusionComboBox.SelectedValue = 2 Then

                    sorgu.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = kdvhesapla()
                End If
                If VatInclusionComboBox.SelectedValue = 3 Then
                    sorgu.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0

                End If
                'indirimtutari
                sorgu.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                'aratoplamtutari
                sorgu.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                'geneltutar
                If VatInclusionComboBox.SelectedValue = 2 Then

                    sorgu.Parameters.Add("@geneltutar", SqlDbType.Float).Value = (tutarihesapla() - indirimhesapla()) + kdvhesapla()

                End If
                If VatInclusionComboBox.SelectedValue = 3 Then
                    sorgu.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                End If

                ' Each command opens and closes its own connection, also when the command throws.
                sorgu.Connection.Open()
                Try
                    sorgu.ExecuteNonQuery()
                Finally
                    sorgu.Connection.Close()
                End Try
                ' Runs only after the write has succeeded, because an exception jumps straight to
                ' the Catch.
                faturaaltbasliklariguncelle()
            Else
                ' Update path: writes the same columns as the insert, to the row whose id is in
                ' txt_int_stokhareket_id.
                Dim sorgu As New SqlCommand
                sorgu.Connection = _database.bag

                sorgu.CommandText = "set dateformat dmy update tbl_stokhareket set stok_id=@stok_id,depocikis_id=@depocikis_id,miktar=@miktar,birimfiyat=@birimfiyat,parabirimi_id=@parabirimi_id,tlbirimfiyat=@tlbirimfiyat,hareket_id=@hareket_id,tutar=@tutar,fatura_id=@fatura_id,kdvdahilharic_id=@kdvdahilharic_id,kdvorani=@kdvorani,
                indirimorani=@indirimorani,kdvtutari=@kdvtutari,indirimtutari=@indirimtutari,aratoplamtutari=@aratoplamtutari,geneltutar=@geneltutar where stokhareket_id=@stokhareket_id "
                sorgu.Parameters.Add("@stokhareket_id", SqlDbType.Int).Value = txt_int_stokhareket_id.Text

                sorgu.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                sorgu.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                sorgu.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                sorgu.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                sorgu.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue
                If ddl_int_parabirimi_id.Text = "$" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * dolarkuru

                End If
                If ddl_int_parabirimi_id.Text = "€" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * eurokuru

                End If
                If ddl_int_parabirimi_id.Text = "₺" Then
                    birimfiyati = txt_mny_birimfiyat.Text

                End If
                sorgu.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati
                sorgu.Parameters.Add("@hareket_id", SqlDbType.Int).Value = ddl_int_hareket_id.SelectedValue
                sorgu.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                sorgu.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
                sorgu.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = VatInclusionComboBox.SelectedValue
                sorgu.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                sorgu.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text
                'kdvtutari
                If VatInclusionComboBox.SelectedValue = 2 Then

                    sorgu.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = kdvhesapla()
                End If
                If VatInclusionComboBox.SelectedValue = 3 Then
                    sorgu.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0

                End If
                'indirimtutari
                sorgu.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                'aratoplamtutari
                sorgu.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                'geneltutar
                If VatInclusionComboBox.SelectedValue = 2 Then

                    sorgu.Parameters.Add("@geneltutar", SqlDbType.Float).Value = (tutarihesapla() - indirimhesapla()) + kdvhesapla()

                End If
                If VatInclusionComboBox.SelectedValue = 3 Then
                    sorgu.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                End If

                sorgu.Connection.Open()
                Try
                    sorgu.ExecuteNonQuery()
                Finally
                    sorgu.Connection.Close()
                End Try
                faturaaltbasliklariguncelle()
            End If

        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try

    End Sub
    ''' <summary>
    ''' Adds or updates a line. The header is saved first, because on a new invoice faturakaydet is
    ''' what replaces the -1 in txt_int_fatura_id with a real id.
    ''' </summary>
    Private Sub btnstokekle_Click(sender As Object, e As EventArgs) Handles btnstokekle.Click
        Try
            If verikontrol() = True Then
                faturakaydet()
                ' The id is still -1 only if the header insert threw, so no line is written
                ' without an invoice.
                If txt_int_fatura_id.Text = -1 Then Exit Sub
                stokhareketekle()
                ' For an update the line id is not -1, so a warning here means that update failed;
                ' for an insert the id stays -1 and this test never stops the flow.
                If txt_int_stokhareket_id.Text <> -1 And lbluyari.Text <> "" Then Exit Sub
                ' Resetting to -1 makes the next click insert a new line instead of overwriting
                ' the one just saved.
                txt_int_stokhareket_id.Text = -1
                ' Saves the header a second time, now that the line has been stored.
                faturakaydet()
                stokhareketgösterkdv()

            End If


            ' Refreshes the invoice list even when verikontrol rejected the input.
            frmlstfaturaliste.baslikgoster()

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try

    End Sub


    ''' <summary>
    ''' Deletes the movement row selected in the grid, identified by its stokhareket_id cell, and
    ''' refreshes the invoice list. On failure only lbluyari changes.
    ''' </summary>
    Sub stokhareketcikar()
        Try
            Dim sorgu As New SqlCommand
            sorgu.Connection = _database.bag
            sorgu.CommandText = "delete from tbl_stokhareket where stokhareket_id=@stokhareket_id"
            sorgu.Parameters.Add("@stokhareket_id", SqlDbType.Int).Value = dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value
            sorgu.Connection.Open()
            sorgu.ExecuteNonQuery()
            sorgu.Connection.Close()
            frmlstfaturaliste.baslikgoster()

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' The warning is cleared first, so any text in lbluyari after the delete means the delete
    ''' failed and the totals are left as they were.
    ''' </summary>
    Private Sub btnstokcikar_Click(sender As Object, e As EventArgs) Handles btnstokcikar.Click
        lbluyari.Text = ""
        stokhareketcikar()
        If lbluyari.Text <> "" Then Exit Sub
        faturaaltbasliklariguncelle()
        ' Back to "no line selected", so the next add inserts; the header is then saved and the
        ' lines are shown again.
        txt_int_stokhareket_id.Text = -1
        faturakaydet()
        stokhareketgösterkdv()

        frmlstfaturaliste.baslikgoster()

    End Sub
    ''' <summary>
    ''' Assigns the current invoice id to every movement row that carries the voucher id in
    ''' txt_int_fis_id, then refreshes the invoice totals.
    ''' </summary>
    Sub stokhareketguncelle()
        Try
            lbluyari.Text = ""

            Dim sorgu As New SqlCommand
            sorgu.Connection = _database.bag
            sorgu.CommandText = "set dateformat dmy update tbl_stokhareket set fatura_id=@fatura_id where fis_id=@fis_id"
            sorgu.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
            sorgu.Parameters.Add("@fis_id", SqlDbType.Int).Value = txt_int_fis_id.Text
            sorgu.Connection.Open()
            sorgu.ExecuteNonQuery()
            sorgu.Connection.Close()
            faturaaltbasliklariguncelle()

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Same as stokhareketguncelle, but selects the movement rows by the waybill id in
    ''' txt_int_irsaliye_id.
    ''' </summary>
    Sub stokhareketirsaliyeguncelle()
        Try
            lbluyari.Text = ""

            Dim sorgu As New SqlCommand
            sorgu.Connection = _database.bag
            sorgu.CommandText = "set dateformat dmy update tbl_stokhareket set fatura_id=@fatura_id where irsaliye_id=@irsaliye_id"
            sorgu.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
            sorgu.Parameters.Add("@irsaliye_id", SqlDbType.Int).Value = txt_int_irsaliye_id.Text
            sorgu.Connection.Open()
            sorgu.ExecuteNonQuery()
            sorgu.Connection.Close()
            faturaaltbasliklariguncelle()

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Inserts the invoice header when txt_int_fatura_id is -1 and otherwise updates it. All totals
    ''' are copied as shown in their text boxes, so they must already be filled before this runs.
    ''' </summary>
    Sub faturakaydet()
        Try

            If txt_int_fatura_id.Text = -1 Then
                Dim sorgu As New SqlCommand
                sorgu.Connection = _database.bag
                ' SCOPE_IDENTITY() after the insert returns the new fatura_id as the scalar result
                ' of the batch.
                sorgu.CommandText = "set dateformat dmy insert into tbl_fatura(faturano,faturalanmadurumu,faturatarihi,faturasaati,vadetarihi,sevktarihi,depogiris_id,cari_id,aciklama,faturaislemturu_id,toplammiktar,toplamtutar,toplamiskonto,toplamaratoplam,
                toplamkdvtutari,geneltoplam) values(@faturano,@faturalanmadurumu,@faturatarihi,@faturasaati,@vadetarihi,@sevktarihi,@depogiris_id,@cari_id,@aciklama,@faturaislemturu_id,@toplammiktar,@toplamtutar,@toplamiskonto,@toplamaratoplam,@toplamkdvtutari,
                @geneltoplam) select SCOPE_IDENTITY()"
                sorgu.Parameters.Add("@faturano", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                sorgu.Parameters.Add("@faturalanmadurumu", SqlDbType.Char).Value = txt_nva_durumu.Text
                sorgu.Parameters.Add("@faturatarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
                sorgu.Parameters.Add("@faturasaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
                sorgu.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = msk_dat_vadetarihi.Text
                sorgu.Parameters.Add("@sevktarihi", SqlDbType.Date).Value = msk_dat_fiilisevktarihi.Text
                sorgu.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                sorgu.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                sorgu.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                sorgu.Parameters.Add("@faturaislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
                sorgu.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                sorgu.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                sorgu.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                sorgu.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                sorgu.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                sorgu.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text

                sorgu.Connection.Open()
                Try
                    ' Writing the new id into the text box is what turns later calls into updates.
                    txt_int_fatura_id.Text = CInt(sorgu.ExecuteScalar())
                Finally
                    sorgu.Connection.Close()
                End Try
            Else
                ' Only the update path clears the warning; the insert path leaves any earlier
                ' message in lbluyari.
                lbluyari.Text = ""

                Dim sorgu As New SqlCommand
                sorgu.Connection = _database.bag
                ' faturalanmadurumu is set only on insert; updates leave that column unchanged.
                sorgu.CommandText = "set dateformat dmy update tbl_fatura set faturano=@faturano,faturatarihi=@faturatarihi,faturasaati=@faturasaati,vadetarihi=@vadetarihi,sevktarihi=@sevktarihi,depogiris_id=@depogiris_id,cari_id=@cari_id,aciklama=@aciklama,
                faturaislemturu_id=@faturaislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam
                where fatura_id=@fatura_id "
                sorgu.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
                sorgu.Parameters.Add("@faturano", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                sorgu.Parameters.Add("@faturatarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
                sorgu.Parameters.Add("@faturasaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
                sorgu.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = msk_dat_vadetarihi.Text
                sorgu.Parameters.Add("@sevktarihi", SqlDbType.Date).Value = msk_dat_fiilisevktarihi.Text
                sorgu.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                sorgu.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                sorgu.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                sorgu.Parameters.Add("@faturaislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
                sorgu.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                sorgu.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                sorgu.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                sorgu.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                sorgu.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                sorgu.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text

                sorgu.Connection.Open()
                Try
                    sorgu.ExecuteNonQuery()
                Finally
                    sorgu.Connection.Close()
                End Try


            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Loads the grid's selected movement from view_stokhareket into the editing controls. A
    ''' selected row with an empty or DBNull id does nothing.
    ''' </summary>
    Sub listebilgileriniaktar()
        Dim id As Integer
        Dim sorgu As String
        Try
            If dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value Is Nothing Or IsDBNull(dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value) = True Then

            Else


                id = dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value
                ' id is an Integer taken from the grid, so the concatenated query holds only a
                ' number.
                sorgu = "select * from view_stokhareket where stokhareket_id=" & id
                dt = _database.oku_tabloya(sorgu)
                dr = dt.Rows(0)
                For Each dr As DataRow In dt.Rows
                    txt_int_stokhareket_id.Text = dr("stokhareket_id").ToString
                    ' Setting the stock id raises txt_int_stok_id_TextChanged, which loads catalog
                    ' values. The lines after it then overwrite unit, currency, price and VAT with
                    ' the saved line's own values, so they must stay below this line.
                    txt_int_stok_id.Text = dr("stok_id").ToString
                    ddl_int_hareket_id.SelectedValue = dr("hareket_id")
                    txt_nva_stokkodu.Text = dr("stokkodu")
                    txt_nva_stokadi.Text = dr("stokadi")
                    txt_int_miktar.Text = dr("miktar")
                    ddl_int_birim_id.SelectedValue = dr("birim_id")
                    ddl_int_parabirimi_id.SelectedValue = dr("parabirimi_id")
                    VatInclusionComboBox.SelectedValue = dr("kdvdahilharic_id")
                    txt_mny_birimfiyat.Text = dr("birimfiyat")
                    txt_mny_tutar.Text = dr("tutar")
                    txt_int_kdv.Text = dr("kdvorani")
                    txt_int_iskonto.Text = dr("indirimorani")
                Next
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try


    End Sub

    ''' <summary>
    ''' Fills the form's lists through doldur and clears any warning left from that.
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
    ''' Starts a new invoice: temizle resets the form and the add button is enabled again.
    ''' </summary>
    Private Sub btnyenifatura_Click(sender As Object, e As EventArgs) Handles btnyenifatura.Click

        temizle()
        lbluyari.Text = ""
        btnstokekle.Enabled = True

    End Sub

    Private Sub txt_nva_barkod_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_barkod.TextChanged
        Try
            ' This event fires on every keystroke. A partial code with no match fails at Rows(0),
            ' and the Catch empties the stock id. The digits-only check keeps the concatenated
            ' query numeric.
            If txt_nva_barkod.Text.Trim() = "" OrElse Not txt_nva_barkod.Text.Trim().All(AddressOf Char.IsDigit) Then Exit Sub
            Dim sorgu As String = "select * from view_stok where barkod=" & txt_nva_barkod.Text
            dtmalzeme = _database.oku_tabloya(sorgu)
            ' With no matching barcode, Rows(0) throws here and the Catch below empties the stock
            ' id.
            drmalzeme = dtmalzeme.Rows(0)
            ' A DBNull cell is not Nothing, so this test passes for any row that is found.
            If drmalzeme("stok_id") IsNot Nothing Then

                ' The loop variable is the drmalzeme field, so after the loop it holds the last
                ' row and the last match sets the stock id.
                For Each Me.drmalzeme In dtmalzeme.Rows


                    ' Setting the stock id raises txt_int_stok_id_TextChanged, which fills in the
                    ' rest of the item fields.
                    txt_int_stok_id.Text = drmalzeme("stok_id")
                Next
            End If

        Catch ex As Exception
            txt_int_stok_id.Text = ""
        End Try




    End Sub


    ''' <summary>
    ''' Fills the item fields from view_stok whenever the stock id text changes. Text that is not an
    ''' integer, such as the empty string the barcode handler writes, is ignored.
    ''' </summary>
    Private Sub txt_int_stok_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stok_id.TextChanged
        Try
            Dim stokId As Integer
            If Not Integer.TryParse(txt_int_stok_id.Text, stokId) Then Exit Sub
            Dim sorgu As String = "select * from view_stok where stok_id=" & stokId
            dtmalzeme = _database.oku_tabloya(sorgu)
            ' When the id has no match, Rows(0) throws and the empty Catch leaves every field as
            ' it was.
            drmalzeme = dtmalzeme.Rows(0)
            If drmalzeme("stok_id") IsNot Nothing Then
                For Each Me.drmalzeme In dtmalzeme.Rows
                    txt_nva_stokkodu.Text = drmalzeme("stokkodu")
                    txt_nva_stokadi.Text = drmalzeme("stokadi")
                    ' Writing the barcode raises the barcode handler, which looks the item up
                    ' again by that barcode.
                    txt_nva_barkod.Text = drmalzeme("barkod")
                    txt_int_kdv.Text = drmalzeme("kdv")
                    ddl_int_birim_id.SelectedValue = drmalzeme("birim_id")
                    ' The price source depends on the invoice type: 2 takes the purchase price and
                    ' currency, 3 the sales price and currency, and 1 clears the price. Any other
                    ' value leaves the price as it was.
                    Select Case ddl_int_faturaislemturu_id.SelectedValue
                        Case 2
                            txt_mny_birimfiyat.Text = drmalzeme("alisfiyati")
                            ddl_int_parabirimi_id.SelectedValue = drmalzeme("alisparabirimi_id")


                        Case 3
                            txt_mny_birimfiyat.Text = drmalzeme("satisfiyati")
                            ddl_int_parabirimi_id.SelectedValue = drmalzeme("satisparabirimi_id")

                        Case 1
                            txt_mny_birimfiyat.Text = ""

                    End Select

                Next
            End If
        Catch ex As Exception
        End Try


    End Sub
End Class
