' Manages the line items of a dispatch note on this form: it inserts or updates one stock movement
' row in tbl_stokhareket, deletes the selected row, lists the rows in the grid and loads a chosen
' row back into the edit controls. Every amount is derived from the current control values.
' tutarihesapla converts the unit price to lira and multiplies it by the quantity, indirimhesapla
' takes the discount percentage of that amount, and kdvhesapla applies the VAT rate to the
' discounted amount. The toplam...hesapla functions compute per-note SUMs of the rows already
' saved. Most queries write into the form-level _itemTable and _itemRow, so each call overwrites
' what the previous one left there.
Imports System.Data.SqlClient
Partial Public Class frmhrkirsaliyegiris
    Inherits Form

    ''' <summary>
    ''' Saves the line being edited: the value -1 in txt_int_stokhareket_id means a new line and
    ''' leads to an INSERT, and any other id leads to an UPDATE of that row. Both branches bind the
    ''' same values the same way. Any exception, including a text box that cannot be converted to a
    ''' number, ends up as its message in lbluyari.
    ''' </summary>
    Sub stokfisdetayekle()
        Try

            ' The string is converted to a number for this comparison, so a blank or non-numeric
            ' id throws here and goes straight to the Catch.
            If txt_int_stokhareket_id.Text = -1 Then
                Dim cmd As New SqlCommand
                ' The connection comes from _database.bag(). It is opened just before
                ' ExecuteNonQuery and closed in the Finally, so it is closed whether or not the
                ' statement fails.
                cmd.Connection = _database.bag()
                cmd.CommandText = "insert into tbl_stokhareket(stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,hareket_id,tutar,irsaliye_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar) values 
                (@stok_id,@depocikis_id,@miktar,@birimfiyat,@parabirimi_id,@tlbirimfiyat,@hareket_id,@tutar,@irsaliye_id,@kdvdahilharic_id,@kdvorani,@indirimorani,@kdvtutari,@indirimtutari,@aratoplamtutari,@geneltutar)"
                cmd.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                ' The column depocikis_id is filled from the entry-depot combo
                ' ddl_int_depogiris_id.
                cmd.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                cmd.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                cmd.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                cmd.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue
                ' Works out the lira unit price from the combo text. For $ and € the entered price
                ' is multiplied by dolarkuru or eurokuru, so 10 at a rate of 30 gives 300; for ₺
                ' the text is used as it is. If the text is none of the three symbols, birimfiyati
                ' keeps the value it held before.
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
                cmd.Parameters.Add("@hareket_id", SqlDbType.Int).Value = ddl_int_hareket_id.SelectedValue
                ' tutar is always in lira, because tutarihesapla applies the same currency
                ' conversion: 5 units at the 300 above give 1500.
                cmd.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                cmd.Parameters.Add("@irsaliye_id", SqlDbType.Int).Value = txt_int_irsaliye_id.Text
                cmd.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = ddl_int_kdvdahilharic_id.SelectedValue
                cmd.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                cmd.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text
                ' kdvdahilharic_id 2 stores the VAT from kdvhesapla and 3 stores 0, which is why
                ' rows saved with 3 add nothing to the VAT total.
                If ddl_int_kdvdahilharic_id.SelectedValue = 2 Then
                    cmd.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = kdvhesapla()
                End If
                If ddl_int_kdvdahilharic_id.SelectedValue = 3 Then
                    cmd.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                End If
                cmd.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                ' The subtotal is the amount less the discount, e.g. 1500 - 150 = 1350. Each
                ' helper call reads the controls again, so every value here comes from the same
                ' inputs.
                cmd.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                If ddl_int_kdvdahilharic_id.SelectedValue = 2 Then
                    ' VAT is computed on the subtotal and added on top of it. With 18%:
                    ' 1350 + 243 = 1593.
                    cmd.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla() + kdvhesapla()
                End If
                ' With kdvdahilharic_id 3 no VAT is added, so the grand total equals the subtotal
                ' (1350 in the example above).
                If ddl_int_kdvdahilharic_id.SelectedValue = 3 Then
                    cmd.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                End If
                cmd.Connection.Open()
                Try
                    cmd.ExecuteNonQuery()
                Finally
                    cmd.Connection.Close()
                End Try
                ' This call is reached only when ExecuteNonQuery succeeded, because an exception
                ' jumps to the Catch first.
                fisaltbasliklariguncelle() 'toplam tutarı ve miktarı vs. güncelle
            Else
                lbluyari.Text = ""
                Dim cmd As New SqlCommand
                cmd.Connection = _database.bag()
                ' The update runs in the same batch after SET DATEFORMAT dmy, and it changes only
                ' the row whose stokhareket_id is bound below.
                cmd.CommandText = "set dateformat dmy update tbl_stokhareket set stok_id=@stok_id,depocikis_id=@depocikis_id,miktar=@miktar,birimfiyat=@birimfiyat,parabirimi_id=@parabirimi_id,tlbirimfiyat=@tlbirimfiyat,hareket_id=@hareket_id,tutar=@tutar,irsaliye_id=@irsaliye_id,kdvdahilharic_id=@kdvdahilharic_id,kdvorani=@kdvorani,
                indirimorani=@indirimorani,kdvtutari=@kdvtutari,indirimtutari=@indirimtutari,aratoplamtutari=@aratoplamtutari,geneltutar=@geneltutar where stokhareket_id=@stokhareket_id "
                ' The id was put into this text box by listebilgileriniaktar when a grid row was
                ' chosen.
                cmd.Parameters.Add("@stokhareket_id", SqlDbType.Int).Value = txt_int_stokhareket_id.Text
                cmd.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                cmd.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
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
                    birimfiyati = txt_mny_birimfiyat.Text
                End If
                cmd.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati
                cmd.Parameters.Add("@hareket_id", SqlDbType.Int).Value = ddl_int_hareket_id.SelectedValue
                cmd.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                cmd.Parameters.Add("@irsaliye_id", SqlDbType.Int).Value = txt_int_irsaliye_id.Text
                cmd.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = ddl_int_kdvdahilharic_id.SelectedValue
                cmd.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                cmd.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text
                If ddl_int_kdvdahilharic_id.SelectedValue = 2 Then
                    cmd.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = kdvhesapla()
                End If
                If ddl_int_kdvdahilharic_id.SelectedValue = 3 Then
                    cmd.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                End If
                cmd.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                cmd.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                If ddl_int_kdvdahilharic_id.SelectedValue = 2 Then
                    cmd.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla() + kdvhesapla()
                End If
                If ddl_int_kdvdahilharic_id.SelectedValue = 3 Then
                    cmd.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                End If
                cmd.Connection.Open()
                Try
                    cmd.ExecuteNonQuery()
                Finally
                    cmd.Connection.Close()
                End Try
                fisaltbasliklariguncelle() 'toplam tutarı ve miktarı vs. güncelle
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try

    End Sub
    ''' <summary>
    ''' Deletes the grid's current line by its stokhareket_id. It does not call
    ''' fisaltbasliklariguncelle and does not reload the grid itself.
    ''' </summary>
    Sub stokfisdetaycikar()
        Try
            lbluyari.Text = ""
            Dim cmd As New SqlCommand
            cmd.Connection = _database.bag()
            cmd.CommandText = "delete from tbl_stokhareket where stokhareket_id=@stokhareket_id"
            ' If the grid has no current row, this line throws, and the message is shown in
            ' lbluyari.
            cmd.Parameters.Add("@stokhareket_id", SqlDbType.Int).Value = dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value
            cmd.Connection.Open()
            Try
                cmd.ExecuteNonQuery()
            Finally
                cmd.Connection.Close()
            End Try
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try

    End Sub
    Sub stokfisdetaygöster()
        Try
            lbluyari.Text = ""
            Dim ek As String = ""
            ' AND binds more tightly than OR, so the filter reads (1=1 AND fatura_id=@fatura_id)
            ' OR irsaliye_id=@irsaliye_id. A row therefore matches on either id.
            ek += " or irsaliye_id=@irsaliye_id"
            Dim sql As String = "select stokhareket_id,irsaliye_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar from view_stokhareket where 1=1 and fatura_id=@fatura_id " & ek
            Dim cmd As New SqlCommand(sql)
            ' Both text boxes must hold integers. A conversion failure surfaces when the query
            ' runs and is shown in lbluyari.
            cmd.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
            cmd.Parameters.Add("@irsaliye_id", SqlDbType.Int).Value = txt_int_irsaliye_id.Text
            ' Each call replaces the grid's data source with a newly filled DataTable, so the
            ' column formatting below has to be applied again every time.
            dgv_tbl_stokhareket.DataSource = tabloyaoku(cmd)

            For Each kolon As DataGridViewColumn In dgv_tbl_stokhareket.Columns
                ' Contains("tutar") already covers geneltutar, indirimtutari, kdvtutari and
                ' aratoplamtutari, and Contains("birimfiyat") covers tlbirimfiyat. With Turkish
                ' formatting, 1593.5 is shown as 1.593,50.
                If kolon.Name.Contains("tutar") Or kolon.Name.Contains("geneltutar") Or kolon.Name.Contains("birimfiyat") Or kolon.Name.Contains("tlbirimfiyat") Or kolon.Name.Contains("indirimtutari") Or kolon.Name.Contains("kdvtutari") Then
                    kolon.DefaultCellStyle.Format = "N2"
                    kolon.DefaultCellStyle.FormatProvider = Globalization.CultureInfo.GetCultureInfo("tr-TR")
                    kolon.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try

    End Sub
    ''' <summary>
    ''' Loads the chosen grid line into the edit controls, then loads the header of its note. The
    ''' header query uses the irsaliye_id set by the first part, so the two steps must stay in this
    ''' order.
    ''' </summary>
    Sub listebilgileriniaktar()
        Try
            'griddeki verilerin alinmasi
            If Not (dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value Is Nothing Or IsDBNull(dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value)) Then
                Dim stokhareketid As Integer = dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value
                Dim sql As String = "select * from view_stokhareket where stokhareket_id=" & stokhareketid
                _itemTable = _database.oku_tabloya(sql)

                ' Rows(0) throws if no row matches. The loop then runs once for the single row
                ' found by the id.
                _itemRow = _itemTable.Rows(0)
                For Each satir As DataRow In _itemTable.Rows
                    txt_int_stokhareket_id.Text = satir("stokhareket_id").ToString
                    txt_int_irsaliye_id.Text = satir("irsaliye_id")
                    ddl_int_kdvdahilharic_id.SelectedValue = satir("kdvdahilharic_id")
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

                ' The note id bound here is the one the loop above has just copied into
                ' txt_int_irsaliye_id.
                sql = "select * from view_irsaliye where irsaliye_id=@irsaliye_id"
                Dim cmd As New SqlCommand(sql)
                cmd.Parameters.Add("@irsaliye_id", SqlDbType.Int).Value = txt_int_irsaliye_id.Text
                _itemTable = tabloyaoku(cmd)
                _itemRow = _itemTable.Rows(0)
                For Each satir As DataRow In _itemTable.Rows
                    txt_int_irsaliye_id.Text = _itemRow("irsaliye_id")
                    ddl_int_fisislemturu_id.SelectedValue = _itemRow("irsaliyeislemturu_id")
                    txt_nva_fisno.Text = _itemRow("irsaliyeno")
                    msk_dat_fistarihi.Text = _itemRow("irsaliyetarihi")
                    _database.tarihduzelt(msk_dat_fistarihi)
                    msk_dat_fissaati.Text = _itemRow("irsaliyesaati").ToString
                    msk_dat_vadetarihi.Text = _itemRow("vadetarihi")
                    _database.tarihduzelt(msk_dat_vadetarihi)
                    ddl_int_depogiris_id.SelectedValue = _itemRow("depogiris_id")
                    txt_int_cari_id.Text = _itemRow("cari_id")
                    txt_nva_aciklama.Text = _itemRow("aciklama")
                    txt_mny_toplamtutar.Text = _itemRow("toplamtutar")
                    txt_int_toplammiktar.Text = _itemRow("toplammiktar")
                Next
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try

    End Sub
    ''' <summary>
    ''' Fills the combos from their data sources. This must run before the SelectedValue assignments
    ''' in listebilgileriniaktar, which select by value among the items already loaded.
    ''' </summary>
    Sub combodoldur()
        _operations.combo_doldur(ddl_int_birim_id, operator1.combotip.birim, 0, 0)
        _operations.combo_doldur(ddl_int_depogiris_id, operator1.combotip.depo, 0, 0)
        _operations.combo_doldur(ddl_int_fisislemturu_id, operator1.combotip.irsaliyeislemturu, 0, 0)
        _operations.combo_doldur(ddl_int_hareket_id, operator1.combotip.hareket, 0, 0)
        _operations.combo_doldur(ddl_int_kdvdahilharic_id, operator1.combotip.kdvdahilharic, 0, 0)
        _operations.combo_doldur(ddl_int_parabirimi_id, operator1.combotip.parabirimi, 1, 0)
    End Sub
    ''' <summary>
    ''' Returns the next note number: the largest irsaliyeno among notes with irsaliyeislemturu_id
    ''' 2, plus one, so 41 gives 42. With no such notes, MAX returns NULL and the result is 1. If an
    ''' exception occurs, only lbluyari is set and no number is returned.
    ''' </summary>
    Function fisnoolustur()
        Dim fisno As Integer = 0
        Try
            Dim sql As String = "select MAX(CONVERT(int,irsaliyeno)) AS fisno from tbl_irsaliye where irsaliyeislemturu_id=2"
            _itemTable = _database.oku_tabloya(sql)
            _itemRow = _itemTable.Rows(0)
            If String.IsNullOrEmpty(_itemRow("fisno").ToString) Then
                fisno += 1
            Else
                For Each satir As DataRow In _itemTable.Rows
                    fisno = CInt(satir("fisno")) + 1
                Next
            End If
            Return fisno
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Function
    ''' <summary>
    ''' Returns quantity times the lira unit price, and also stores the result in the form field
    ''' tutari. A blank quantity or price counts as 0, so the result is 0; 5 units of $10 at a rate
    ''' of 30 give 1500.
    ''' </summary>
    Function tutarihesapla()
        Dim miktar As Decimal = 0
        Dim fiyat As Decimal = 0
        If txt_int_miktar.Text <> "" Then
            miktar = txt_int_miktar.Text
        End If
        If txt_mny_birimfiyat.Text <> "" Then
            fiyat = txt_mny_birimfiyat.Text
            If ddl_int_parabirimi_id.Text = "$" Then
                fiyat = CDec(txt_mny_birimfiyat.Text) * dolarkuru
            End If
            If ddl_int_parabirimi_id.Text = "€" Then
                fiyat = CDec(txt_mny_birimfiyat.Text) * eurokuru
            End If
            If ddl_int_parabirimi_id.Text = "₺" Then
                fiyat = txt_mny_birimfiyat.Text
            End If
        End If
        tutari = miktar * fiyat
        Return tutari
    End Function
    ''' <summary>
    ''' Sums tutar over the saved lines of the current note. An aggregate query always returns one
    ''' row, so the loop assigns once. SUM is NULL when the note has no lines, and then the current
    ''' text of txt_mny_toplamtutar is returned.
    ''' </summary>
    Function toplamtutarhesapla()
        sql = "SELECT SUM(tutar) AS ToplamTutar  FROM tbl_stokhareket WHERE irsaliye_id=@irsaliye_id"
        Dim cmd As New SqlCommand(sql)
        cmd.Parameters.Add("@irsaliye_id", SqlDbType.Int).Value = txt_int_irsaliye_id.Text
        _itemTable = tabloyaoku(cmd)
        _itemRow = _itemTable.Rows(0)
        Dim toplamtutar As Decimal
        If IsDBNull(_itemRow("ToplamTutar")) Then
            toplamtutar = txt_mny_toplamtutar.Text
        Else
            For Each _itemRow In _itemTable.Rows
                toplamtutar = _itemRow("ToplamTutar")
            Next
        End If
        Return toplamtutar
    End Function
    ''' <summary>
    ''' Follows the same pattern for quantities. The result is an Integer, and when there are no
    ''' lines it falls back to txt_int_toplammiktar.
    ''' </summary>
    Function toplammiktarhesapla()
        sql = "SELECT SUM(miktar) AS ToplamMiktar  FROM tbl_stokhareket WHERE irsaliye_id=@irsaliye_id"
        Dim cmd As New SqlCommand(sql)
        cmd.Parameters.Add("@irsaliye_id", SqlDbType.Int).Value = txt_int_irsaliye_id.Text
        _itemTable = tabloyaoku(cmd)
        _itemRow = _itemTable.Rows(0)
        Dim toplammiktar As Integer
        If IsDBNull(_itemRow("ToplamMiktar")) Then
            toplammiktar = txt_int_toplammiktar.Text
        Else
            For Each _itemRow In _itemTable.Rows
                toplammiktar = _itemRow("ToplamMiktar")
            Next
        End If
        Return toplammiktar
    End Function
    ''' <summary>
    ''' Follows the same pattern for the stored discount amounts, and falls back to
    ''' txt_mny_toplamiskonto when the note has no lines.
    ''' </summary>
    Function toplamindirimhesapla()
        sql = "SELECT SUM(indirimtutari) AS Toplamİndirim  FROM tbl_stokhareket WHERE irsaliye_id=@irsaliye_id"
        Dim cmd As New SqlCommand(sql)
        cmd.Parameters.Add("@irsaliye_id", SqlDbType.Int).Value = txt_int_irsaliye_id.Text
        _itemTable = tabloyaoku(cmd)
        _itemRow = _itemTable.Rows(0)
        Dim Toplamİndirim As Decimal
        If IsDBNull(_itemRow("Toplamİndirim")) Then
            Toplamİndirim = txt_mny_toplamiskonto.Text
        Else
            For Each _itemRow In _itemTable.Rows
                Toplamİndirim = _itemRow("Toplamİndirim")
            Next
        End If
        Return Toplamİndirim
    End Function
    ''' <summary>
    ''' Follows the same pattern for stored VAT. Lines saved with kdvdahilharic_id 3 hold 0 here and
    ''' add nothing to the sum.
    ''' </summary>
    Function toplamkdvhesapla()
        sql = "SELECT SUM(kdvtutari) AS ToplamKdv  FROM  tbl_stokhareket WHERE irsaliye_id=@irsaliye_id"
        Dim cmd As New SqlCommand(sql)
        cmd.Parameters.Add("@irsaliye_id", SqlDbType.Int).Value = txt_int_irsaliye_id.Text
        _itemTable = tabloyaoku(cmd)
        _itemRow = _itemTable.Rows(0)
        Dim ToplamKdv As Decimal
        If IsDBNull(_itemRow("ToplamKdv")) Then
            ToplamKdv = txt_mny_toplamkdvtutari.Text
        Else
            For Each _itemRow In _itemTable.Rows
                ToplamKdv = _itemRow("ToplamKdv")
            Next
        End If
        Return ToplamKdv
    End Function
    ''' <summary>
    ''' VAT on the amount less the discount: 1500 with 150 off at 18 gives 1350 * 18 / 100 = 243. An
    ''' empty rate gives 0.
    ''' </summary>
    Function kdvhesapla()
        Dim kdvoran As Decimal = 0
        Dim kdvtutar As Decimal = 0
        If txt_int_kdv.Text <> "" Then
            kdvoran = txt_int_kdv.Text
            kdvtutar = (tutarihesapla() - indirimhesapla()) * kdvoran / 100
        End If
        Return kdvtutar
    End Function
    ''' <summary>
    ''' Returns the discount as a percentage of tutarihesapla, so 1500 at 10 gives 150. A blank rate
    ''' gives 0, and non-numeric text throws to the caller.
    ''' </summary>
    Function indirimhesapla()
        Dim indirimoran As Decimal = 0
        Dim indirimtutar As Decimal = 0
        If txt_int_iskonto.Text <> "" Then
            indirimoran = txt_int_iskonto.Text
            indirimtutar = tutarihesapla() * indirimoran / 100
        End If
        Return indirimtutar
    End Function
    ''' <summary>
    ''' Attaches a connection from _database.bag() and fills a new table. SqlDataAdapter.Fill opens
    ''' a closed connection itself and closes it again afterwards.
    ''' </summary>
    Private Function tabloyaoku(cmd As SqlCommand) As DataTable
        Dim tablo As New DataTable
        cmd.Connection = _database.bag()
        Using adaptor As New SqlDataAdapter(cmd)
            adaptor.Fill(tablo)
        End Using
        Return tablo
    End Function
    ''' <summary>
    ''' Resets the form for a new entry through temizle, clears the warning and enables the
    ''' note-save and add-line buttons.
    ''' </summary>
    Private Sub btnyeni_Click(sender As Object, e As EventArgs) Handles btnyeni.Click
        temizle()
        lbluyari.Text = ""
        btnfisguncelle.Enabled = True
        btnstokekle.Enabled = True
    End Sub

End Class
