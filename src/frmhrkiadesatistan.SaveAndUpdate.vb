' Saves a return header to tbl_iade, reloads it with its stock-movement lines, and fills line
' fields from stock data. faturakaydet inserts when txt_int_iade_id holds -1 and updates
' otherwise. Writing an id into that box fires its TextChanged handler, which rebinds the lines
' grid. A grid click sends the selected line and its header back into the controls. Typing a
' barcode sets the stock id, whose handler then fills the rest of the line. The controls,
' _resultTable/_resultRow and dtmalzeme/drmalzeme are shared between these methods, so each call
' overwrites what the previous one left there.
Imports System.Data.SqlClient
Partial Public Class frmhrkiadesatistan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to True only inside the Try/Finally in txt_int_stok_id_TextChanged. The Finally clears
    ''' it again even when assigning the barcode throws, so later typed barcodes are still looked
    ''' up.
    ''' </summary>
    Private _barkodaramasiz As Boolean

    ''' <summary>
    ''' Any exception lands in the catch and leaves its message in lbluyari, including a non-numeric
    ''' id that makes CDbl fail. btnfaturaguncelle_Click reads that label to decide whether to go
    ''' on.
    ''' </summary>
    Public Sub faturakaydet()
        Try
            'kaydet AMAC yeni kayit icindir.
            If CDbl(txt_int_iade_id.Text) = -1 Then
                lbluyari.Text = ""
                Dim komutkaydet As New SqlCommand
                komutkaydet.Connection = _database.CreateConnectionFromSettings()
                ' set dateformat dmy makes SQL Server read date strings as day-month-year. The
                ' trailing select SCOPE_IDENTITY() returns the identity of the row inserted in
                ' this scope, which ExecuteScalar reads. odeme_id and odemeturu_id are not part of
                ' this insert.
                komutkaydet.CommandText = "set dateformat dmy insert into tbl_iade(iadeno,iadetarihi,iadesaati,vadetarihi,depogiris_id,cari_id,aciklama,iadeislemturu_id,toplammiktar,toplamtutar,toplamiskonto,toplamaratoplam,
                toplamkdvtutari,geneltoplam) values(@iadeno,@iadetarihi,@iadesaati,@vadetarihi,@depogiris_id,@cari_id,@aciklama,@iadeislemturu_id,@toplammiktar,@toplamtutar,@toplamiskonto,@toplamaratoplam,@toplamkdvtutari,
                @geneltoplam) select SCOPE_IDENTITY()"
                komutkaydet.Parameters.Add("@iadeno", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                ' The date, time and money parameters are given the raw control text. It is
                ' converted to the declared SqlDbType only when the command executes, so malformed
                ' input fails there and is reported through the catch.
                komutkaydet.Parameters.Add("@iadetarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
                komutkaydet.Parameters.Add("@iadesaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
                komutkaydet.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = msk_dat_vadetarihi.Text
                komutkaydet.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                komutkaydet.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                komutkaydet.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                komutkaydet.Parameters.Add("@iadeislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
                komutkaydet.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                komutkaydet.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                komutkaydet.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                komutkaydet.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                komutkaydet.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                komutkaydet.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                ' The connection is opened only after every parameter is built. The Finally closes
                ' it even if the execute throws.
                komutkaydet.Connection.Open()
                Try
                    ' Assigning the new id fires txt_int_fatura_id_TextChanged, which rebinds the
                    ' grid to this return. From then on the id is no longer -1, so later saves
                    ' take the update branch.
                    txt_int_iade_id.Text = CInt(komutkaydet.ExecuteScalar)
                Finally
                    komutkaydet.Connection.Close()
                End Try
            Else
                'başlık,faturalar
                Dim komutguncelle As New SqlCommand
                komutguncelle.Connection = _database.CreateConnectionFromSettings()
                ' Unlike the insert, this also writes odeme_id and odemeturu_id from the payment
                ' combos, keyed on iade_id.
                komutguncelle.CommandText = "set dateformat dmy update tbl_iade set iadeno=@iadeno,iadetarihi=@iadetarihi,iadesaati=@iadesaati,vadetarihi=@vadetarihi,depogiris_id=@depogiris_id,cari_id=@cari_id,aciklama=@aciklama,
            iadeislemturu_id=@iadeislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam,odeme_id=@odeme_id,
            odemeturu_id=@odemeturu_id where iade_id=@iade_id "

                komutguncelle.Parameters.Add("@iadeno", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                komutguncelle.Parameters.Add("@iadetarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
                komutguncelle.Parameters.Add("@iadesaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
                komutguncelle.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = msk_dat_vadetarihi.Text
                komutguncelle.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                komutguncelle.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                komutguncelle.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                komutguncelle.Parameters.Add("@iadeislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
                komutguncelle.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                komutguncelle.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                komutguncelle.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                komutguncelle.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                komutguncelle.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                komutguncelle.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                komutguncelle.Parameters.Add("@odeme_id", SqlDbType.Int).Value = ddl_int_odeme.SelectedValue
                komutguncelle.Parameters.Add("@odemeturu_id", SqlDbType.Int).Value = ddl_int_odemeturu.SelectedValue
                komutguncelle.Parameters.Add("@iade_id", SqlDbType.Int).Value = txt_int_iade_id.Text
                komutguncelle.Connection.Open()
                Try
                    komutguncelle.ExecuteNonQuery()
                Finally
                    komutguncelle.Connection.Close()
                End Try
            End If

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Reads the stokhareket_id of the grid's current row and loads that line from view_stokhareket
    ''' into the line controls. It then uses the line's iade_id to load the header from view_iade.
    ''' Both steps take Rows(0), so a missing row throws and the message ends up in lbluyari.
    ''' </summary>
    Public Sub listebilgileriniaktar()
        'Listeden kayit getir
        'Sorgu ile kayit ara
        'Bulunan kayitlari aktar
        Dim txtsorgu As String
        Dim fatura_id As Integer
        Try
            ' The whole expression is False only when the cell holds a real value, so Nothing or
            ' DBNull skips the load. If there is no current row, the cell access throws and the
            ' catch reports it.
            If (dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value Is Nothing Or IsDBNull(dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value)) = False Then
                'ÜRÜNÜ ALMAK stokhareket_id
                fatura_id = CInt(dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value)
                ' The id has already been converted with CInt, so only an integer literal is
                ' concatenated into the query.
                txtsorgu = "set dateformat dmy select * from view_stokhareket where stokhareket_id=" & fatura_id
                _resultTable = _database.oku_tabloya(txtsorgu)
                ' _resultRow keeps this line row after the loop, because the header query below
                ' takes its iade_id from it.
                _resultRow = _resultTable.Rows(0)
                For Each dr As DataRow In _resultTable.Rows
                    txt_int_stokhareket_id.Text = dr("stokhareket_id").ToString
                    ' TextChanged fires only when the text actually changes. The grid is therefore
                    ' rebound only when the clicked line belongs to a different return than the
                    ' one shown.
                    txt_int_iade_id.Text = dr.Item("iade_id")
                    ' A changed stock id fires txt_int_stok_id_TextChanged, which fills code,
                    ' name, barcode, VAT, unit and price from view_stok. The assignments below
                    ' then put back the values stored on this movement line, so this order keeps
                    ' the line's own figures.
                    txt_int_stok_id.Text = dr("stok_id").ToString
                    ddl_int_hareket_id.SelectedValue = dr.Item("hareket_id")
                    txt_nva_stokkodu.Text = dr.Item("stokkodu")
                    txt_nva_stokadi.Text = dr.Item("stokadi")
                    txt_int_miktar.Text = dr.Item("miktar")
                    ddl_int_birim_id.SelectedValue = dr.Item("birim_id")
                    ddl_int_kdvdahilharic_id.SelectedValue = dr.Item("kdvdahilharic_id")
                    txt_mny_birimfiyat.Text = dr.Item("birimfiyat")
                    ddl_int_parabirimi_id.SelectedValue = dr.Item("parabirimi_id")
                    txt_mny_tutar.Text = dr.Item("tutar")
                    txt_int_kdv.Text = dr.Item("kdvorani")
                    txt_int_iskonto.Text = dr.Item("indirimorani")
                Next
                'FATURA BILGILERI OKUNUYOR.
                txtsorgu = "set dateformat dmy select * from view_iade where iade_id=" & _resultRow("iade_id").ToString
                _resultTable = _database.oku_tabloya(txtsorgu)
                _resultRow = _resultTable.Rows(0)
                For Each dr As DataRow In _resultTable.Rows
                    txt_int_iade_id.Text = dr.Item("iade_id")
                    txt_int_cari_id.Text = dr("cari_id").ToString
                    txt_nva_faturano.Text = dr.Item("iadeno")
                    msk_dat_faturatarihi.Text = dr.Item("iadetarihi")
                    ' tarihduzelt is applied to each date box right after it is filled from the
                    ' row.
                    _database.tarihduzelt(msk_dat_faturatarihi)
                    msk_dat_faturasaati.Text = dr("iadesaati").ToString
                    msk_dat_vadetarihi.Text = dr.Item("vadetarihi")
                    _database.tarihduzelt(msk_dat_vadetarihi)
                    ddl_int_depogiris_id.SelectedValue = dr.Item("depogiris_id")
                    ddl_int_faturaislemturu_id.SelectedValue = dr.Item("iadeislemturu_id")
                    ' Payment id and payment type are only ever written by the update statements,
                    ' so here they come from whatever the last update stored.
                    ddl_int_odeme.SelectedValue = dr.Item("odeme_id")
                    ddl_int_odemeturu.SelectedValue = dr.Item("odemeturu_id")
                    txt_mny_toplamtutar.Text = dr.Item("toplamtutar")
                    txt_mny_toplamiskonto.Text = dr.Item("toplamiskonto")
                    txt_mny_toplamaratoplam.Text = dr.Item("toplamaratoplam")
                    txt_mny_toplamkdvtutari.Text = dr.Item("toplamkdvtutari")
                    txt_mny_geneltoplam.Text = dr.Item("geneltoplam")
                    txt_nva_aciklama.Text = dr.Item("aciklama")
                    txt_int_toplammiktar.Text = dr.Item("toplammiktar")
                Next
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    ''' <summary>
    ''' doldur runs before the warning label is cleared. If it throws, its message stays visible
    ''' instead.
    ''' </summary>
    Private Sub frmhrkalisfaturasi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Call doldur()
            lbluyari.Text = ""
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    ''' <summary>
    ''' temizle resets the form, and adding stock is enabled only after this new-record reset.
    ''' </summary>
    Private Sub btnyenifatura_Click(sender As Object, e As EventArgs) Handles btnyenifatura.Click
        Call temizle()
        lbluyari.Text = ""
        'stok ekle buton aktifligi
        btnstokekle.Enabled = True
    End Sub

    ''' <summary>
    ''' An empty box, or a barcode being written by the stock-id handler, skips the lookup entirely.
    ''' </summary>
    Private Sub txt_nva_barkod_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_barkod.TextChanged
        Dim barkod As String
        Try
            If txt_nva_barkod.Text = "" OrElse _barkodaramasiz Then
            Else
                ' Quotes are doubled so the barcode stays one SQL string literal. The lookup runs
                ' on every text change. An unmatched barcode makes Rows(0) throw, and the catch
                ' empties the stock id.
                barkod = "select * from view_stok where barkod='" & txt_nva_barkod.Text.Replace("'", "''") & "'"
                dtmalzeme = _database.oku_tabloya(barkod)
                drmalzeme = dtmalzeme.Rows(0)
                ' DataRow.Item returns DBNull.Value, not Nothing, for a null column. So for any
                ' found row this test is False and the loop runs; with several matches, the last
                ' row's stok_id is the one left.
                If drmalzeme.Item("stok_id") Is Nothing Then
                Else
                    For Each drmalzeme In dtmalzeme.Rows
                        ' Setting the stock id chains into txt_int_stok_id_TextChanged, which
                        ' fills the remaining line fields for that stock.
                        txt_int_stok_id.Text = drmalzeme.Item("stok_id") 'kullanilmak üzere alindi
                    Next
                End If
            End If
        Catch ex As Exception
            ' Clearing the id fires the stock-id handler with empty text, which does nothing. The
            ' other line fields keep their previous values.
            txt_int_stok_id.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Fills the line fields from view_stok whenever the stock id changes. Non-numeric text makes
    ''' CInt throw, and the empty catch leaves the fields as they were, with no message.
    ''' </summary>
    Private Sub txt_int_stok_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stok_id.TextChanged
        Dim stok_id As String
        Try
            If txt_int_stok_id.Text = "" Then

            Else
                ' CInt checks the text before it is concatenated, so the query only ever receives
                ' an integer.
                stok_id = "select * from view_stok where stok_id=" & CInt(txt_int_stok_id.Text)
                dtmalzeme = _database.oku_tabloya(stok_id)
                drmalzeme = dtmalzeme.Rows(0)
                If drmalzeme.Item("stok_id") Is Nothing Then
                Else
                    For Each drmalzeme In dtmalzeme.Rows
                        txt_nva_stokkodu.Text = drmalzeme.Item("stokkodu") 'kullanilmak üzere alindi
                        txt_nva_stokadi.Text = drmalzeme.Item("stokadi") 'kullanilmak üzere alindi
                        ' Setting the barcode fires txt_nva_barkod_TextChanged, which skips its
                        ' barcode lookup while this value is being shown.
                        _barkodaramasiz = True
                        Try
                            txt_nva_barkod.Text = drmalzeme.Item("barkod") 'kullanilmak üzere alindi
                        Finally
                            _barkodaramasiz = False
                        End Try
                        txt_int_kdv.Text = drmalzeme.Item("kdv") 'kullanilmak üzere alindi
                        ddl_int_birim_id.SelectedValue = drmalzeme.Item("birim_id") 'kullanilmak üzere alindi
                        ' The price source follows the operation type combo. 2 takes the purchase
                        ' price and currency, 3 the sales price and currency, and 1 blanks the
                        ' price. Any other value leaves price and currency as they were.
                        Select Case ddl_int_faturaislemturu_id.SelectedValue
                            Case 2        'alis
                                txt_mny_birimfiyat.Text = drmalzeme.Item("alisfiyati") 'kullanilmak üzere alindi
                                ddl_int_parabirimi_id.SelectedValue = drmalzeme.Item("alisparabirimi_id") 'kullanilmak üzere alindi
                            Case 3        'satis
                                txt_mny_birimfiyat.Text = drmalzeme.Item("satisfiyati") 'kullanilmak üzere alindi
                                ddl_int_parabirimi_id.SelectedValue = drmalzeme.Item("satisparabirimi_id") 'kullanilmak üzere alindi
                            Case 1        'parekende satis
                                txt_mny_birimfiyat.Text = "" 'kullanilmak üzere alindi
                        End Select
                    Next
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Despite its name, this handles txt_int_iade_id and rebinds the lines grid to the return in
    ''' that box. CStr(CInt(...)) forces an integer into the query. For the -1 placeholder it
    ''' queries lines with iade_id -1, and an empty or non-numeric box throws and shows the message.
    ''' </summary>
    Private Sub txt_int_fatura_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_iade_id.TextChanged
        Try
            'Aktif faturaya ait stokları aktarır.
            lbluyari.Text = ""
            Dim stokhareketsorgu As String = "select   " +
" stokhareket_id,iade_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat, parabirimi_id, parabirimi, tlbirimfiyat, tutar, indirimorani, indirimtutari, kdvorani, kdvtutari, geneltutar " +
" from view_stokhareket where 1=1 and iade_id= " & CStr(CInt(txt_int_iade_id.Text)) + ""
            ' Replacing DataSource rebuilds the grid, so the current row and any selection go back
            ' to the grid's defaults.
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(stokhareketsorgu)
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Every cell click reloads from CurrentRow, so clicking the row already shown refills the
    ''' controls from the database and discards unsaved edits in them.
    ''' </summary>
    Private Sub dgv_tbl_stokhareket_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_stokhareket.CellClick
        listebilgileriniaktar()
    End Sub

    ''' <summary>
    ''' baslikgoster is called on the list form before it is shown. This form then closes without
    ''' saving.
    ''' </summary>
    Private Sub btnfisliste_Click(sender As Object, e As EventArgs) Handles btnfisliste.Click
        frmlstiade.baslikgoster()
        frmlstiade.Show()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Runs the same update as the else branch of faturakaydet. It needs txt_int_iade_id to hold a
    ''' saved id, which faturakaydet supplies on the save click.
    ''' </summary>
    Public Sub faturaguncelle()
        Try
            'guncelliyor
            lbluyari.Text = ""
            Dim komutguncelle As New SqlCommand
            komutguncelle.Connection = _database.CreateConnectionFromSettings()
            komutguncelle.CommandText = "set dateformat dmy update tbl_iade set iadeno=@iadeno,iadetarihi=@iadetarihi,iadesaati=@iadesaati,vadetarihi=@vadetarihi,depogiris_id=@depogiris_id,cari_id=@cari_id,aciklama=@aciklama,
            iadeislemturu_id=@iadeislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam,odeme_id=@odeme_id,
            odemeturu_id=@odemeturu_id where iade_id=@iade_id "

            komutguncelle.Parameters.Add("@iadeno", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
            komutguncelle.Parameters.Add("@iadetarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
            komutguncelle.Parameters.Add("@iadesaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
            komutguncelle.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = msk_dat_vadetarihi.Text
            komutguncelle.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
            komutguncelle.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
            komutguncelle.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
            komutguncelle.Parameters.Add("@iadeislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
            komutguncelle.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
            komutguncelle.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
            komutguncelle.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
            komutguncelle.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
            komutguncelle.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
            komutguncelle.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
            komutguncelle.Parameters.Add("@odeme_id", SqlDbType.Int).Value = ddl_int_odeme.SelectedValue
            komutguncelle.Parameters.Add("@odemeturu_id", SqlDbType.Int).Value = ddl_int_odemeturu.SelectedValue
            ' If no row has this id, the update affects zero rows and raises no error, so lbluyari
            ' stays empty.
            komutguncelle.Parameters.Add("@iade_id", SqlDbType.Int).Value = txt_int_iade_id.Text
            komutguncelle.Connection.Open()
            Try
                komutguncelle.ExecuteNonQuery()
            Finally
                komutguncelle.Connection.Close()
            End Try

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Order matters. For a new return faturakaydet inserts without the payment columns and puts
    ''' the new id in txt_int_iade_id, then faturaguncelle writes odeme_id and odemeturu_id against
    ''' that id. For an existing return the same update runs twice. Each step catches its own
    ''' errors; when the insert or update leaves a message in lbluyari, the click stops there and
    ''' the form stays open.
    ''' </summary>
    Private Sub btnfaturaguncelle_Click(sender As Object, e As EventArgs) Handles btnfaturaguncelle.Click
        'fatura kaydet fakat guncellet
        lbluyari.Text = ""
        faturakaydet()
        ' faturakaydet clears lbluyari only on its insert path, so this check relies on the clear
        ' done at the top of the click handler.
        If lbluyari.Text <> "" Then Exit Sub
        faturaguncelle()
        If lbluyari.Text <> "" Then Exit Sub
        ' Its outcome is not checked; the list form is shown and this form closes regardless.
        stokhareketguncelle()
        frmlstiade.baslikgoster()
        frmlstiade.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns max(makbuzno)+1 over tbl_kasahareket rows with kasaislemturu_id 2, or 1 when there
    ''' are none, because MAX then yields DBNull. For example, a stored maximum of 41 gives 42. On
    ''' an exception the message goes to lbluyari and the function returns Nothing. It also
    ''' overwrites the shared _resultTable and _resultRow.
    ''' </summary>
    Public Function tahsilatmakbuznoolustur() As Object
        'hesaplama yapar
        Dim makbuzno As Double = 1
        Try
            Dim sorgu As String = "select max(makbuzno) as makbuzno from tbl_kasahareket where kasaislemturu_id=2"
            _resultTable = _database.oku_tabloya(sorgu)
            _resultRow = _resultTable.Rows(0)
            If IsDBNull(_resultRow.Item("makbuzno")) Then
            Else
                ' An aggregate query without GROUP BY always returns exactly one row, so this loop
                ' runs once.
                For Each dr As DataRow In _resultTable.Rows
                    makbuzno = CDbl(dr.Item("makbuzno")) + 1
                Next
            End If
            Return makbuzno
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
            If ex.Message = "Nesne başvurusu bir nesnenin örneğine ayarlanmadı." Then
            End If
        End Try
    End Function
    ''' <summary>
    ''' Same calculation as tahsilatmakbuznoolustur, but over tbl_bankahesaphareket rows with
    ''' bankaislemturu_id 2. It returns 1 when no such row exists and Nothing after an exception.
    ''' </summary>
    Public Function bankatahsilatmakbuznoolustur() As Object
        'hesaplama yapar
        Dim makbuzno As Double = 1
        Try
            Dim sorgu As String = "select max(makbuzno) as makbuzno from tbl_bankahesaphareket where bankaislemturu_id=2"
            _resultTable = _database.oku_tabloya(sorgu)
            _resultRow = _resultTable.Rows(0)
            If IsDBNull(_resultRow.Item("makbuzno")) Then
            Else
                For Each dr As DataRow In _resultTable.Rows
                    makbuzno = CDbl(dr.Item("makbuzno")) + 1
                Next
            End If
            Return makbuzno
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
            If ex.Message = "Nesne başvurusu bir nesnenin örneğine ayarlanmadı." Then
            End If
        End Try
    End Function
    ''' <summary>
    ''' Same calculation again, over tbl_carihareket rows with cariislemturu_id 2. It also
    ''' overwrites _resultTable and _resultRow, so it should not run between the two queries of
    ''' listebilgileriniaktar.
    ''' </summary>
    Public Function caritahsilatmakbuznoolustur() As Object
        'hesaplama yapar
        Dim makbuzno As Double = 1
        Try
            Dim sorgu As String = "select max(makbuzno) as makbuzno from tbl_carihareket where cariislemturu_id=2"
            _resultTable = _database.oku_tabloya(sorgu)
            _resultRow = _resultTable.Rows(0)
            If IsDBNull(_resultRow.Item("makbuzno")) Then
            Else
                For Each dr As DataRow In _resultTable.Rows
                    makbuzno = CDbl(dr.Item("makbuzno")) + 1
                Next
            End If
            Return makbuzno
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
            If ex.Message = "Nesne başvurusu bir nesnenin örneğine ayarlanmadı." Then
            End If
        End Try
    End Function

End Class
