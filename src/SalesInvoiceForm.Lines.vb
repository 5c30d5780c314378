' Saves, removes and loads the stock-movement lines of a sales invoice, and keeps the invoice
' header row in step with them. To add a line, the code first saves the header through
' faturakaydet. That call inserts the header and captures its new identity when txt_int_fatura_id
' holds -1, and updates it otherwise. The line is then inserted into or updated in tbl_stokhareket
' by the same -1 rule on txt_int_stokhareket_id, and the header is saved again. These two id text
' boxes are the shared state that picks insert or update. lbluyari also acts as the error flag:
' the routines catch their exceptions, write the message there, and the click handlers check it
' before going on.
Imports System.Data.SqlClient

Partial Public Class SalesInvoiceForm
    Inherits Form

    ''' <summary>
    ''' Writes the line in the editor to tbl_stokhareket. It inserts when txt_int_stokhareket_id is
    ''' -1, which marks a new line, and otherwise updates the row with that id. Both branches build
    ''' the same money fields from the helper calculations.
    ''' </summary>
    Sub stokhareketekle()
        Try
            ' The Text is compared with -1 through Visual Basic's implicit string-to-number
            ' conversion, so a non-numeric id throws and ends up in the Catch at the bottom.
            If txt_int_stokhareket_id.Text = -1 Then

                Dim komut As New SqlCommand()

                komut.Connection = vtb.bag()
                komut.CommandText = "set dateformat dmy insert into tbl_stokhareket(stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,hareket_id,tutar,fatura_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar) values 
                (@stok_id,@depocikis_id,@miktar,@birimfiyat,@parabirimi_id,@tlbirimfiyat,@hareket_id,@tutar,@fatura_id,@kdvdahilharic_id,@kdvorani,@indirimorani,@kdvtutari,@indirimtutari,@aratoplamtutari,@geneltutar)"
                komut.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                komut.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                komut.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                komut.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                komut.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue
                ' Converts the unit price to lira for tlbirimfiyat, chosen by the currency symbol
                ' shown in the drop-down. For example, a price of 10 with "$" and dolarkuru
                ' holding 30 gives 300. If the symbol matches none of the three, birimfiyati keeps
                ' whatever value it already held.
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
                komut.Parameters.Add("@hareket_id", SqlDbType.Int).Value = ddl_int_hareket_id.SelectedValue
                komut.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                komut.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
                komut.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = ddl_int_kdvdahilharic_id.SelectedValue
                komut.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                komut.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text
                ' @kdvtutari is declared only when the VAT mode is 2 (VAT computed by kdvhesapla)
                ' or 3 (stored as 0). For any other value the statement references an undeclared
                ' parameter, so SQL Server rejects it and the Catch reports the message.
                If ddl_int_kdvdahilharic_id.SelectedValue = 2 Then
                    komut.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = kdvhesapla()
                End If
                If ddl_int_kdvdahilharic_id.SelectedValue = 3 Then
                    komut.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                End If
                komut.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                ' The subtotal is the amount minus the discount, for example 1000 - 100 = 900.
                komut.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                ' With value 2 the VAT is added, e.g. 900 + 162 = 1062; with value 3 the grand
                ' total equals the subtotal.
                If ddl_int_kdvdahilharic_id.SelectedValue = 2 Then
                    komut.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla() + kdvhesapla()
                End If
                If ddl_int_kdvdahilharic_id.SelectedValue = 3 Then
                    komut.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                End If
                ' The Finally closes the connection even when the insert throws, and the exception
                ' then reaches the outer Catch.
                Try
                    komut.Connection.Open()
                    komut.ExecuteNonQuery()
                Finally
                    komut.Connection.Close()
                End Try
                ' faturaaltbasliklariguncelle runs only after a successful write, because any
                ' exception above jumps straight to the Catch.
                faturaaltbasliklariguncelle()
            Else
                ' Unlike the insert branch, this branch clears the warning first. That matters
                ' because the add handler treats a non-empty lbluyari after an update as a
                ' failure.
                lbluyari.Text = ""

                Dim komut As New SqlCommand()

                komut.Connection = vtb.bag()
                komut.CommandText = "set dateformat dmy update tbl_stokhareket set stok_id=@stok_id,depocikis_id=@depocikis_id,miktar=@miktar,birimfiyat=@birimfiyat,parabirimi_id=@parabirimi_id,tlbirimfiyat=@tlbirimfiyat,hareket_id=@hareket_id,tutar=@tutar,fatura_id=@fatura_id,kdvdahilharic_id=@kdvdahilharic_id,kdvorani=@kdvorani,
                indirimorani=@indirimorani,kdvtutari=@kdvtutari,indirimtutari=@indirimtutari,aratoplamtutari=@aratoplamtutari,geneltutar=@geneltutar where stokhareket_id=@stokhareket_id "
                ' stokhareket_id selects the row being edited. The other parameters mirror the
                ' insert branch, including the same currency conversion and the same VAT-mode
                ' branches.
                komut.Parameters.Add("@stokhareket_id", SqlDbType.Int).Value = txt_int_stokhareket_id.Text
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
                komut.Parameters.Add("@hareket_id", SqlDbType.Int).Value = ddl_int_hareket_id.SelectedValue
                komut.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                komut.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
                komut.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = ddl_int_kdvdahilharic_id.SelectedValue
                komut.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                komut.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text
                If ddl_int_kdvdahilharic_id.SelectedValue = 2 Then
                    komut.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = kdvhesapla()
                End If
                If ddl_int_kdvdahilharic_id.SelectedValue = 3 Then
                    komut.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                End If
                komut.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                komut.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                If ddl_int_kdvdahilharic_id.SelectedValue = 2 Then
                    komut.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla() + kdvhesapla()
                End If
                If ddl_int_kdvdahilharic_id.SelectedValue = 3 Then
                    komut.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                End If
                komut.Connection.Open()
                komut.ExecuteNonQuery()
                komut.Connection.Close()
                faturaaltbasliklariguncelle()

            End If
        Catch ex As Exception
            ' The error is shown to the user and not rethrown, so callers learn of it only through
            ' lbluyari.
            lbluyari.Text = ex.Message.ToString()
        End Try
    End Sub

    ''' <summary>
    ''' Adds or saves the current line. The order is: validate, save the header so that a fatura_id
    ''' exists, save the line, reset the editor to new-line mode, save the header again, then
    ''' refresh the line display.
    ''' </summary>
    Private Sub btnstokekle_Click(sender As Object, e As EventArgs) Handles btnstokekle.Click
        Try
            If verikontrol() = True Then
                faturakaydet()
                ' faturakaydet leaves the id at -1 when its insert fails, so no line is written
                ' without a header row to point to.
                If txt_int_fatura_id.Text = -1 Then Exit Sub
                stokhareketekle()
                ' This stops only when an existing line was being edited and its update set a
                ' message. After an insert the id is still -1, so the flow continues.
                If txt_int_stokhareket_id.Text <> -1 And lbluyari.Text <> "" Then Exit Sub
                ' Setting -1 makes the next stokhareketekle call insert a fresh line instead of
                ' overwriting the one just saved.
                txt_int_stokhareket_id.Text = -1
                ' This second call takes the update branch, because fatura_id now holds the saved
                ' id. It writes the header text boxes as they stand after the line was saved.
                faturakaydet()
                stokhareketgösterkdv()
            End If
            ' The invoice list form's headers are refreshed even when verikontrol returns False.
            frmlstfaturaliste.baslikgoster()

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the stock-movement row selected in the grid, using the stokhareket_id cell of the
    ''' current row.
    ''' </summary>
    Sub stokhareketcikar()
        Try
            lbluyari.Text = ""


            Dim komut As New SqlCommand()

            komut.Connection = vtb.bag()
            komut.CommandText = "delete from tbl_stokhareket where stokhareket_id=@stokhareket_id"
            ' With no current row, CurrentRow is Nothing. Reading its cells then throws, and the
            ' message lands in lbluyari.
            komut.Parameters.Add("@stokhareket_id", SqlDbType.Int).Value = dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value
            Try
                komut.Connection.Open()
                komut.ExecuteNonQuery()
            Finally
                komut.Connection.Close()
            End Try
            ' Runs only after the delete succeeded, since a failure jumps to the Catch.
            frmlstfaturaliste.baslikgoster()


        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected line, then brings the header and the display back in line, mirroring
    ''' the tail of the add handler.
    ''' </summary>
    Private Sub btnstokcikar_Click(sender As Object, e As EventArgs) Handles btnstokcikar.Click
        stokhareketcikar()
        ' stokhareketcikar clears lbluyari before deleting, so a non-empty label here means that
        ' delete failed, not an earlier message.
        If lbluyari.Text <> "" Then Exit Sub
        faturaaltbasliklariguncelle()
        ' This returns the editor to new-line mode so that a later save cannot update the deleted
        ' id.
        txt_int_stokhareket_id.Text = -1
        ' If fatura_id is still -1, this call inserts a new header. Otherwise it updates the
        ' existing one.
        faturakaydet()
        stokhareketgösterkdv()
        frmlstfaturaliste.baslikgoster()
    End Sub

    ''' <summary>
    ''' Moves every stock-movement row of the fis in txt_int_fis_id onto the invoice in
    ''' txt_int_fatura_id, then runs faturaaltbasliklariguncelle. One statement can reassign many
    ''' rows, or none if no row has that fis_id.
    ''' </summary>
    Sub stokhareketguncelle()
        Try
            lbluyari.Text = ""

            Dim komut As New SqlCommand()

            komut.Connection = vtb.bag()
            komut.CommandText = "set dateformat dmy update tbl_stokhareket set fatura_id=@fatura_id where fis_id=@fis_id"
            komut.Parameters.Add("@fis_id", SqlDbType.Int).Value = txt_int_fis_id.Text
            komut.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
            komut.Connection.Open()
            komut.ExecuteNonQuery()
            komut.Connection.Close()
            faturaaltbasliklariguncelle()

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Saves the invoice header. When txt_int_fatura_id is -1 it inserts the header and stores the
    ''' new identity back into that box. Otherwise it updates the row with that id.
    ''' </summary>
    Sub faturakaydet()
        Try
            If txt_int_fatura_id.Text = -1 Then
                lbluyari.Text = ""

                Dim komut As New SqlCommand()

                komut.Connection = vtb.bag()
                ' After the insert, "select SCOPE_IDENTITY()" returns the identity created in this
                ' batch. ExecuteScalar reads that value as the first column of the first row.
                komut.CommandText = "set dateformat dmy insert into tbl_fatura(faturano,faturalanmadurumu,faturatarihi,faturasaati,vadetarihi,sevktarihi,depocikis_id,cari_id,aciklama,faturaislemturu_id,toplammiktar,toplamtutar,toplamiskonto,toplamaratoplam,
                toplamkdvtutari,geneltoplam) values(@faturano,@faturalanmadurumu,@faturatarihi,@faturasaati,@vadetarihi,@sevktarihi,@depocikis_id,@cari_id,@aciklama,@faturaislemturu_id,@toplammiktar,@toplamtutar,@toplamiskonto,@toplamaratoplam,@toplamkdvtutari,
                @geneltoplam) select SCOPE_IDENTITY()"
                komut.Parameters.Add("@faturano", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                komut.Parameters.Add("@faturalanmadurumu", SqlDbType.Char).Value = txt_nva_durumu.Text
                komut.Parameters.Add("@faturatarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
                komut.Parameters.Add("@faturasaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
                komut.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = msk_dat_vadetarihi.Text
                komut.Parameters.Add("@sevktarihi", SqlDbType.Date).Value = msk_dat_fiilisevktarihi.Text
                komut.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                komut.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                komut.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                komut.Parameters.Add("@faturaislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
                komut.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                komut.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                komut.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                komut.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                komut.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                komut.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                Try
                    komut.Connection.Open()

                    ' SCOPE_IDENTITY yields a decimal, which CInt converts. If the insert throws,
                    ' this assignment never runs and the id stays -1, which callers check.
                    txt_int_fatura_id.Text = CInt(komut.ExecuteScalar)
                Finally
                    komut.Connection.Close()
                End Try
            Else
                lbluyari.Text = ""

                Dim komut As New SqlCommand()

                komut.Connection = vtb.bag()
                ' This update leaves faturalanmadurumu untouched, so that field is written only
                ' when the header is first inserted.
                komut.CommandText = "set dateformat dmy update tbl_fatura set faturano=@faturano,faturatarihi=@faturatarihi,faturasaati=@faturasaati,vadetarihi=@vadetarihi,sevktarihi=@sevktarihi,depocikis_id=@depocikis_id,cari_id=@cari_id,aciklama=@aciklama,
                faturaislemturu_id=@faturaislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam where fatura_id=@fatura_id "
                komut.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
                komut.Parameters.Add("@faturano", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                komut.Parameters.Add("@faturatarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
                komut.Parameters.Add("@faturasaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
                komut.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = msk_dat_vadetarihi.Text
                komut.Parameters.Add("@sevktarihi", SqlDbType.Date).Value = msk_dat_fiilisevktarihi.Text
                komut.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                komut.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                komut.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                komut.Parameters.Add("@faturaislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
                komut.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                komut.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                komut.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                komut.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                komut.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                komut.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                komut.Connection.Open()
                komut.ExecuteNonQuery()
                komut.Connection.Close()

            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Loads the stock-movement line selected in the grid into the editor. It also puts the
    ''' existing stokhareket_id into the id box, so a later save updates that row instead of
    ''' inserting.
    ''' </summary>
    Sub listebilgileriniaktar()
        Try
            ' Rows without an id, Nothing or DBNull, leave the editor unchanged. Or evaluates both
            ' tests, which is harmless here because IsDBNull(Nothing) is False.
            If dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value Is Nothing Or IsDBNull(dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value) Then

            Else

                ' The id is an Integer before being concatenated, so the query text contains only
                ' digits.
                Dim stokhareket_id As Integer = dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value
                Dim sorgu As String = "set dateformat dmy select * from view_stokhareket where stokhareket_id=" & stokhareket_id
                dt = vtb.oku_tabloya(sorgu)
                ' Rows(0) throws when the view returns no row, and that error is reported through
                ' lbluyari. The loop below declares its own dr, separate from the field assigned
                ' here.
                dr = dt.Rows(0)
                For Each dr As DataRow In dt.Rows
                    ' Text fields receive the DataRow values by implicit conversion, so a DBNull
                    ' in a column without ToString throws and stops the copy partway.
                    txt_int_stokhareket_id.Text = dr("stokhareket_id").ToString
                    txt_int_stok_id.Text = dr("stok_id").ToString
                    ddl_int_hareket_id.SelectedValue = dr("hareket_id")
                    txt_nva_stokkodu.Text = dr("stokkodu")
                    txt_nva_stokadi.Text = dr("stokadi")
                    txt_int_miktar.Text = dr("miktar")
                    ddl_int_birim_id.SelectedValue = dr("birim_id")
                    ddl_int_kdvdahilharic_id.SelectedValue = dr("kdvdahilharic_id")
                    txt_mny_birimfiyat.Text = dr("birimfiyat")
                    ddl_int_parabirimi_id.SelectedValue = dr("parabirimi_id")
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
    ''' Fills the editor from an order-detail row in the grid, then fills the invoice header from
    ''' that order's header. This lets an order line be turned into an invoice line.
    ''' </summary>
    Sub listebilgileriniaktarsiparis()
        Try
            ' There is no Nothing or DBNull check here, so an empty cell fails the Integer
            ' conversion and is reported through lbluyari.
            Dim siparisdetay_id As Integer = dgv_tbl_stokhareket.CurrentRow.Cells("siparisdetay_id").Value
            Dim sorgu As String = "set dateformat dmy select * from view_siparisdetay where siparisdetay_id=" & siparisdetay_id
            dt = vtb.oku_tabloya(sorgu)
            dr = dt.Rows(0)
            For Each dr As DataRow In dt.Rows
                ' -1 means stokhareketekle will insert this order line as a new stock movement
                ' instead of updating an existing one.
                txt_int_stokhareket_id.Text = -1
                txt_int_siparis_id.Text = dr("siparisbaslik_id")
                txt_int_stok_id.Text = dr("stok_id").ToString
                txt_nva_stokkodu.Text = dr("stokkodu")
                txt_nva_stokadi.Text = dr("stokadi")
                txt_int_miktar.Text = dr("miktar")
                ddl_int_birim_id.SelectedValue = dr("birim_id")
                ddl_int_kdvdahilharic_id.SelectedValue = dr("kdvdahilharic_id")
                txt_mny_birimfiyat.Text = dr("birimfiyat")
                txt_mny_tutar.Text = dr("tutar")
                txt_int_kdv.Text = dr("kdvorani")
                txt_int_iskonto.Text = dr("indirimorani")


            Next
            ' dr here is the field set at Rows(0) above, not the loop variable. The order header
            ' is therefore looked up from the first detail row.
            sorgu = "set dateformat dmy select * from view_siparis where siparisbaslik_id=" & dr("siparisbaslik_id").ToString
            dt = vtb.oku_tabloya(sorgu)
            dr = dt.Rows(0)
            For Each dr As DataRow In dt.Rows
                txt_int_siparis_id.Text = dr("siparisbaslik_id")
                txt_int_cari_id.Text = dr("cari_id").ToString
                txt_nva_faturano.Text = dr("siparisno")
                ' The invoice takes the order's date and number, and tarihduzelt is then applied
                ' to the date box.
                msk_dat_faturatarihi.Text = dr("siparistarihi")
                vtb.tarihduzelt(msk_dat_faturatarihi)
                msk_dat_faturasaati.Text = dr("siparissaati").ToString
                ddl_int_depocikis_id.SelectedValue = dr("depocikis_id")
                ddl_int_faturaislemturu_id.SelectedValue = dr("siparisislemturu_id")
                txt_mny_toplamtutar.Text = dr("toplamtutar")
                txt_mny_toplamiskonto.Text = dr("toplamiskonto")
                txt_mny_toplamaratoplam.Text = dr("toplamaratoplam")
                txt_mny_toplamkdvtutari.Text = dr("toplamkdvtutari")
                txt_mny_geneltoplam.Text = dr("geneltoplam")
                txt_nva_aciklama.Text = dr("aciklama")
                txt_int_toplammiktar.Text = dr("toplammiktar")

            Next
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    ''' <summary>
    ''' On load the form runs doldur, and any error it throws is shown in lbluyari instead of
    ''' stopping the form.
    ''' </summary>
    Private Sub frmhrkalisfaturasi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            doldur()
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Starts a new invoice: it clears the form through temizle, clears the warning and re-enables
    ''' the add-line button.
    ''' </summary>
    Private Sub btnyenifatura_Click(sender As Object, e As EventArgs) Handles btnyenifatura.Click
        temizle()
        lbluyari.Text = ""
        btnstokekle.Enabled = True

    End Sub
End Class
