' Code-behind for an order entry form that keeps one order header (tbl_siparisbaslik) and its
' detail lines (tbl_siparisdetay) in step with the form's text boxes and grid. The header id lives
' in txt_int_siparis_id: -1 means not yet saved, so faturakaydet inserts and stores the new id,
' and later calls update that row. Adding, removing or reassigning lines always saves the header
' again and reloads the grid afterwards. Errors are caught inside each method and written to
' lbluyari, and callers treat a non-empty lbluyari as failure and stop. Typing a barcode or stock
' id chains TextChanged handlers that fill in the stock details.
Imports System.Data.SqlClient
Partial Public Class ReceivedOrderForm
    Inherits Form

    Private Sub btnstokekle_Click(sender As Object, e As EventArgs) Handles btnstokekle.Click
        Try
            ' The header must exist before a line can be added, so faturakaydet runs first and may
            ' turn the -1 id into a real one.
            If verikontrol() = True Then
                faturakaydet()
                ' The Text is compared with -1 as a number, so "-1" still being there means the
                ' insert did not return an id and no line is written.
                If txt_int_siparis_id.Text = -1 Then Exit Sub
                stokhareketekle()
                ' Stops only when a line id came back and a warning was also set; otherwise the
                ' line id goes back to -1 so the next add counts as a new line.
                If txt_int_stokhareket_id.Text <> -1 And lbluyari.Text <> "" Then Exit Sub
                txt_int_stokhareket_id.Text = -1
                ' Now that the header id is set, this call takes the update branch and saves the
                ' header again after the line change.
                faturakaydet()
                stokhareketgösterkdv()
            End If


        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try

    End Sub


    Public Sub stokhareketcikar()
        Try
            lbluyari.Text = ""
            Dim satirkomut As New SqlCommand
            satirkomut.Connection = _database.bag
            satirkomut.CommandText = "delete from tbl_siparisdetay where siparisdetay_id=@siparisdetay_id"
            ' The row to delete is the grid's current row. With no current row this throws, and
            ' the Catch shows the message.
            satirkomut.Parameters.Add("@siparisdetay_id", SqlDbType.Int).Value = dgv_tbl_stokhareket.CurrentRow.Cells("siparisdetay_id").Value
            satirkomut.Connection.Open()
            Try
                satirkomut.ExecuteNonQuery()
            Finally
                satirkomut.Connection.Close()
            End Try
            ' The list form's header view is reloaded so it matches the deletion.
            frmlstfaturaliste.baslikgoster()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub btnstokcikar_Click(sender As Object, e As EventArgs) Handles btnstokcikar.Click
        ' stokhareketcikar catches its own errors; a failed delete leaves its message and stops here.
        stokhareketcikar()
        If lbluyari.Text <> "" Then Exit Sub
        ' Runs only after a successful delete, before the header is saved again and the grid is
        ' reloaded with stokhareketgösterkdv.
        faturaaltbasliklariguncelle()
        txt_int_stokhareket_id.Text = -1
        faturakaydet()
        stokhareketgösterkdv()
        frmlstfaturaliste.baslikgoster()
    End Sub
    Public Sub stokhareketguncelle()
        Try
            lbluyari.Text = ""
            Dim satirkomut As New SqlCommand
            satirkomut.Connection = _database.bag
            ' Reassigns every detail row carrying the form's fatura_id to the current header id,
            ' so all of them move together.
            satirkomut.CommandText = "set dateformat dmy update tbl_siparisdetay set siparisbaslik_id=@siparisbaslik_id where fatura_id=@fatura_id"
            satirkomut.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = txt_int_siparis_id.Text
            satirkomut.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
            satirkomut.Connection.Open()
            Try
                satirkomut.ExecuteNonQuery()
            Finally
                satirkomut.Connection.Close()
            End Try
            ' faturaaltbasliklariguncelle runs only after the update statement succeeds, because
            ' an exception jumps straight to the Catch.
            faturaaltbasliklariguncelle()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Public Sub faturakaydet()
        Try
            ' The -1 check chooses between insert and update. Text that is not a number makes this
            ' comparison throw, and the message ends up in lbluyari.
            If txt_int_siparis_id.Text = -1 Then
                lbluyari.Text = ""
                Dim baslikkomut As New SqlCommand
                baslikkomut.Connection = _database.bag
                ' SELECT SCOPE_IDENTITY() in the same batch returns the identity created by this
                ' insert, so ExecuteScalar gets the new header id.
                baslikkomut.CommandText = "set dateformat dmy insert into tbl_siparisbaslik(siparisno,durumu,siparistarihi,siparissaati,gecerliliktarihi,depocikis_id,cari_id,aciklama,siparisislemturu_id,toplammiktar,toplamtutar,toplamiskonto,toplamaratoplam,
                toplamkdvtutari,geneltoplam) values(@siparisno,@faturalanmadurumu,@siparistarihi,@siparissaati,@gecerliliktarihi,@depocikis_id,@cari_id,@aciklama,@siparisislemturu_id,@toplammiktar,@toplamtutar,@toplamiskonto,@toplamaratoplam,@toplamkdvtutari,
                @geneltoplam) select SCOPE_IDENTITY()"
                baslikkomut.Parameters.Add("@siparisno", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                baslikkomut.Parameters.Add("@faturalanmadurumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
                ' Date and time parameters get the masked text, and the parameter converts it.
                ' Text that will not convert raises an exception, which the outer Catch shows.
                baslikkomut.Parameters.Add("@siparistarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
                baslikkomut.Parameters.Add("@siparissaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
                baslikkomut.Parameters.Add("@gecerliliktarihi", SqlDbType.Date).Value = msk_dat_gecerliliktarihi.Text
                baslikkomut.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                baslikkomut.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                baslikkomut.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                baslikkomut.Parameters.Add("@siparisislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
                baslikkomut.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                baslikkomut.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                baslikkomut.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                baslikkomut.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                baslikkomut.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                baslikkomut.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                baslikkomut.Connection.Open()
                Try
                    ' Writing the new id back into the text box is what turns later calls into
                    ' updates. For example, -1 becomes the returned identity, such as 57, and the
                    ' next call runs the update with siparisbaslik_id 57.
                    txt_int_siparis_id.Text = CInt(baslikkomut.ExecuteScalar())
                Finally
                    baslikkomut.Connection.Close()
                End Try
            Else
                lbluyari.Text = ""
                Dim baslikkomut As New SqlCommand
                baslikkomut.Connection = _database.bag
                ' Same columns as the insert, keyed by the id already in txt_int_siparis_id.
                baslikkomut.CommandText = "set dateformat dmy update tbl_siparisbaslik set siparisno=@siparisno,durumu=@faturalanmadurumu,siparistarihi=@siparistarihi,siparissaati=@siparissaati,gecerliliktarihi=@gecerliliktarihi,depocikis_id=@depocikis_id,cari_id=@cari_id,aciklama=@aciklama,
                siparisislemturu_id=@siparisislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam  
                where siparisbaslik_id=@siparisbaslik_id "
                baslikkomut.Parameters.Add("@siparisno", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                baslikkomut.Parameters.Add("@faturalanmadurumu", SqlDbType.Char).Value = txt_nva_durumu.Text
                baslikkomut.Parameters.Add("@siparistarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
                baslikkomut.Parameters.Add("@siparissaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
                baslikkomut.Parameters.Add("@gecerliliktarihi", SqlDbType.Date).Value = msk_dat_gecerliliktarihi.Text
                baslikkomut.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                baslikkomut.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                baslikkomut.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                baslikkomut.Parameters.Add("@siparisislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
                baslikkomut.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                baslikkomut.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                baslikkomut.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                baslikkomut.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                baslikkomut.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                baslikkomut.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                baslikkomut.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = txt_int_siparis_id.Text
                baslikkomut.Connection.Open()
                Try
                    baslikkomut.ExecuteNonQuery()
                Finally
                    baslikkomut.Connection.Close()
                End Try
            End If

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    Public Sub listebilgileriniaktar()
        Try
            ' A row with no siparisdetay_id, whether Nothing or DBNull, such as the grid's empty
            ' new row, loads nothing.
            If dgv_tbl_stokhareket.CurrentRow.Cells("siparisdetay_id").Value Is Nothing Or IsDBNull(dgv_tbl_stokhareket.CurrentRow.Cells("siparisdetay_id").Value) = True Then
            Else
                Dim stokhareket_id As Integer = dgv_tbl_stokhareket.CurrentRow.Cells("siparisdetay_id").Value

                ' The id is an Integer, so joining it into the SQL text gives only a number.
                Dim sql As String = "set dateformat dmy select * from view_siparisdetay where siparisdetay_id=" & stokhareket_id
                _itemTable = _database.oku_tabloya(sql)
                ' Rows(0) throws when the view returns no row, which ends up in the Catch.
                ' _itemRow is kept so the header query below can read siparisbaslik_id from it.
                _itemRow = _itemTable.Rows(0)
                For Each dr As DataRow In _itemTable.Rows
                    txt_int_stokhareket_id.Text = (dr("siparisdetay_id").ToString)
                    txt_int_siparis_id.Text = dr("siparisbaslik_id")
                    txt_int_stok_id.Text = (dr("stok_id").ToString)
                    txt_nva_stokkodu.Text = dr("stokkodu")
                    txt_nva_stokadi.Text = dr("stokadi")

                    txt_int_miktar.Text = dr("miktar")
                    ddl_int_birim_id.SelectedValue = dr("birim_id")
                    VatIncludedComboBox.SelectedValue = dr("kdvdahilharic_id")

                    txt_mny_birimfiyat.Text = dr("birimfiyat")
                    ddl_int_parabirimi_id.SelectedValue = dr("parabirimi_id")
                    txt_mny_tutar.Text = dr("tutar")
                    txt_int_kdv.Text = dr("kdvorani")
                    txt_int_iskonto.Text = dr("indirimorani")

                Next
                ' Second step: the header of that line is loaded, and its values overwrite the
                ' header fields on the form.
                sql = "set dateformat dmy select * from view_siparisbaslik where siparisbaslik_id=" & _itemRow("siparisbaslik_id").ToString
                _itemTable = _database.oku_tabloya(sql)
                _itemRow = _itemTable.Rows(0)
                For Each dr As DataRow In _itemTable.Rows
                    txt_int_siparis_id.Text = dr("siparisbaslik_id")
                    txt_int_cari_id.Text = dr("cari_id").ToString

                    txt_nva_faturano.Text = dr("siparisno")
                    msk_dat_faturatarihi.Text = dr("siparistarihi")
                    ' A 9-character day-first date gets a leading "0", giving the 10 characters
                    ' the mask expects.
                    If msk_dat_faturatarihi.Text.Length = 9 Then msk_dat_faturatarihi.Text = "0" & msk_dat_faturatarihi.Text
                    msk_dat_faturasaati.Text = (dr("siparissaati").ToString)
                    msk_dat_gecerliliktarihi.Text = dr("gecerliliktarihi")
                    If msk_dat_gecerliliktarihi.Text.Length = 9 Then msk_dat_gecerliliktarihi.Text = "0" & msk_dat_gecerliliktarihi.Text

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

            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try

    End Sub
    Private Sub frmhrkalisfaturasi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' doldur runs before the Try, so only the label reset is covered by this handler's Catch.
        doldur()
        Try
            lbluyari.Text = ""

        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try

    End Sub

    Private Sub btnyenifatura_Click(sender As Object, e As EventArgs) Handles btnyenifatura.Click
        ' After temizle resets the form, the add button is enabled again for the new order.
        temizle()
        lbluyari.Text = ""
        btnstokekle.Enabled = True
    End Sub


    Private Sub txt_nva_barkod_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_barkod.TextChanged

        Try
            ' CLng puts the barcode into the SQL as a number. Empty or non-numeric text throws
            ' here, and the Catch empties the stock id until a whole barcode is typed.
            Dim sql As String = "select * from view_stok where barkod=" & CLng(txt_nva_barkod.Text)
            dtmalzeme = _database.oku_tabloya(sql)
            drmalzeme = dtmalzeme.Rows(0)
            If drmalzeme("stok_id") Is Nothing Then

            Else
                ' Each row writes stok_id, and the last row wins. Changing txt_int_stok_id raises
                ' its TextChanged, which loads the rest of the stock details.
                For Each drmalzeme In dtmalzeme.Rows
                    txt_int_stok_id.Text = drmalzeme("stok_id")
                Next

            End If
        Catch ex As Exception
            txt_int_stok_id.Text = ""
        End Try
    End Sub

    Private Sub txt_int_stok_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stok_id.TextChanged
        Try
            ' Empty or non-numeric text, for example after the barcode handler clears the stock
            ' id, makes CInt throw, and the message shows in lbluyari.
            Dim sql As String = "select * from view_stok where stok_id=" & CInt(txt_int_stok_id.Text)
            dtmalzeme = _database.oku_tabloya(sql)
            drmalzeme = dtmalzeme.Rows(0)
            If drmalzeme("stok_id") Is Nothing Then

            Else
                For Each drmalzeme In dtmalzeme.Rows
                    txt_nva_stokkodu.Text = drmalzeme("stokkodu")
                    txt_nva_stokadi.Text = drmalzeme("stokadi")
                    ' Setting the barcode raises the barcode handler, which looks the stock up
                    ' again by that barcode.
                    txt_nva_barkod.Text = drmalzeme("barkod")
                    txt_int_kdv.Text = drmalzeme("kdv")
                    ddl_int_birim_id.SelectedValue = drmalzeme("birim_id")

                    ' The transaction type picks the price. 2 takes alisfiyati and its currency, 3
                    ' takes satisfiyati and its currency, and 1 clears the unit price. Any other
                    ' value leaves the price and currency as they were.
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
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    Private Sub txt_int_fatura_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_fatura_id.TextChanged

    End Sub
    Private Sub dgv_tbl_stokhareket_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_stokhareket.CellClick
        ' Any cell click loads the clicked line and its header into the form.
        listebilgileriniaktar()
    End Sub

    Private Sub btnfisliste_Click(sender As Object, e As EventArgs) Handles btnfisliste.Click

        ' The list is reloaded before it is shown, and then this form closes.
        frmlstsiparisliste.baslikgoster()
        frmlstsiparisliste.Show()
        Me.Close()
    End Sub

    Public Sub faturaguncelle()
        Try
            lbluyari.Text = ""
            Dim baslikkomut As New SqlCommand
            baslikkomut.Connection = _database.bag
            ' Updates the header by its current id, with every column taken from the form. It is
            ' the same statement as faturakaydet's update branch, but the status parameter is
            ' named @durumu.
            baslikkomut.CommandText = "set dateformat dmy update tbl_siparisbaslik set siparisno=@siparisno,durumu=@durumu,siparistarihi=@siparistarihi,siparissaati=@siparissaati,gecerliliktarihi=@gecerliliktarihi,depocikis_id=@depocikis_id,cari_id=@cari_id,aciklama=@aciklama,
                siparisislemturu_id=@siparisislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam 
                where siparisbaslik_id=@siparisbaslik_id "
            baslikkomut.Parameters.Add("@siparisno", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
            baslikkomut.Parameters.Add("@durumu", SqlDbType.Char).Value = txt_nva_durumu.Text
            baslikkomut.Parameters.Add("@siparistarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
            baslikkomut.Parameters.Add("@siparissaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
            baslikkomut.Parameters.Add("@gecerliliktarihi", SqlDbType.Date).Value = msk_dat_gecerliliktarihi.Text
            baslikkomut.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
            baslikkomut.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
            baslikkomut.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
            baslikkomut.Parameters.Add("@siparisislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue

            baslikkomut.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text

            baslikkomut.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
            baslikkomut.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
            baslikkomut.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
            baslikkomut.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
            baslikkomut.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
            baslikkomut.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = txt_int_siparis_id.Text
            baslikkomut.Connection.Open()
            baslikkomut.ExecuteNonQuery()
            baslikkomut.Connection.Close()

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub


    Private Sub btnfaturaguncelle_Click(sender As Object, e As EventArgs) Handles btnfaturaguncelle.Click
        ' Each step clears lbluyari and only sets it on error, so checking the label after each
        ' call stops the chain at the first failure. The steps run in order: save the header,
        ' update it, move the lines to it, then go back to the list.
        faturakaydet()
        If lbluyari.Text <> "" Then Return
        faturaguncelle()
        If lbluyari.Text <> "" Then Return
        stokhareketguncelle()
        If lbluyari.Text <> "" Then Return
        frmlstsiparisliste.baslikgoster()
        frmlstsiparisliste.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The next receipt number is the largest makbuzno with kasaislemturu_id 2, plus 1. For
    ''' example, a maximum of 41 gives 42. When no such rows exist, MAX returns DBNull and the
    ''' counter stays 1.
    ''' </summary>
    Function tahsilatmakbuznoolustur()
        Dim sayac As Double = 1
        Try
            Dim sql As String = "select max(makbuzno) as makbuzno from tbl_kasahareket where kasaislemturu_id=2"
            _itemTable = _database.oku_tabloya(sql)
            _itemRow = _itemTable.Rows(0)
            If IsDBNull(_itemRow("makbuzno")) = False Then
                For Each dr As DataRow In _itemTable.Rows
                    ' The aggregate query returns one row, so this loop runs once.
                    sayac = CDbl(dr("makbuzno")) + 1
                Next

            End If

            Return sayac
        Catch ex As Exception
            ' On an exception the message is shown, and the function reaches its end without a
            ' Return.
            lbluyari.Text = ex.Message.ToString
            If ex.Message = "Nesne başvurusu bir nesnenin örneğine ayarlanmadı." Then
            End If

        End Try

    End Function

    Private Async Sub ddl_int_parabirimi_id_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddl_int_parabirimi_id.SelectedIndexChanged

        ' Async Sub lets the handler await GetRateAsync each time the currency selection changes,
        ' without blocking the UI thread.
        Await GetRateAsync()


    End Sub

End Class
