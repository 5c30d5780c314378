Imports System.Data.SqlClient
Partial Public Class StockEntryForm
    Inherits Form

    ''' <summary>
    ''' Saves the line in the entry fields to tbl_stokhareket. A stokhareket_id of -1 runs an
    ''' INSERT, and any other value updates that row. Both branches build the stored money columns
    ''' from the same helpers: tutarihesapla for the gross amount, indirimhesapla for the discount
    ''' and kdvhesapla for VAT. fisaltbasliklariguncelle runs only after the write succeeds. Any
    ''' exception ends with its message in lbluyari instead of being raised.
    ''' </summary>
    Sub stokfisdetayekle()
        'stok fis detay ekleme
        Try

            ' Comparing Text with -1 makes VB convert the text to a number. A non-numeric value
            ' throws, and the Catch handles it.
            If txt_int_stokhareket_id.Text = -1 Then
                Dim cmd As New SqlCommand
                cmd.Connection = _database.bag()
                ' Each column in this list is paired with the parameter at the same position in
                ' VALUES. Parameters are bound by name, so the order of the Add calls below does
                ' not matter.
                cmd.CommandText = "insert into tbl_stokhareket(stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,hareket_id,tutar,fis_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar) values 
                (@stok_id,@depocikis_id,@miktar,@birimfiyat,@parabirimi_id,@tlbirimfiyat,@hareket_id,@tutar,@fis_id,@kdvdahilharic_id,@kdvorani,@indirimorani,@kdvtutari,@indirimtutari,@aratoplamtutari,@geneltutar)"

                cmd.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                cmd.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                cmd.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                cmd.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                cmd.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue
                ' Converts the entered unit price to lira using the currency combo's display text.
                ' For example, 12.50 in "$" with dolarkuru at 30 gives 375. "₺" multiplies by 1.
                ' @birimfiyat keeps the entered value, and @tlbirimfiyat gets the converted one.
                If ddl_int_parabirimi_id.Text = "$" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * dolarkuru
                End If
                If ddl_int_parabirimi_id.Text = "€" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * eurokuru
                End If
                If ddl_int_parabirimi_id.Text = "₺" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * 1
                End If
                cmd.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati

                cmd.Parameters.Add("@hareket_id", SqlDbType.Int).Value = ddl_int_hareket_id.SelectedValue
                ' tutarihesapla applies the same currency conversion itself. @tutar is therefore
                ' quantity times the converted price, for example 30 × 25 = 750 in lira.
                cmd.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                cmd.Parameters.Add("@fis_id", SqlDbType.Int).Value = txt_int_fis_id.Text
                cmd.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = VatIncludedComboBox.SelectedValue
                cmd.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                cmd.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text

                ' With value 2, the stored VAT is kdvhesapla's result. With value 3, the stored
                ' VAT is 0 and the total below equals the subtotal.
                If VatIncludedComboBox.SelectedValue = 2 Then
                    cmd.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = kdvhesapla()
                End If
                If VatIncludedComboBox.SelectedValue = 3 Then
                    cmd.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                End If

                cmd.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                ' The subtotal is the gross amount less the discount, for example 750 - 75 = 675.
                ' Each helper call reads the text boxes again, so the fields must not change while
                ' the command is being built.
                cmd.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()

                If VatIncludedComboBox.SelectedValue = 2 Then
                    ' VAT is taken from the amount after the discount. For example, 750 with 10%
                    ' discount and 20% VAT gives (750 - 75) + 135 = 810.
                    cmd.Parameters.Add("@geneltutar", SqlDbType.Float).Value = (tutarihesapla() - indirimhesapla()) + kdvhesapla()
                End If
                If VatIncludedComboBox.SelectedValue = 3 Then

                    cmd.Parameters.Add("@geneltutar", SqlDbType.Float).Value = (tutarihesapla() - indirimhesapla())
                End If

                ' The connection is opened only for this one command and closed right after it
                ' runs.
                cmd.Connection.Open()
                cmd.ExecuteNonQuery()
                cmd.Connection.Close()
                ' Runs only after the write has succeeded, so whatever it reads already includes
                ' this line.
                fisaltbasliklariguncelle()
            Else
                ' Clears any earlier message before the update.
                lbluyari.Text = ""
                Dim cmd As New SqlCommand
                cmd.Connection = _database.bag()
                ' The set dateformat statement runs in the same batch as the UPDATE. The WHERE
                ' clause limits the change to the one stokhareket_id held in
                ' txt_int_stokhareket_id, which listebilgileriniaktar fills from the grid.
                cmd.CommandText = "set dateformat dmy update tbl_stokhareket set stok_id=@stok_id,depocikis_id=@depocikis_id,miktar=@miktar,birimfiyat=@birimfiyat,parabirimi_id=@parabirimi_id,tlbirimfiyat=@tlbirimfiyat,hareket_id=@hareket_id,tutar=@tutar,fis_id=@fis_id,kdvdahilharic_id=@kdvdahilharic_id,kdvorani=@kdvorani,
                indirimorani=@indirimorani,kdvtutari=@kdvtutari,indirimtutari=@indirimtutari,aratoplamtutari=@aratoplamtutari,geneltutar=@geneltutar where stokhareket_id=@stokhareket_id "
                cmd.Parameters.Add("@stokhareket_id", SqlDbType.Int).Value = txt_int_stokhareket_id.Text

                cmd.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                cmd.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                cmd.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                cmd.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                cmd.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue
                ' Uses the same currency conversion as the insert branch. The two branches must
                ' change together, or new lines and edited lines would store different lira
                ' prices.
                If ddl_int_parabirimi_id.Text = "$" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * dolarkuru
                End If
                If ddl_int_parabirimi_id.Text = "€" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * eurokuru
                End If
                If ddl_int_parabirimi_id.Text = "₺" Then
                    birimfiyati = CDec(txt_mny_birimfiyat.Text) * 1
                End If
                cmd.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati
                cmd.Parameters.Add("@hareket_id", SqlDbType.Int).Value = ddl_int_hareket_id.SelectedValue
                cmd.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                cmd.Parameters.Add("@fis_id", SqlDbType.Int).Value = txt_int_fis_id.Text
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

                ' Uses the same total rule as the insert branch: the subtotal plus VAT for value
                ' 2, and the subtotal alone for value 3.
                If VatIncludedComboBox.SelectedValue = 2 Then
                    cmd.Parameters.Add("@geneltutar", SqlDbType.Float).Value = (tutarihesapla() - indirimhesapla()) + kdvhesapla()
                End If
                If VatIncludedComboBox.SelectedValue = 3 Then
                    cmd.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                End If

                cmd.Connection.Open()
                cmd.ExecuteNonQuery()
                cmd.Connection.Close()
                fisaltbasliklariguncelle()
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the line selected in the grid, found by its stokhareket_id cell. It does not reload
    ''' the grid or the receipt totals itself.
    ''' </summary>
    Sub stokfisdetaycikar()
        'stok fiş dedayı silme
        Try
            lbluyari.Text = ""

            Dim cmd As New SqlCommand
            cmd.Connection = _database.bag()
            cmd.CommandText = "delete from tbl_stokhareket where stokhareket_id=@stokhareket_id"
            ' With no current row, CurrentRow is Nothing and this line throws. The message then
            ' shows in lbluyari and nothing is deleted.
            cmd.Parameters.Add("@stokhareket_id", SqlDbType.Int).Value() = dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value
            cmd.Connection.Open()
            cmd.ExecuteNonQuery()
            cmd.Connection.Close()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Loads lines from view_stokhareket into the grid and formats the money columns.
    ''' </summary>
    Sub stokfisdetaygöster()
        'stok fis detayını gösterme
        Try
            lbluyari.Text = ""
            Dim sonekle As String

            sonekle = ""
            ' The appended condition comes after the fatura_id test. AND binds tighter than OR, so
            ' the filter becomes (fatura_id matches) OR (fis_id matches), and lines of either the
            ' invoice or the receipt are shown.
            sonekle = sonekle & " or fis_id=@fis_id"

            Dim sorgu As String = ""
            sorgu = "select stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar" & " from view_stokhareket" & " where 1=1 and fatura_id=@fatura_id" & " " & sonekle

            ' Both ids go in as Int parameters, and their text is converted when the query runs.
            ' An empty or non-numeric box throws, and the Catch handles it.
            dgv_tbl_stokhareket.DataSource = tabloyaOku(sorgu,
                New SqlParameter("@fatura_id", SqlDbType.Int) With {.Value = txt_int_fatura_id.Text},
                New SqlParameter("@fis_id", SqlDbType.Int) With {.Value = txt_int_fis_id.Text})

            ' Column names are matched by substring, so any column whose name contains "tutar" or
            ' "birimfiyat" gets two decimals in tr-TR format, right-aligned. For example, 1234.5
            ' is shown as 1.234,50.
            For Each col As DataGridViewColumn In dgv_tbl_stokhareket.Columns
                If col.Name.Contains("geneltutar") Or col.Name.Contains("kdvtutari") Or col.Name.Contains("birimfiyat") Or col.Name.Contains("tlbirimfiyat") Or col.Name.Contains("tutar") Or col.Name.Contains("indirimtutari") Then
                    col.DefaultCellStyle.Format = "N2"
                    col.DefaultCellStyle.FormatProvider = Globalization.CultureInfo.GetCultureInfo("tr-TR")
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected grid line into the line entry fields. It then loads that line's receipt
    ''' header from view_fis into the header fields. Nothing happens when the selected id cell is
    ''' empty.
    ''' </summary>
    Sub listebilgileriniaktar()
        'stok fiş detay text bilgilerinin aktarılması
        Try

            ' VB's Or evaluates both sides. The whole test is true only when the cell value is
            ' neither Nothing nor DBNull.
            If (dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value Is Nothing Or IsDBNull(dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value) = True) = False Then
                Dim sorgu As String

                Dim stokhareket_id As Integer
                stokhareket_id = dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value
                ' The id is an Integer read from the grid, so only a number can reach this
                ' concatenated query.
                sorgu = "select * from view_stokhareket where stokhareket_id=" & stokhareket_id

                _dataTable = _database.oku_tabloya(sorgu)

                ' If the view returns no row, Rows(0) throws and the message goes to lbluyari.
                _currentRow = _dataTable.Rows(0)
                ' Every returned row writes the same fields, so with several rows the last one
                ' decides what is shown.
                For Each satir As DataRow In _dataTable.Rows
                    txt_int_stokhareket_id.Text = satir("stokhareket_id").ToString
                    txt_int_fis_id.Text = satir("fis_id")
                    VatIncludedComboBox.SelectedValue = satir("kdvdahilharic_id")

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

                ' This query uses the fis_id that the loop above has just copied into
                ' txt_int_fis_id. The line must therefore be loaded before the header.
                sorgu = "select * from view_fis where fis_id=@fis_id"
                _dataTable = tabloyaOku(sorgu, New SqlParameter("@fis_id", SqlDbType.Int) With {.Value = txt_int_fis_id.Text})
                _currentRow = _dataTable.Rows(0)

                For Each fisSatiri As DataRow In _dataTable.Rows
                    txt_int_fis_id.Text = _currentRow("fis_id")
                    ddl_int_fisislemturu_id.SelectedValue = _currentRow("fisislemturu_id")
                    txt_nva_fisno.Text = _currentRow("fisno")
                    msk_dat_fistarihi.Text = _currentRow("fistarihi")
                    _database.tarihduzelt(msk_dat_fistarihi)
                    msk_dat_fissaati.Text = _currentRow("fissaati").ToString
                    ddl_int_depogiris_id.SelectedValue = _currentRow("depogiris_id")
                    txt_int_cari_id.Text = _currentRow("cari_id")
                    ddl_int_bolum_id.SelectedValue = _currentRow("bolum_id")
                    txt_nva_aciklama.Text = _currentRow("aciklama")
                    txt_mny_toplamtutar.Text = _currentRow("toplamtutar")
                    txt_int_toplammiktar.Text = _currentRow("toplammiktar")
                Next
            End If

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Fills every lookup combo through _operations.combo_doldur, each with its own combotip value.
    ''' Only ddl_int_odeme and ddl_int_parabirimi_id pass 1 as the third argument.
    ''' </summary>
    Sub combodoldur()
        'combo doldurma işlemleri
        _operations.combo_doldur(ddl_int_birim_id, operator1.combotip.birim, 0, 0)
        _operations.combo_doldur(ddl_int_bolum_id, operator1.combotip.bolum, 0, 0)
        _operations.combo_doldur(ddl_int_depogiris_id, operator1.combotip.depo, 0, 0)
        _operations.combo_doldur(ddl_int_fisislemturu_id, operator1.combotip.fisislemturu, 0, 0)
        _operations.combo_doldur(ddl_int_hareket_id, operator1.combotip.hareket, 0, 0)
        _operations.combo_doldur(ddl_int_odeme, operator1.combotip.odeme, 1, 0)
        _operations.combo_doldur(ddl_int_odemeturu, operator1.combotip.odemeturu, 0, 0)
        _operations.combo_doldur(VatIncludedComboBox, operator1.combotip.kdvdahilharic, 0, 0)
        _operations.combo_doldur(ddl_int_parabirimi_id, operator1.combotip.parabirimi, 1, 0)
    End Sub

    ''' <summary>
    ''' Returns the next receipt number for fisislemturu_id 2: the highest fisno read as an int,
    ''' plus one. For example, a highest value of 41 gives 42. Errors, such as a fisno that cannot
    ''' be converted, put the message in lbluyari.
    ''' </summary>
    Function fisnoolustur()
        Dim i As Integer = 0
        Try
            Dim sorgu As String = "select MAX(CONVERT(int,fisno)) AS fisno from tbl_fis where fisislemturu_id=2"
            _dataTable = _database.oku_tabloya(sorgu)
            _currentRow = _dataTable.Rows(0)
            ' MAX over no rows still returns one row, holding NULL. Its ToString is empty, so the
            ' first number becomes 1.
            If String.IsNullOrEmpty(_currentRow("fisno").ToString) Then
                i = i + 1
            Else
                For Each satir As DataRow In _dataTable.Rows
                    i = satir("fisno") + 1
                Next
            End If

            Return i
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Function

    ''' <summary>
    ''' Runs a parameterised query and returns the rows as a new DataTable. SqlDataAdapter.Fill
    ''' opens and closes the connection itself when it is closed. The parameters are added to this
    ''' command, so every caller builds new SqlParameter objects for each call.
    ''' </summary>
    Private Function tabloyaOku(sorgu As String, ParamArray parametreler As SqlParameter()) As DataTable
        Using cmd As New SqlCommand(sorgu, _database.bag())
            cmd.Parameters.AddRange(parametreler)
            Dim tablo As New DataTable
            Using da As New SqlDataAdapter(cmd)
                da.Fill(tablo)
            End Using
            Return tablo
        End Using
    End Function

    ''' <summary>
    ''' Gross amount is quantity times the unit price in lira. An empty quantity or price counts as
    ''' 0, giving 0. For example, 30 × 25 in "₺" gives 750. The result is also kept in the field
    ''' tutari.
    ''' </summary>
    Function tutarihesapla()
        'tutar hesaplama
        Dim mik As Decimal = 0
        Dim bf As Decimal = 0

        If txt_int_miktar.Text <> "" Then
            mik = txt_int_miktar.Text
        End If

        If txt_mny_birimfiyat.Text <> "" Then
            ' bf first takes the raw price, and the three currency tests then replace it with the
            ' converted value. Any other currency text leaves the raw price.
            bf = txt_mny_birimfiyat.Text

            If ddl_int_parabirimi_id.Text = "$" Then
                bf = CDec(txt_mny_birimfiyat.Text) * dolarkuru
            End If
            If ddl_int_parabirimi_id.Text = "€" Then
                bf = CDec(txt_mny_birimfiyat.Text) * eurokuru
            End If
            If ddl_int_parabirimi_id.Text = "₺" Then
                bf = CDec(txt_mny_birimfiyat.Text) * 1
            End If

        End If
        tutari = mik * bf
        Return tutari

    End Function

    ''' <summary>
    ''' Sums the stored tutar of every line on the receipt in txt_int_fis_id. It uses the shared
    ''' sql, _dataTable and _currentRow fields, so afterwards they hold this query's result.
    ''' </summary>
    Function toplamtutarhesapla()
        'toplam tutar hesaplaması
        sql = "SELECT SUM(tutar) AS ToplamTutar " & " FROM tbl_stokhareket" & " WHERE fis_id=@fis_id"
        _dataTable = tabloyaOku(sql, New SqlParameter("@fis_id", SqlDbType.Int) With {.Value = txt_int_fis_id.Text})
        _currentRow = _dataTable.Rows(0)
        Dim ttf As Decimal
        ' SUM gives NULL when the receipt has no lines; the total is then 0.
        If IsDBNull(_currentRow("ToplamTutar")) Then
            ttf = 0
        Else
            ' SUM without GROUP BY always returns one row, so this loop runs once.
            For Each _currentRow In _dataTable.Rows
                ttf = _currentRow("ToplamTutar")
            Next
        End If
        Return ttf
    End Function

    ''' <summary>
    ''' Sums the stored miktar of the receipt's lines as an Integer, using the same shared fields
    ''' and the same NULL handling as toplamtutarhesapla.
    ''' </summary>
    Function toplammiktarhesapla()
        sql = "SELECT SUM(miktar) AS ToplamMiktar " & " FROM tbl_stokhareket" & " WHERE fis_id=@fis_id"
        _dataTable = tabloyaOku(sql, New SqlParameter("@fis_id", SqlDbType.Int) With {.Value = txt_int_fis_id.Text})
        _currentRow = _dataTable.Rows(0)
        Dim tmt As Integer
        ' With no lines, the quantity is 0.
        If IsDBNull(_currentRow("ToplamMiktar")) Then
            tmt = 0
        Else
            For Each _currentRow In _dataTable.Rows
                tmt = _currentRow("ToplamMiktar")
            Next
        End If
        Return tmt
    End Function

    ''' <summary>
    ''' Sums the stored indirimtutari for the receipt. It reads what stokfisdetayekle saved, not the
    ''' current entry fields.
    ''' </summary>
    Function toplamindirimhesapla()
        'toplam indirim hesaplama
        sql = "SELECT SUM(indirimtutari) AS Toplamİndirim " & " FROM tbl_stokhareket" & " WHERE fis_id=@fis_id"
        _dataTable = tabloyaOku(sql, New SqlParameter("@fis_id", SqlDbType.Int) With {.Value = txt_int_fis_id.Text})
        _currentRow = _dataTable.Rows(0)
        Dim tit As Decimal
        ' With no lines, the discount total is 0.
        If IsDBNull(_currentRow("Toplamİndirim")) Then
            tit = 0
        Else
            For Each _currentRow In _dataTable.Rows
                tit = _currentRow("Toplamİndirim")
            Next
        End If
        Return tit
    End Function

    ''' <summary>
    ''' Sums the stored kdvtutari for the receipt. Lines saved with value 3 add 0.
    ''' </summary>
    Function toplamkdvhesapla()
        'toplam kdv hesaplama
        sql = "SELECT SUM(kdvtutari) AS ToplamKdv " & " FROM  tbl_stokhareket" & " WHERE fis_id=@fis_id"
        _dataTable = tabloyaOku(sql, New SqlParameter("@fis_id", SqlDbType.Int) With {.Value = txt_int_fis_id.Text})
        _currentRow = _dataTable.Rows(0)
        Dim tkt As Decimal
        ' With no lines, the VAT total is 0.
        If IsDBNull(_currentRow("ToplamKdv")) Then
            tkt = 0
        Else
            For Each _currentRow In _dataTable.Rows
                tkt = _currentRow("ToplamKdv")
            Next
        End If
        Return tkt
    End Function

    ''' <summary>
    ''' Works out the VAT for the line in the entry fields. It calls tutarihesapla and
    ''' indirimhesapla, so it follows the same text boxes and currency conversion they use.
    ''' </summary>
    Function kdvhesapla()

        'kdv tutarını hesaplama
        Dim kdvor As Decimal = 0
        Dim kdvt As Decimal = 0

        If txt_int_kdv.Text <> "" Then
            kdvor = txt_int_kdv.Text
            ' The VAT is a percentage of the amount less the discount. For example, 20 on 750 with
            ' 75 off gives 135. An empty rate gives 0.
            kdvt = (tutarihesapla() - indirimhesapla()) * kdvor / 100
        End If

        Return kdvt
    End Function

    ''' <summary>
    ''' Works out the discount as a percentage of the gross amount before VAT. For example, 10 on
    ''' 750 gives 75. An empty rate gives 0.
    ''' </summary>
    Function indirimhesapla()

        'indirim hesaplama
        Dim indor As Decimal = 0
        Dim indt As Decimal = 0

        If txt_int_iskonto.Text <> "" Then
            indor = txt_int_iskonto.Text
            indt = tutarihesapla() * indor / 100
        End If

        Return indt
    End Function

    ''' <summary>
    ''' Prepares the form for a new entry. It runs temizle, clears the message, and re-enables the
    ''' receipt update and add-line buttons.
    ''' </summary>
    Private Sub btnyeni_Click(sender As Object, e As EventArgs) Handles NewButton.Click


        temizle()
        lbluyari.Text = ""
        btnfisguncelle.Enabled = True
        btnstokekle.Enabled = True

    End Sub
End Class
