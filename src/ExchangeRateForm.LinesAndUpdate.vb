' Manages the lines and header of an order form stored in SQL Server. Clicking a grid row loads
' that line and its header into the form's controls, and typing a barcode or stock id pulls stock
' data into the line fields. The buttons delete a line, save or update the header, and relink
' lines to a header. Each database method clears lbluyari first and writes any exception message
' there, and click handlers read that label to decide whether to go on. The shared fields
' _orderDetailTable and _currentRow are overwritten by every read, so they only hold the result of
' the last query.
Imports System.Data.SqlClient

Partial Public Class ExchangeRateForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Deletes the line selected in the grid by its siparisdetay_id, then refreshes the list form's
    ''' header view. A grid with no current row fails on CurrentRow, and that failure, like a
    ''' database error, ends up as text in lbluyari.
    ''' </summary>
    Public Sub stokhareketcikar()
        Try
            lbluyari.Text = ""
            Dim cmt As New SqlCommand
            cmt.Connection = _database.CreateConnectionFromSettings()
            cmt.CommandText = "delete from tbl_siparisdetay where siparisdetay_id=@siparisdetay_id"
            cmt.Parameters.Add("@siparisdetay_id", SqlDbType.Int).Value = dgv_tbl_stokhareket.CurrentRow.Cells("siparisdetay_id").Value
            cmt.Connection.Open()
            ' The inner Try/Finally closes the connection even when the delete fails; the outer
            ' Catch still receives the exception.
            Try
                cmt.ExecuteNonQuery()
            Finally
                cmt.Connection.Close()
            End Try
            frmlstfaturaliste.baslikgoster()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Runs the follow-up steps only when the delete left lbluyari empty, so a failed delete does
    ''' not re-save the header.
    ''' </summary>
    Private Sub btnstokcikar_Click(sender As Object, e As EventArgs) Handles btnstokcikar.Click
        stokhareketcikar()
        If lbluyari.Text <> "" Then Exit Sub
        faturaaltbasliklariguncelle()
        ' Clears the loaded line id before saving the header. faturakaydet keys on
        ' txt_int_siparis_id, not on this field, so the header is updated, not inserted, while an
        ' order is loaded.
        txt_int_stokhareket_id.Text = -1
        faturakaydet()
        stokhareketgösterkdv()
        frmlstfaturaliste.baslikgoster()
    End Sub
    ''' <summary>
    ''' Moves every line whose fatura_id matches txt_int_fatura_id onto the header id held in
    ''' txt_int_siparis_id. Both ids are text and are converted to Int when the command executes, so
    ''' empty or non-numeric text raises an error that lands in lbluyari.
    ''' </summary>
    Public Sub stokhareketguncelle()
        Try
            lbluyari.Text = ""
            Dim cmt As New SqlCommand
            cmt.Connection = _database.CreateConnectionFromSettings()
            cmt.CommandText = "set dateformat dmy update tbl_siparisdetay set siparisbaslik_id=@siparisbaslik_id where fatura_id=@fatura_id"
            cmt.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = txt_int_siparis_id.Text
            cmt.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
            cmt.Connection.Open()
            Try
                cmt.ExecuteNonQuery()
            Finally
                cmt.Connection.Close()
            End Try
            ' Reached only when the update did not throw.
            faturaaltbasliklariguncelle()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Saves the header from the form's controls. The text "-1" in txt_int_siparis_id means no
    ''' header exists yet, so a row is inserted. Any other value is taken as the id of an existing
    ''' row to update.
    ''' </summary>
    Public Sub faturakaydet()
        Try
            ' VB converts the text for this comparison. Empty or non-numeric text throws, and the
            ' message goes to lbluyari without saving.
            If txt_int_siparis_id.Text = -1 Then
                lbluyari.Text = ""
                Dim cmt As New SqlCommand
                cmt.Connection = _database.CreateConnectionFromSettings
                ' SCOPE_IDENTITY in the same batch returns the id generated by this insert, so the
                ' new header id comes back in one round trip.
                cmt.CommandText = "set dateformat dmy insert into tbl_siparisbaslik(siparisno,durumu,siparistarihi,siparissaati,gecerliliktarihi,depogiris_id,cari_id,aciklama,siparisislemturu_id,toplammiktar,toplamtutar,toplamiskonto,toplamaratoplam,
                toplamkdvtutari,geneltoplam) values(@siparisno,@durumu,@siparistarihi,@siparissaati,@gecerliliktarihi,@depogiris_id,@cari_id,@aciklama,@siparisislemturu_id,@toplammiktar,@toplamtutar,@toplamiskonto,@toplamaratoplam,@toplamkdvtutari,
                @geneltoplam) select SCOPE_IDENTITY()"
                cmt.Parameters.Add("@siparisno", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                cmt.Parameters.Add("@durumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
                ' The date, time and money values are passed as text and converted to the declared
                ' SqlDbType when the command executes. A malformed entry makes the call fail
                ' before anything is written.
                cmt.Parameters.Add("@siparistarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
                cmt.Parameters.Add("@siparissaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
                cmt.Parameters.Add("@gecerliliktarihi", SqlDbType.Date).Value = msk_dat_gecerliliktarihi.Text
                cmt.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                cmt.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                cmt.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                cmt.Parameters.Add("@siparisislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
                cmt.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                cmt.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                cmt.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                cmt.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                cmt.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                cmt.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                cmt.Connection.Open()
                Try
                    ' Writing the new id back means the next save from this form takes the update
                    ' branch instead of inserting a second header.
                    txt_int_siparis_id.Text = CInt(cmt.ExecuteScalar())
                Finally
                    cmt.Connection.Close()
                End Try
            Else
                lbluyari.Text = ""
                Dim cmt As New SqlCommand
                cmt.Connection = _database.CreateConnectionFromSettings
                ' Same columns as the insert, keyed by siparisbaslik_id.
                cmt.CommandText = "set dateformat dmy update tbl_siparisbaslik set siparisno=@siparisno,durumu=@durumu,siparistarihi=@siparistarihi,siparissaati=@siparissaati,gecerliliktarihi=@gecerliliktarihi,depogiris_id=@depogiris_id,cari_id=@cari_id,aciklama=@aciklama,
                siparisislemturu_id=@siparisislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam  
                where siparisbaslik_id=@siparisbaslik_id "
                cmt.Parameters.Add("@siparisno", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                cmt.Parameters.Add("@durumu", SqlDbType.Char).Value = txt_nva_durumu.Text
                cmt.Parameters.Add("@siparistarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
                cmt.Parameters.Add("@siparissaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
                cmt.Parameters.Add("@gecerliliktarihi", SqlDbType.Date).Value = msk_dat_gecerliliktarihi.Text
                cmt.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                cmt.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                cmt.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                cmt.Parameters.Add("@siparisislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
                cmt.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                cmt.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                cmt.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                cmt.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                cmt.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                cmt.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                ' The id taken from the text box selects which header row is overwritten.
                cmt.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = txt_int_siparis_id.Text
                cmt.Connection.Open()
                cmt.ExecuteNonQuery()
                cmt.Connection.Close()
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Loads the grid's selected line and then its header into the form. Reading a line and its
    ''' header is two queries against separate views. The second query uses the siparisbaslik_id
    ''' found by the first.
    ''' </summary>
    Public Sub listebilgileriniaktar()
        Try
            ' Guards against the new-row placeholder or an empty cell, where the id is Nothing or
            ' DBNull. With Or, both checks are always evaluated.
            If (Not (dgv_tbl_stokhareket.CurrentRow.Cells("siparisdetay_id").Value Is Nothing Or
IsDBNull(dgv_tbl_stokhareket.CurrentRow.Cells("siparisdetay_id").Value))) Then
                Dim kod As Integer = dgv_tbl_stokhareket.CurrentRow.Cells("siparisdetay_id").Value
                Dim sorgu As String
                ' The id is concatenated into the SQL text, which stays numeric only because kod
                ' is declared Integer.
                sorgu = "set dateformat dmy select * from view_siparisdetay where siparisdetay_id=" & kod & ""
                _orderDetailTable = _database.oku_tabloya(sorgu)
                ' Rows(0) throws when the view returns no row, which the Catch turns into a
                ' message.
                _currentRow = _orderDetailTable.Rows(0)
                For Each dr As DataRow In _orderDetailTable.Rows
                    txt_int_stokhareket_id.Text = dr("siparisdetay_id").ToString
                    txt_int_siparis_id.Text = dr("siparisbaslik_id")
                    ' Setting the stock id raises its TextChanged handler, which fills the unit,
                    ' VAT, price and currency from the stock record. The lines after this one then
                    ' overwrite those with the values stored on the line, so this assignment must
                    ' stay ahead of them.
                    txt_int_stok_id.Text = dr("stok_id").ToString
                    txt_nva_stokkodu.Text = dr("stokkodu")
                    txt_nva_stokadi.Text = dr("stokadi")
                    txt_int_miktar.Text = dr("miktar")
                    ddl_int_birim_id.SelectedValue = dr("birim_id")
                    VatInclusiveDropDown.SelectedValue = dr("kdvdahilharic_id")
                    txt_mny_birimfiyat.Text = dr("birimfiyat")
                    ddl_int_parabirimi_id.SelectedValue = dr("parabirimi_id")
                    txt_mny_tutar.Text = dr("tutar")
                    txt_int_kdv.Text = dr("kdvorani")
                    txt_int_iskonto.Text = dr("indirimorani")
                Next
                ' _currentRow still holds the line row here, so its siparisbaslik_id picks the
                ' header to load.
                sorgu = "set dateformat dmy select * from view_siparisbaslik where siparisbaslik_id=" & _currentRow("siparisbaslik_id").ToString
                ' Overwrites the shared table and row with the header, so later readers of
                ' _currentRow see the header, not the line.
                _orderDetailTable = _database.oku_tabloya(sorgu)
                _currentRow = _orderDetailTable.Rows(0)
                For Each dr As DataRow In _orderDetailTable.Rows
                    txt_int_siparis_id.Text = dr("siparisbaslik_id")
                    txt_int_cari_id.Text = dr("cari_id").ToString
                    txt_nva_faturano.Text = dr("siparisno")
                    msk_dat_faturatarihi.Text = dr("siparistarihi")
                    _database.tarihduzelt(msk_dat_faturatarihi)
                    msk_dat_faturasaati.Text = dr("siparissaati").ToString
                    msk_dat_gecerliliktarihi.Text = dr("gecerliliktarihi")
                    _database.tarihduzelt(msk_dat_gecerliliktarihi)
                    ddl_int_depogiris_id.SelectedValue = dr("depogiris_id")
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
    ''' <summary>
    ''' doldur runs outside the Try, so an exception from it is not caught here.
    ''' </summary>
    Private Sub frmhrkalisfaturasi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        doldur()
        Try
            lbluyari.Text = ""
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub
    ''' <summary>
    ''' Resets the form for a new entry and enables adding lines.
    ''' </summary>
    Private Sub btnyenifatura_Click(sender As Object, e As EventArgs) Handles btnyenifatura.Click
        temizle()
        lbluyari.Text = ""
        btnstokekle.Enabled = True
    End Sub
    Private Sub txt_nva_barkod_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_barkod.TextChanged
        Try
            Dim sorgu As String
            ' This runs on every keystroke. A partial or non-numeric barcode makes Long.Parse
            ' throw, and a barcode with no match makes Rows(0) throw. Either way the Catch
            ' empties the stock id and shows no message.
            sorgu = "select * from view_stok where barkod=" & Long.Parse(txt_nva_barkod.Text)
            dtmalzeme = _database.oku_tabloya(sorgu)
            drmalzeme = dtmalzeme.Rows(0)
            If Not drmalzeme("stok_id") Is Nothing Then
                For Each drmalzeme In dtmalzeme.Rows
                    txt_int_stok_id.Text = drmalzeme("stok_id")
                Next
            End If
        Catch ex As Exception
            txt_int_stok_id.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Fills the line fields from the stock record whenever the stock id text changes. This covers
    ''' typing, the barcode handler and loading a grid row. Setting the barcode here re-enters the
    ''' barcode handler. That handler writes back the same stock id, so TextChanged does not fire
    ''' again and the loop stops.
    ''' </summary>
    Private Sub txt_int_stok_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stok_id.TextChanged
        Try
            Dim sorgu As String
            ' Empty or non-numeric text makes Integer.Parse throw, and an unknown id makes Rows(0)
            ' throw. Both errors show in lbluyari, unlike the barcode handler, which stays silent.
            sorgu = "select * from view_stok where stok_id=" & Integer.Parse(txt_int_stok_id.Text)
            dtmalzeme = _database.oku_tabloya(sorgu)
            drmalzeme = dtmalzeme.Rows(0)
            If Not drmalzeme("stok_id") Is Nothing Then
                For Each drmalzeme In dtmalzeme.Rows
                    txt_nva_stokkodu.Text = drmalzeme("stokkodu")
                    txt_nva_stokadi.Text = drmalzeme("stokadi")
                    txt_nva_barkod.Text = drmalzeme("barkod")
                    txt_int_kdv.Text = drmalzeme("kdv")
                    ddl_int_birim_id.SelectedValue = drmalzeme("birim_id")
                    ' The unit price and its currency depend on the header's process type. Type 2
                    ' takes alisfiyati and alisparabirimi_id, type 3 takes satisfiyati and
                    ' satisparabirimi_id, and type 1 blanks the price. Any other value leaves the
                    ' price and currency as they were.
                    Select Case ddl_int_faturaislemturu_id.SelectedValue
                        Case 2
                            txt_mny_birimfiyat.Text = drmalzeme("alisfiyati")
                            ' Changing the currency selection can raise SelectedIndexChanged on
                            ' the currency list, which starts a rate lookup.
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
        listebilgileriniaktar()
    End Sub

    ''' <summary>
    ''' Refreshes the list form before showing it, then closes this form.
    ''' </summary>
    Private Sub btnfisliste_Click(sender As Object, e As EventArgs) Handles btnfisliste.Click
        frmlstsiparisliste.baslikgoster()
        frmlstsiparisliste.Show()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Writes the header fields over the row whose id is in txt_int_siparis_id. It sends the same
    ''' statement and parameters as the update branch of faturakaydet.
    ''' </summary>
    Public Sub faturaguncelle()
        Try
            lbluyari.Text = ""
            Dim cmt As New SqlCommand
            cmt.Connection = _database.CreateConnectionFromSettings
            cmt.CommandText = "set dateformat dmy update tbl_siparisbaslik set siparisno=@siparisno,durumu=@durumu,siparistarihi=@siparistarihi,siparissaati=@siparissaati,gecerliliktarihi=@gecerliliktarihi,depogiris_id=@depogiris_id,cari_id=@cari_id,aciklama=@aciklama,
                siparisislemturu_id=@siparisislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam 
                where siparisbaslik_id=@siparisbaslik_id "
            cmt.Parameters.Add("@siparisno", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
            cmt.Parameters.Add("@durumu", SqlDbType.Char).Value = txt_nva_durumu.Text
            cmt.Parameters.Add("@siparistarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
            cmt.Parameters.Add("@siparissaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
            cmt.Parameters.Add("@gecerliliktarihi", SqlDbType.Date).Value = msk_dat_gecerliliktarihi.Text
            cmt.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
            cmt.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
            cmt.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
            cmt.Parameters.Add("@siparisislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
            cmt.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
            cmt.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
            cmt.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
            cmt.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
            cmt.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
            cmt.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
            cmt.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = txt_int_siparis_id.Text
            cmt.Connection.Open()
            cmt.ExecuteNonQuery()
            cmt.Connection.Close()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Saves the header, runs the update, and on an empty lbluyari relinks this fatura's lines to
    ''' the header. It then returns to the refreshed list and closes this form.
    ''' </summary>
    Private Sub btnfaturaguncelle_Click(sender As Object, e As EventArgs) Handles btnfaturaguncelle.Click
        faturakaydet()
        faturaguncelle()
        If lbluyari.Text <> "" Then Exit Sub
        stokhareketguncelle()
        frmlstsiparisliste.baslikgoster()
        frmlstsiparisliste.Show()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns the next number for cash movements with kasaislemturu_id 2, found as the highest
    ''' makbuzno plus one. For example, a highest value of 41 yields 42. When no such rows exist,
    ''' MAX returns a single NULL row, so the default of 1 is returned. The function has no As
    ''' clause, so its result is typed Object.
    ''' </summary>
    Function tahsilatmakbuznoolustur()
        Dim toplam As Double = 1
        Try
            Dim sorgu As String = "select max(makbuzno) as makbuzno from tbl_kasahareket where kasaislemturu_id=2"
            _orderDetailTable = _database.oku_tabloya(sorgu)
            _currentRow = _orderDetailTable.Rows(0)
            If Not IsDBNull(_currentRow("makbuzno")) Then
                For Each dr As DataRow In _orderDetailTable.Rows
                    toplam = CDbl(dr("makbuzno")) + 1
                Next
            End If
            Return toplam
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Function
    ''' <summary>
    ''' Each change of the selected currency awaits a rate lookup. Because the handler is Async Sub,
    ''' the change event returns to the UI at the first Await.
    ''' </summary>
    Private Async Sub ddl_int_parabirimi_id_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddl_int_parabirimi_id.SelectedIndexChanged
        Await GetRateAsync()
    End Sub

End Class
