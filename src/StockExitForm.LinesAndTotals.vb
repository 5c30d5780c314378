' Handles the line items of a stock exit voucher on the form: it saves a line to tbl_stokhareket
' as an insert or update, deletes and lists lines in the grid, copies a selected line and its
' voucher header back into the controls, fills the lookup combos, picks the next voucher number
' and sums voucher totals. Line amounts come from a chain: tutarihesapla converts the price to TL,
' indirimhesapla takes the discount from that amount, and CalculateVat applies the rate to the
' discounted amount. Each of these calls rereads the text boxes, so results follow the controls at
' call time. The fields _stockTable, _stockRow, tutari and birimfiyati are shared and overwritten
' by these methods. Methods with a Try put exception messages in lbluyari, while the calculation
' and total functions have no Try and let exceptions reach their caller.
Imports System.Data.SqlClient
Imports System.Globalization
Partial Public Class StockExitForm
    Inherits Form

#Region "Fonksiyonlar"


#Region "Detay Ekle Metodu"
    ''' <summary>
    ''' Saves the line being edited. A hidden id of -1 means a new row and runs the INSERT; any
    ''' other value is taken as an existing stokhareket_id and runs the UPDATE. Both branches bind
    ''' the same values from the controls, so a change to the column list must be made in both. Any
    ''' exception, including text that cannot convert to its parameter type, ends the save and its
    ''' message goes to lbluyari.
    ''' </summary>
    Public Sub stokfisdetayekle()
        Try

            ' CDbl throws on an empty or non-numeric id box, which lands in the Catch with nothing
            ' saved.
            If CDbl(txt_int_stokhareket_id.Text) = -1 Then


                Dim kmt As New SqlCommand
                kmt.Connection = _database.bag()
                kmt.CommandText = "insert into tbl_stokhareket(stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,hareket_id,tutar,fis_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar) values 
                (@stok_id,@depocikis_id,@miktar,@birimfiyat,@parabirimi_id,@tlbirimfiyat,@hareket_id,@tutar,@fis_id,@kdvdahilharic_id,@kdvorani,@indirimorani,@kdvtutari,@indirimtutari,@aratoplamtutari,@geneltutar)"
                kmt.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                kmt.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                kmt.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                kmt.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                kmt.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue
                ' The TL unit price goes into the birimfiyati field. Dollars and euros are
                ' multiplied by dolarkuru or eurokuru, and lira is taken as typed; for example, at
                ' a rate of 30, 5 $ is stored as 150 TL. For any other currency text none of the
                ' three branches runs and the field keeps the value it held before.
                If ddl_int_parabirimi_id.Text = "$" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * dolarkuru
                End If
                If ddl_int_parabirimi_id.Text = "€" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * eurokuru
                End If
                If ddl_int_parabirimi_id.Text = "₺" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text)
                End If
                kmt.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati
                kmt.Parameters.Add("@hareket_id", SqlDbType.Int).Value = ddl_int_hareket_id.SelectedValue
                ' tutarihesapla does its own currency conversion, so tutar is quantity times the
                ' TL price, e.g. 10 × 120 = 1200, rather than the price as typed.
                kmt.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                kmt.Parameters.Add("@fis_id", SqlDbType.Int).Value = txt_int_fis_id.Text
                kmt.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = VatInclusiveComboBox.SelectedValue
                kmt.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                kmt.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text
                ' The VAT amount is bound for VAT-mode value 2, where it is computed from the
                ' discounted amount, and for value 3, where it is stored as 0.
                If VatInclusiveComboBox.SelectedValue = 2 Then
                    kmt.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = CalculateVat()
                End If
                If VatInclusiveComboBox.SelectedValue = 3 Then
                    kmt.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                End If
                ' Discount, subtotal and total are each recomputed from the controls by separate
                ' calls; with 10% on 1200 the discount is 120 and aratoplamtutari is 1080.
                kmt.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                kmt.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                If VatInclusiveComboBox.SelectedValue = 2 Then
                    ' VAT is taken from the discounted subtotal. At rate 18 that is
                    ' 1080 + 194.4 = 1274.4.
                    kmt.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla() + CalculateVat()

                End If
                ' With value 3 no VAT is added, so the grand total equals the discounted subtotal
                ' and 1080 stays 1080.
                If VatInclusiveComboBox.SelectedValue = 3 Then
                    kmt.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()

                End If
                kmt.Connection.Open()
                kmt.ExecuteNonQuery()
                kmt.Connection.Close()
                ' Runs only after a successful write with the connection closed; if
                ' ExecuteNonQuery throws, the Catch skips this call.
                fisaltbasliklariguncelle()


            Else
                lbluyari.Text = ""

                Dim kmt As New SqlCommand
                kmt.Connection = _database.bag()
                ' The row is chosen by @stokhareket_id, which is the id listebilgileriniaktar
                ' copied into the hidden box. set dateformat dmy is sent with the statement,
                ' although no date column is written here.
                kmt.CommandText = "set dateformat dmy update tbl_stokhareket set stok_id=@stok_id,depocikis_id=@depocikis_id,miktar=@miktar,birimfiyat=@birimfiyat,parabirimi_id=@parabirimi_id,tlbirimfiyat=@tlbirimfiyat,hareket_id=@hareket_id,tutar=@tutar,fis_id=@fis_id,kdvdahilharic_id=@kdvdahilharic_id,kdvorani=@kdvorani,
                indirimorani=@indirimorani,kdvtutari=@kdvtutari,indirimtutari=@indirimtutari,aratoplamtutari=@aratoplamtutari,geneltutar=@geneltutar where stokhareket_id=@stokhareket_id "
                kmt.Parameters.Add("@stokhareket_id", SqlDbType.Int).Value = txt_int_stokhareket_id.Text

                kmt.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                kmt.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                kmt.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                kmt.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                kmt.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue
                ' Same TL conversion as in the insert branch, with the same carry-over of
                ' birimfiyati for an unmatched currency text.
                If ddl_int_parabirimi_id.Text = "$" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * dolarkuru
                End If
                If ddl_int_parabirimi_id.Text = "€" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * eurokuru
                End If
                If ddl_int_parabirimi_id.Text = "₺" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text)
                End If
                kmt.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati
                kmt.Parameters.Add("@hareket_id", SqlDbType.Int).Value = ddl_int_hareket_id.SelectedValue
                kmt.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                kmt.Parameters.Add("@fis_id", SqlDbType.Int).Value = txt_int_fis_id.Text
                kmt.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = VatInclusiveComboBox.SelectedValue
                kmt.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                kmt.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text
                If VatInclusiveComboBox.SelectedValue = 2 Then
                    kmt.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = CalculateVat()
                End If
                If VatInclusiveComboBox.SelectedValue = 3 Then
                    kmt.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                End If
                kmt.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                kmt.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                If VatInclusiveComboBox.SelectedValue = 2 Then
                    kmt.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla() + CalculateVat()

                End If
                If VatInclusiveComboBox.SelectedValue = 3 Then
                    kmt.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()

                End If
                kmt.Connection.Open()
                kmt.ExecuteNonQuery()
                kmt.Connection.Close()
                fisaltbasliklariguncelle()


            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

#End Region

#Region "Detay Çıkar Metodu"
    ''' <summary>
    ''' Deletes the grid's selected line by the stokhareket_id of its current row. Nothing here
    ''' reloads the grid or the totals afterwards. With no current row, the resulting exception
    ''' message ends up in lbluyari.
    ''' </summary>
    Public Sub stokfisdetaycikar()

        Try
            lbluyari.Text = ""
            Dim kms As New SqlCommand
            kms.Connection = _database.bag()
            kms.CommandText = "delete from tbl_stokhareket where stokhareket_id=@stokhareket_id"
            kms.Parameters.Add("@stokhareket_id", SqlDbType.Int).Value = dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value
            kms.Connection.Open()
            kms.ExecuteNonQuery()
            kms.Connection.Close()


        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try


    End Sub

#End Region

#Region "Detay gösterme Metodu"
    Public Sub stokfisdetaygöster()
        Try
            lbluyari.Text = ""
            Dim degerler As String = ""
            ' degerler holds an OR clause that is appended after the fatura_id test. Because AND
            ' binds tighter than OR, the WHERE reads (1=1 and fatura_id=X) or fis_id=Y, so the
            ' grid shows lines of the invoice as well as lines of the voucher. Both boxes must
            ' hold integers, or CInt throws and the grid is left unchanged.
            degerler = degerler + " or fis_id=" & CInt(txt_int_fis_id.Text)

            Dim sorgu As String
            sorgu = "select   stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar from view_stokhareket where 1=1 and fatura_id=" & CInt(txt_int_fatura_id.Text) & " " & degerler


            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sorgu)
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sorgu)

            For Each kolon As DataGridViewColumn In dgv_tbl_stokhareket.Columns
                ' Contains matches substrings, so "tutar" alone already catches tutar, kdvtutari,
                ' indirimtutari and geneltutar, and "birimfiyat" also catches tlbirimfiyat.
                If kolon.Name.Contains("geneltutar") Or kolon.Name.Contains("kdvtutari") Or kolon.Name.Contains("birimfiyat") Or kolon.Name.Contains("tlbirimfiyat") Or kolon.Name.Contains("tutar") Or kolon.Name.Contains("indirimtutari") Then
                    kolon.DefaultCellStyle.Format = "N2"
                    ' N2 under tr-TR shows 1274.4 as 1.274,40, with a dot grouping thousands and a
                    ' comma before the decimals.
                    kolon.DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("tr-TR")
                    kolon.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                End If

            Next

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

#End Region

#Region "Listedeki Bilgileri Aktar"
    ''' <summary>
    ''' Copies the grid's selected line back into the edit controls, then loads its voucher header
    ''' from view_fis. Setting txt_int_stokhareket_id to the row's id makes a following
    ''' stokfisdetayekle run its UPDATE branch.
    ''' </summary>
    Public Sub listebilgileriniaktar()
        Try

            ' A row whose id cell is Nothing or DBNull is skipped and no control changes. VB's Or
            ' evaluates both sides, which causes no error here because both tests accept any
            ' value.
            If Not (dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value Is Nothing Or IsDBNull(dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value)) Then
                Dim sql As String
                Dim stokhareket_id As Integer = dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value
                sql = "select * from view_stokhareket where stokhareket_id=" & stokhareket_id

                ' Overwrites the shared _stockTable and _stockRow. Rows(0) throws if the id no
                ' longer exists, which goes to the Catch before any control is changed.
                _stockTable = _database.oku_tabloya(sql)
                _stockRow = _stockTable.Rows(0)
                For Each satir As DataRow In _stockTable.Rows
                    txt_int_stokhareket_id.Text = satir("stokhareket_id").ToString
                    ' An id matches one row, so the loop body runs once. Controls are assigned one
                    ' by one, so a failing conversion stops part way with the earlier controls
                    ' already filled.
                    txt_int_fis_id.Text = satir("fis_id")
                    VatInclusiveComboBox.SelectedValue = satir("kdvdahilharic_id") 'combobox
                    txt_int_stok_id.Text = satir("stok_id").ToString
                    ddl_int_hareket_id.SelectedValue = satir("hareket_id")

                    txt_nva_stokkodu.Text = satir("stokkodu")
                    txt_nva_stokadi.Text = satir("stokadi")
                    txt_int_miktar.Text = satir("miktar")
                    ddl_int_birim_id.SelectedValue = satir("birim_id")
                    txt_mny_birimfiyat.Text = satir("birimfiyat")
                    ddl_int_parabirimi_id.SelectedValue = satir("parabirimi_id")

                    txt_mny_tutar.Text = satir("tutar")
                    txt_int_kdv.Text = satir("kdvorani")
                    txt_int_iskonto.Text = satir("indirimorani")

                Next


                ' The voucher query uses the fis_id just copied from the line, so the header shown
                ' belongs to the loaded line.
                sql = "set dateformat dmy select * from view_fis where fis_id=" & CInt(txt_int_fis_id.Text)

                _stockTable = _database.oku_tabloya(sql)
                _stockRow = _stockTable.Rows(0)
                For Each fisSatiri As DataRow In _stockTable.Rows
                    ' The body reads _stockRow, which is row 0, rather than fisSatiri; with one
                    ' row per fis_id the result is the same.
                    txt_int_fis_id.Text = _stockRow("fis_id")
                    ddl_int_fisislemturu_id.SelectedValue = _stockRow("fisislemturu_id")
                    txt_nva_fisno.Text = _stockRow("fisno")
                    msk_dat_fistarihi.Text = _stockRow("fistarihi")
                    _database.tarihduzelt(msk_dat_fistarihi)
                    msk_dat_fissaati.Text = _stockRow("fissaati").ToString
                    ddl_int_depocikis_id.SelectedValue = _stockRow("depocikis_id")
                    txt_int_cari_id.Text = _stockRow("cari_id")
                    ddl_int_bolum_id.SelectedValue = _stockRow("bolum_id")
                    txt_nva_aciklama.Text = _stockRow("aciklama")
                    txt_mny_toplamtutar.Text = _stockRow("toplamtutar")
                    txt_int_toplammiktar.Text = _stockRow("toplammiktar")

                Next
            End If

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

#End Region

#Region "Combo Doldur"
    ''' <summary>
    ''' Fills the nine lookup combos through _operationLogic.combo_doldur; only the currency combo
    ''' passes 1 as the third argument.
    ''' </summary>
    Public Sub combodoldur()
        _operationLogic.combo_doldur(ddl_int_birim_id, operator1.combotip.birim, 0, 0)
        _operationLogic.combo_doldur(ddl_int_bolum_id, operator1.combotip.bolum, 0, 0)
        _operationLogic.combo_doldur(ddl_int_depocikis_id, operator1.combotip.depo, 0, 0)
        _operationLogic.combo_doldur(ddl_int_fisislemturu_id, operator1.combotip.fisislemturu, 0, 0)
        _operationLogic.combo_doldur(ddl_int_hareket_id, operator1.combotip.hareket, 0, 0)
        _operationLogic.combo_doldur(ddl_int_odeme, operator1.combotip.odeme, 0, 0)
        _operationLogic.combo_doldur(ddl_int_odemeturu, operator1.combotip.odemeturu, 0, 0)
        _operationLogic.combo_doldur(VatInclusiveComboBox, operator1.combotip.kdvdahilharic, 0, 0)
        _operationLogic.combo_doldur(ddl_int_parabirimi_id, operator1.combotip.parabirimi, 1, 0)

    End Sub
#End Region

#Region "Fonksiyon"
    ''' <summary>
    ''' Returns the next voucher number for vouchers with fisislemturu_id 3: the largest fisno plus
    ''' one, so 41 gives 42. With no such vouchers MAX gives NULL and the result is 1. No return
    ''' type is declared, so the function returns Object.
    ''' </summary>
    Public Function fisnoolustur()
        Dim no As Integer
        no = 0
        Try
            Dim sql As String
            ' CONVERT(int,fisno) makes the maximum numeric, so 10 ranks above 9, which a text
            ' comparison would not do. A non-numeric fisno makes the query fail.
            sql = "select MAX(CONVERT(int,fisno)) AS fisno from tbl_fis where fisislemturu_id=3"
            _stockTable = _database.oku_tabloya(sql)
            _stockRow = _stockTable.Rows(0)
            ' A NULL maximum comes back as DBNull, whose ToString is empty, so this test catches
            ' the no-voucher case.
            If String.IsNullOrEmpty(_stockRow("fisno").ToString) = True Then
                no = no + 1
            Else
                For Each satir As DataRow In _stockTable.Rows
                    no = CInt(satir("fisno")) + 1
                Next

            End If
            Return no
        Catch ex As Exception
            ' On failure the message is shown and the function ends without reaching Return, so
            ' the caller receives Nothing.
            lbluyari.Text = ex.Message.ToString
        End Try
    End Function

#End Region

#Region "Tutar Hesaplama"
    ''' <summary>
    ''' Returns quantity × unit price in TL and also stores it in the tutari field. An empty
    ''' quantity or price box counts as 0, so the result is 0. Non-numeric text throws to the
    ''' caller, since there is no Try. Example: 10 units at 4 € with eurokuru 35 give 10 × 140 =
    ''' 1400.
    ''' </summary>
    Public Function tutarihesapla()
        Dim miktar As Decimal = 0
        Dim fiyat As Decimal = 0

        If txt_int_miktar.Text <> "" Then
            miktar = txt_int_miktar.Text

        End If
        If txt_mny_birimfiyat.Text <> "" Then
            ' The raw price is assigned first, so for a currency text other than $, € or ₺ the
            ' typed price is used unconverted.
            fiyat = txt_mny_birimfiyat.Text
            If ddl_int_parabirimi_id.Text = "$" Then
                fiyat = CDec(txt_mny_birimfiyat.Text) * dolarkuru
            End If
            If ddl_int_parabirimi_id.Text = "€" Then
                fiyat = CDec(txt_mny_birimfiyat.Text) * eurokuru
            End If
            If ddl_int_parabirimi_id.Text = "₺" Then
                fiyat = CDec(txt_mny_birimfiyat.Text)
            End If
        End If
        tutari = miktar * fiyat
        Return tutari

    End Function

#End Region

#Region "TOPLAM TUTAR HESAPLA"
    ''' <summary>
    ''' Sums tutar over all lines of the current voucher. A voucher with no lines gives NULL, and
    ''' then 0 is returned. It overwrites the shared
    ''' _stockTable and _stockRow.
    ''' </summary>
    Public Function toplamtutarhesapla()

        ' Reads SUM(tutar) for the voucher in txt_int_fis_id. An aggregate without GROUP BY
        ' returns exactly one row, so the loop below runs once. sql is not declared in this
        ' method.
        Dim toplamtutar As Decimal
        sql = "SELECT SUM(tutar) AS ToplamTutar  FROM tbl_stokhareket WHERE fis_id=" & CInt(txt_int_fis_id.Text)


        _stockTable = _database.oku_tabloya(sql)
        _stockRow = _stockTable.Rows(0)
        If IsDBNull(_stockRow("ToplamTutar")) Then
            toplamtutar = 0
        Else
            ' The loop variable is the _stockRow field itself, so the field is left on the single
            ' result row.
            For Each _stockRow In _stockTable.Rows
                toplamtutar = CDec(_stockRow("ToplamTutar"))
            Next
        End If


        Return toplamtutar
    End Function

#End Region

#Region "Toplam Miktar Hesapla"
    Public Function toplammiktarhesapla()

        ' Integer sum, so it follows miktar as stored in tbl_stokhareket. With no lines it is 0.
        Dim toplammiktar As Integer
        ' Follows the same one-row aggregate pattern as toplamtutarhesapla. It also has no Try, so
        ' a non-integer fis_id box throws to the caller.
        sql = "SELECT SUM(miktar) AS ToplamMiktar  FROM tbl_stokhareket WHERE fis_id=" & CInt(txt_int_fis_id.Text)


        _stockTable = _database.oku_tabloya(sql)
        _stockRow = _stockTable.Rows(0)
        If IsDBNull(_stockRow("ToplamMiktar")) Then
            toplammiktar = 0
        Else
            For Each _stockRow In _stockTable.Rows
                toplammiktar = CInt(_stockRow("ToplamMiktar"))
            Next
        End If


        Return toplammiktar
    End Function

#End Region

#Region "TOPLAM Indirim Hesapla"
    Public Function toplamindirimhesapla()

        ' With no lines, it is 0.
        Dim toplamıskonto As Decimal
        ' The alias Toplamİndirim uses a dotted capital İ and must be spelled identically in the
        ' lookups below.
        sql = "SELECT SUM(indirimtutari) AS Toplamİndirim  FROM tbl_stokhareket WHERE fis_id=" & CInt(txt_int_fis_id.Text)


        _stockTable = _database.oku_tabloya(sql)
        _stockRow = _stockTable.Rows(0)
        If IsDBNull(_stockRow("Toplamİndirim")) Then
            toplamıskonto = 0
        Else
            For Each _stockRow In _stockTable.Rows
                toplamıskonto = CDec(_stockRow("Toplamİndirim"))
            Next
        End If


        Return toplamıskonto
    End Function

#End Region

#Region "TOPLAM KDV HESAPLA"
    Public Function toplamkdvhesapla()

        Dim toplamkdv As Decimal
        ' Lines saved with VAT mode 3 stored kdvtutari as 0, so they add nothing to this sum.
        sql = "SELECT SUM(kdvtutari) AS ToplamKdv  FROM  tbl_stokhareket WHERE fis_id=" & CInt(txt_int_fis_id.Text)


        _stockTable = _database.oku_tabloya(sql)
        _stockRow = _stockTable.Rows(0)
        If IsDBNull(_stockRow("ToplamKdv")) Then
            toplamkdv = 0
        Else
            For Each _stockRow In _stockTable.Rows
                toplamkdv = CDec(_stockRow("ToplamKdv"))
            Next
        End If


        Return toplamkdv
    End Function

#End Region

#Region "KDV HESAPLA"
    ''' <summary>
    ''' Computes VAT as (amount − discount) × rate / 100, and an empty rate box gives 0. Both
    ''' helpers reread the controls, so the result follows the current quantity, price, currency and
    ''' discount. For example, a subtotal of 1080 at rate 8 gives 86.4.
    ''' </summary>
    Public Function CalculateVat()
        Dim oran As Decimal = 0
        Dim netkdv As Decimal = 0
        If txt_int_kdv.Text <> "" Then
            oran = txt_int_kdv.Text
            netkdv = (tutarihesapla() - indirimhesapla()) * oran / 100
        End If

        Return netkdv

    End Function

#End Region

#Region "Iskonto Hesaplama"
    ''' <summary>
    ''' Computes the discount as amount × rate / 100 on the pre-VAT amount, and an empty rate box
    ''' gives 0. For example, 1200 at 10 gives 120. Calling it also refreshes the tutari field
    ''' through tutarihesapla.
    ''' </summary>
    Public Function indirimhesapla()
        Dim oran As Decimal = 0
        Dim netindirim As Decimal = 0
        If txt_int_iskonto.Text <> "" Then
            oran = txt_int_iskonto.Text
            netindirim = tutarihesapla() * oran / 100
        End If

        Return netindirim

    End Function
#End Region


#End Region
#Region "Yeni Butonu"
    ''' <summary>
    ''' New button: after temizle() runs, the warning label is cleared and the voucher-update and
    ''' add-line buttons are enabled.
    ''' </summary>
    Private Sub btnyeni_Click(sender As Object, e As EventArgs) Handles NewButton.Click
        temizle()
        lbluyari.Text = ""
        btnfisguncelle.Enabled = True
        btnstokekle.Enabled = True
    End Sub
#End Region
End Class
