' Saves invoice headers to tbl_fatura and invoice lines to tbl_stokhareket, and fills the line
' fields from view_stok and view_stokhareket. The two save methods insert when their id text box
' holds -1 and update otherwise. A header insert writes the new id from SCOPE_IDENTITY back into
' txt_int_fatura_id, and every line save then stores that id. The form's controls are the shared
' state: ids, prices, rates and totals are read from them and written back to them. Errors go into
' lbluyari instead of being thrown, so callers check that label to decide whether to continue.
Imports System.Data.SqlClient
Partial Public Class RetailInvoiceForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the line being edited to tbl_stokhareket, then calls faturaaltbasliklariguncelle so
    ''' the header totals take in the change. Any failure, such as a non-numeric quantity or price,
    ''' ends in the outer Catch with its message in lbluyari.
    ''' </summary>
    Sub stokhareketekle()
        Try
            ' A line id of -1 means the line has not been stored yet, so it is inserted. Any other
            ' id updates the existing row with that stokhareket_id.
            If txt_int_stokhareket_id.Text = -1 Then




                Dim cmd As New SqlClient.SqlCommand
                ' Each command uses the shared connection _database.bag, opens it just before
                ' running and closes it in a Finally, so the connection is not left open when the
                ' statement fails.
                cmd.Connection = _database.bag
                cmd.CommandText = "set dateformat dmy insert into tbl_stokhareket(stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,hareket_id,tutar,fatura_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar) values 
                (@stok_id,@depocikis_id,@miktar,@birimfiyat,@parabirimi_id,@tlbirimfiyat,@hareket_id,@tutar,@fatura_id,@kdvdahilharic_id,@kdvorani,@indirimorani,@kdvtutari,@indirimtutari,@aratoplamtutari,@geneltutar)"
                cmd.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                cmd.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                cmd.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                cmd.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                cmd.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue
                ' The price is converted by the symbol shown in the currency box. With dolarkuru
                ' at 30, a price of 10 in "$" stores 300 as tlbirimfiyat, and a price in "₺" is
                ' stored unchanged.
                If ddl_int_parabirimi_id.Text = "$" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * dolarkuru
                End If

                If ddl_int_parabirimi_id.Text = "€" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * eurokuru

                End If

                If ddl_int_parabirimi_id.Text = "₺" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text)

                End If

                cmd.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati
                cmd.Parameters.Add("@hareket_id", SqlDbType.Int).Value = ddl_int_hareket_id.SelectedValue
                ' tutarihesapla and indirimhesapla are called again for each parameter that needs
                ' them, so they must return the same result for the same control values.
                cmd.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                cmd.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
                cmd.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = VatIncludedComboBox.SelectedValue
                cmd.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                cmd.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text

                ' kdvtutari holds the computed VAT only for value 2. Value 3 stores 0, so those
                ' lines carry no VAT amount into the totals.
                If VatIncludedComboBox.SelectedValue = 2 Then
                    cmd.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = kdvhesapla()
                End If
                If VatIncludedComboBox.SelectedValue = 3 Then
                    cmd.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                End If

                cmd.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()

                ' The subtotal is amount minus discount. With 2 the grand total adds VAT, so 100 -
                ' 10 + 16.2 gives 106.2; with 3 it stays at 90.
                cmd.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                If VatIncludedComboBox.SelectedValue = 2 Then
                    cmd.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla() + kdvhesapla()
                End If

                If VatIncludedComboBox.SelectedValue = 3 Then
                    cmd.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                End If

                cmd.Connection.Open()
                Try
                    cmd.ExecuteNonQuery()
                Finally
                    cmd.Connection.Close()
                End Try
                ' Refreshing the header totals after the line is written lets the next
                ' faturakaydet store sums that include this line.
                faturaaltbasliklariguncelle()
            Else


                ' The label is cleared before the update, so after this branch any text in
                ' lbluyari comes from this save; btnstokekle_Click relies on that.
                lbluyari.Text = ""
                Dim cmd As New SqlClient.SqlCommand
                cmd.Connection = _database.bag
                cmd.CommandText = "set dateformat dmy update tbl_stokhareket set stok_id=@stok_id,depocikis_id=@depocikis_id,miktar=@miktar,birimfiyat=@birimfiyat,parabirimi_id=@parabirimi_id,tlbirimfiyat=@tlbirimfiyat,hareket_id=@hareket_id,tutar=@tutar,fatura_id=@fatura_id,kdvdahilharic_id=@kdvdahilharic_id,kdvorani=@kdvorani,
                indirimorani=@indirimorani,kdvtutari=@kdvtutari,indirimtutari=@indirimtutari,aratoplamtutari=@aratoplamtutari,geneltutar=@geneltutar where stokhareket_id=@stokhareket_id "
                ' The WHERE clause matches on this id, so an id that no longer exists updates no
                ' row and raises no error.
                cmd.Parameters.Add("@stokhareket_id", SqlDbType.Int).Value = txt_int_stokhareket_id.Text
                cmd.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                cmd.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                cmd.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                cmd.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                cmd.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue

                If ddl_int_parabirimi_id.Text = "$" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * dolarkuru
                End If

                If ddl_int_parabirimi_id.Text = "€" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * eurokuru

                End If

                If ddl_int_parabirimi_id.Text = "₺" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text)

                End If

                cmd.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati
                cmd.Parameters.Add("@hareket_id", SqlDbType.Int).Value = ddl_int_hareket_id.SelectedValue
                cmd.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                cmd.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
                cmd.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = VatIncludedComboBox.SelectedValue
                cmd.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                cmd.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text

                If VatIncludedComboBox.SelectedValue = 2 Then
                    cmd.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = kdvhesapla()
                End If
                If VatIncludedComboBox.SelectedValue = 3 Then
                    cmd.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                End If

                cmd.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()

                cmd.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                If VatIncludedComboBox.SelectedValue = 2 Then
                    cmd.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla() + kdvhesapla()
                End If

                If VatIncludedComboBox.SelectedValue = 3 Then
                    cmd.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                End If

                cmd.Connection.Open()
                Try
                    cmd.ExecuteNonQuery()
                Finally
                    cmd.Connection.Close()
                End Try
                faturaaltbasliklariguncelle()

            End If
        Catch ex As Exception
            ' The message is shown instead of being rethrown, so the caller continues unless it
            ' checks lbluyari.
            lbluyari.Text = ex.Message.ToString
        End Try


    End Sub

    ''' <summary>
    ''' Adds or updates a line. The invoice header is saved first, then the line, then the header
    ''' again so that it carries the refreshed totals.
    ''' </summary>
    Private Sub btnstokekle_Click(sender As Object, e As EventArgs) Handles btnstokekle.Click
        Try

            ' When verikontrol rejects the input, nothing is saved, but the invoice list below is
            ' still refreshed.
            If verikontrol() = True Then
                ' Saving the header first gives a new invoice its fatura_id, which the stock line
                ' then stores. faturakaydet shows errors in lbluyari instead of throwing, so the
                ' steps below are skipped when a new invoice got no id.
                faturakaydet()
                ' -1 here means the header insert failed, so no line is written with an invalid
                ' invoice id.
                If txt_int_fatura_id.Text <> -1 Then
                    stokhareketekle()
                    ' After an update of an existing line, a message in lbluyari means the save
                    ' failed. The click stops there, so the line id and the form are kept for
                    ' another try.
                    If txt_int_stokhareket_id.Text <> -1 And lbluyari.Text <> "" Then Exit Sub

                    ' Resetting the line id makes the next add insert a new line rather than
                    ' overwrite the one just saved.
                    txt_int_stokhareket_id.Text = -1
                    ' The header now has an id, so this call takes the update path and writes the
                    ' totals left in the text boxes by faturaaltbasliklariguncelle.
                    faturakaydet()
                    stokhareketgösterkdv()
                End If

            End If
            ' Refreshes the headers on the invoice list form so the list shows the new totals.
            frmlstfaturaliste.baslikgoster()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the line selected in dgv_tbl_stokhareket and refreshes the invoice list. Errors are
    ''' left in lbluyari for btnstokcikar_Click to check.
    ''' </summary>
    Sub stokhareketcikar()
        Try
            ' Clearing first means a non-empty label afterwards can only come from this delete.
            lbluyari.Text = ""
            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = _database.bag
            cmd.CommandText = "delete from tbl_stokhareket where stokhareket_id=@stokhareket_id"
            ' With no row selected, CurrentRow is Nothing, so this throws and the message lands in
            ' lbluyari.
            cmd.Parameters.Add("@stokhareket_id", SqlDbType.Int).Value = dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value
            cmd.Connection.Open()
            Try
                cmd.ExecuteNonQuery()
            Finally
                cmd.Connection.Close()
            End Try

            frmlstfaturaliste.baslikgoster()
        Catch ex As Exception

            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Order matters. The line is deleted, the totals are refreshed, and the line id is reset so
    ''' the next add inserts. Then the header is saved and the line grid is refreshed. A failed
    ''' delete leaves its message in lbluyari and stops the click there.
    ''' </summary>
    Private Sub btnstokcikar_Click(sender As Object, e As EventArgs) Handles btnstokcikar.Click
        stokhareketcikar()
        If lbluyari.Text <> "" Then Exit Sub
        faturaaltbasliklariguncelle()
        txt_int_stokhareket_id.Text = -1
        faturakaydet()
        stokhareketgösterkdv()


        frmlstfaturaliste.baslikgoster()
    End Sub

    ''' <summary>
    ''' Moves every line that carries the form's fis_id onto the current invoice in one statement.
    ''' If three lines have fis_id 5, all three get the current fatura_id, and the header totals are
    ''' then refreshed.
    ''' </summary>
    Sub stokhareketguncelle()
        Try
            lbluyari.Text = ""
            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = _database.bag
            cmd.CommandText = "set dateformat dmy update tbl_stokhareket set fatura_id=@fatura_id where fis_id=@fis_id"
            cmd.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
            cmd.Parameters.Add("@fis_id", SqlDbType.Int).Value = txt_int_fis_id.Text
            ' Open and Close are not in a Try/Finally here, so a failing update reaches the Catch
            ' without running the Close.
            cmd.Connection.Open()
            cmd.ExecuteNonQuery()
            cmd.Connection.Close()
            faturaaltbasliklariguncelle()
        Catch ex As Exception

            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as stokhareketguncelle, but selects the lines by irsaliye_id, so every
    ''' line of that document is attached to the current invoice.
    ''' </summary>
    Sub stokhareketirsaliyeguncelle()
        Try
            lbluyari.Text = ""
            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = _database.bag
            cmd.CommandText = "set dateformat dmy update tbl_stokhareket set fatura_id=@fatura_id where irsaliye_id=@irsaliye_id"
            cmd.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
            cmd.Parameters.Add("@irsaliye_id", SqlDbType.Int).Value = txt_int_irsaliye_id.Text
            cmd.Connection.Open()
            cmd.ExecuteNonQuery()
            cmd.Connection.Close()
            faturaaltbasliklariguncelle()
        Catch ex As Exception

            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Saves the header. With id -1 it inserts and reads back the new id; otherwise it updates the
    ''' row with that id. Failures go to lbluyari and leave txt_int_fatura_id at -1 after a failed
    ''' insert, which callers test.
    ''' </summary>
    Sub faturakaydet()

        Try

            If txt_int_fatura_id.Text = -1 Then
                lbluyari.Text = ""
                Dim cmd As New SqlClient.SqlCommand
                cmd.Connection = _database.bag
                ' The INSERT and the SELECT SCOPE_IDENTITY() are one batch, so the id read back is
                ' the one created by this insert and not one from another session.
                sql = "set dateformat dmy insert into tbl_fatura(faturano,faturalanmadurumu,faturatarihi,faturasaati,vadetarihi,sevktarihi,depocikis_id,cari_id,aciklama,faturaislemturu_id,toplammiktar,toplamtutar,toplamiskonto,toplamaratoplam,
                toplamkdvtutari,geneltoplam) values(@faturano,@faturalanmadurumu,@faturatarihi,@faturasaati,@vadetarihi,@sevktarihi,@depocikis_id,@cari_id,@aciklama,@faturaislemturu_id,@toplammiktar,@toplamtutar,@toplamiskonto,@toplamaratoplam,@toplamkdvtutari,
                @geneltoplam) select SCOPE_IDENTITY()"
                cmd.CommandText = sql
                cmd.Parameters.Add("@faturano", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                ' faturalanmadurumu is written only here. The update branch leaves the stored
                ' value as it is.
                cmd.Parameters.Add("@faturalanmadurumu", SqlDbType.Char).Value = txt_nva_durumu.Text
                cmd.Parameters.Add("@faturatarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
                cmd.Parameters.Add("@faturasaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
                cmd.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = msk_dat_vadetarihi.Text
                cmd.Parameters.Add("@sevktarihi", SqlDbType.Date).Value = msk_dat_fiilisevktarihi.Text
                cmd.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                cmd.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                cmd.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                cmd.Parameters.Add("@faturaislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
                cmd.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                cmd.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                cmd.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                cmd.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                cmd.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                cmd.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                cmd.Connection.Open()
                Try
                    ' SCOPE_IDENTITY returns a numeric value; CInt turns it into the integer shown
                    ' as the invoice id, which later saves then use.
                    txt_int_fatura_id.Text = CInt(cmd.ExecuteScalar())
                Finally
                    cmd.Connection.Close()
                End Try
            Else

                lbluyari.Text = ""
                Dim cmd As New SqlClient.SqlCommand
                cmd.Connection = _database.bag
                ' Every total is copied from the text boxes, so they must already hold the
                ' refreshed sums when this runs.
                cmd.CommandText = "set dateformat dmy update tbl_fatura set faturano=@faturano,faturatarihi=@faturatarihi,faturasaati=@faturasaati,vadetarihi=@vadetarihi,sevktarihi=@sevktarihi,depocikis_id=@depocikis_id,cari_id=@cari_id,aciklama=@aciklama,
                faturaislemturu_id=@faturaislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam
                where fatura_id=@fatura_id "
                cmd.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
                cmd.Parameters.Add("@faturano", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                cmd.Parameters.Add("@faturatarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
                cmd.Parameters.Add("@faturasaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
                cmd.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = msk_dat_vadetarihi.Text
                cmd.Parameters.Add("@sevktarihi", SqlDbType.Date).Value = msk_dat_fiilisevktarihi.Text
                cmd.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                cmd.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                cmd.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                cmd.Parameters.Add("@faturaislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
                cmd.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                cmd.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                cmd.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                cmd.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                cmd.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                cmd.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text

                cmd.Connection.Open()
                Try
                    cmd.ExecuteNonQuery()
                Finally
                    cmd.Connection.Close()
                End Try

            End If
        Catch ex As Exception

            lbluyari.Text = ex.Message
        End Try


    End Sub


    ''' <summary>
    ''' Loads the line selected in the grid into the edit fields, so that a later save updates that
    ''' line instead of inserting a new one.
    ''' </summary>
    Sub listebilgileriniaktar()
        Try
            ' An empty or new grid row has no id, so nothing is loaded and the fields stay as they
            ' were.
            If dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value Is Nothing Or IsDBNull(dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value) Then

            Else
                Dim IDNO As Integer = dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value
                ' IDNO is an Integer, so only digits go into the query text.
                Dim sql As String = "select * from view_stokhareket where stokhareket_id=" & IDNO
                _itemTable = _database.oku_tabloya(sql)
                ' When no row matches, Rows(0) throws and the message goes to lbluyari.
                _currentRow = _itemTable.Rows(0)

                For Each dr As DataRow In _itemTable.Rows
                    ' Setting the real line id switches the next stokhareketekle call from insert
                    ' to update.
                    txt_int_stokhareket_id.Text = dr("stokhareket_id").ToString
                    ' Setting stok_id fires txt_int_stok_id_TextChanged, which fills catalog
                    ' defaults. The assignments after it then overwrite those defaults with the
                    ' saved line's own code, name, unit, price, currency and rates.
                    txt_int_stok_id.Text = dr("stok_id").ToString

                    ddl_int_hareket_id.SelectedValue = dr("hareket_id")
                    txt_nva_stokkodu.Text = dr("stokkodu")
                    txt_nva_stokadi.Text = dr("stokadi")

                    txt_int_miktar.Text = dr("miktar")
                    ddl_int_birim_id.SelectedValue = dr("birim_id")
                    VatIncludedComboBox.SelectedValue = dr("kdvdahilharic_id")
                    ddl_int_parabirimi_id.SelectedValue = dr("parabirimi_id")
                    txt_mny_birimfiyat.Text = dr("birimfiyat")
                    txt_mny_tutar.Text = dr("tutar")
                    txt_int_kdv.Text = dr("kdvorani")
                    txt_int_iskonto.Text = dr("indirimorani")

                Next dr
            End If

        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Fills the form's lists and images when it opens, then clears the warning label. A failure
    ''' only shows its message.
    ''' </summary>
    Private Sub frmhrkalisfaturasi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            doldur()
            VeritabanindanResimleriGetir()
            lbluyari.Text = ""
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try

    End Sub


    ''' <summary>
    ''' Clears the form for a new invoice, sets up a new invoice number and enables adding lines.
    ''' </summary>
    Private Sub btnyenifatura_Click(sender As Object, e As EventArgs) Handles btnyenifatura.Click
        temizle()

        faturanoolustur()
        lbluyari.Text = ""
        ' The add button is enabled here again, so a new invoice can take lines whatever its state
        ' was before.
        btnstokekle.Enabled = True
    End Sub


    ''' <summary>
    ''' Looks up the typed barcode and puts the matching stock id into txt_int_stok_id, which in
    ''' turn fills the product fields through that box's TextChanged handler.
    ''' </summary>
    Private Sub txt_nva_barkod_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_barkod.TextChanged

        Try

            Dim Sql As String
            Dim barkod As Long
            ' Text that does not parse as a Long, such as partial or empty input, leaves the
            ' fields unchanged. Parsing also means only digits reach the query.
            If Not Long.TryParse(txt_nva_barkod.Text, barkod) Then Exit Sub


            Sql = "select * from view_stok where barkod=" & barkod
            dtmalzeme = _database.oku_tabloya(Sql)
            ' When no product has this barcode, Rows(0) throws and the Catch empties the
            ' stock id. DBNull is not Nothing, so the check below passes for any row that
            ' is found.
            drmalzeme = dtmalzeme.Rows(0)
            If Not (drmalzeme("stok_id")) Is Nothing Then

                ' The loop writes each matching row in turn, so when several stocks share a
                ' barcode the last row's id stays.
                For Each drmalzeme In dtmalzeme.Rows
                    txt_int_stok_id.Text = drmalzeme("stok_id")

                Next
            End If
        Catch
            txt_int_stok_id.Text = ""
        End Try


    End Sub

    ''' <summary>
    ''' Fills code, name, barcode, VAT rate, unit and, by invoice type, price and currency from the
    ''' stock catalog when the stock id changes.
    ''' </summary>
    Private Sub txt_int_stok_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stok_id.TextChanged
        Try

            Dim Sql As String
            Dim stokId As Integer
            ' Text that does not parse as an Integer, for example the empty string set by the
            ' barcode handler, stops here and leaves the fields as they are.
            If Not Integer.TryParse(txt_int_stok_id.Text, stokId) Then Exit Sub

            Sql = "select * from view_stok where stok_id=" & stokId
            dtmalzeme = _database.oku_tabloya(Sql)
            drmalzeme = dtmalzeme.Rows(0)
            If Not (drmalzeme("stok_id")) Is Nothing Then

                For Each drmalzeme In dtmalzeme.Rows


                    txt_nva_stokkodu.Text = drmalzeme("stokkodu")
                    txt_nva_stokadi.Text = drmalzeme("stokadi")
                    ' Setting the barcode fires txt_nva_barkod_TextChanged, which looks the
                    ' barcode up and writes a stok_id back. When that id is the same, the text
                    ' does not change and this handler does not run again.
                    txt_nva_barkod.Text = drmalzeme("barkod")
                    txt_int_kdv.Text = drmalzeme("kdv")
                    ddl_int_birim_id.SelectedValue = drmalzeme("birim_id")
                    ' Type 2 takes alisfiyati with alisparabirimi_id, and type 3 takes satisfiyati
                    ' with satisparabirimi_id. Any other value leaves the price and currency
                    ' unchanged.
                    Select Case ddl_int_faturaislemturu_id.SelectedValue  'burda işlemturu alış ve satış nı kontrol ediyor 
                        Case 2
                            txt_mny_birimfiyat.Text = drmalzeme("alisfiyati")
                            ddl_int_parabirimi_id.SelectedValue = drmalzeme("alisparabirimi_id")


                        Case 3
                            txt_mny_birimfiyat.Text = drmalzeme("satisfiyati")
                            ddl_int_parabirimi_id.SelectedValue = drmalzeme("satisparabirimi_id")

                        Case 1
                            ' Type 1 empties the price, so it has to be typed in by hand before
                            ' saving.
                            txt_mny_birimfiyat.Text = ""

                    End Select

                Next
            End If
        Catch
        End Try
    End Sub
End Class
