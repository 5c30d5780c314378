' Handles the line items of a return document: reading a stock item's purchase price, checking the
' form, inserting, updating or deleting rows in tbl_stokhareket, and showing those rows in the
' grid. The footer totals come from SUM queries over the rows that share the current iade_id, and
' the form's own text boxes are used when no rows exist. btnstokekle_Click and btnstokcikar_Click
' drive the flow: first the document header is saved through faturakaydet, then the line is
' written, then the footer and grid are refreshed. The shared fields sql, _dataTable and _dataRow
' are overwritten by every total query. A line id of -1 in txt_int_stokhareket_id marks the next
' line save as an insert.
Imports System.Globalization
Partial Public Class frmhrkiadealistan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Looks up the stock item typed in txt_int_stok_id and copies its alisfiyati into the unit
    ''' price box. Any failure, such as non-numeric text or no matching row making Rows(0) throw,
    ''' ends in the empty Catch, so the price box stays as it was and no message is shown.
    ''' </summary>
    Private Sub prknde_Click(sender As Object, e As EventArgs) Handles prknde.Click
        Try

            Dim myQuery As String = "select * from view_stok where stok_id=" & CInt(txt_int_stok_id.Text)
            dtmalzeme = _database.oku_tabloya(myQuery)
            drmalzeme = dtmalzeme.Rows(0)

            If drmalzeme("stok_id") IsNot Nothing Then
                For Each drmalzeme In dtmalzeme.Rows
                    txt_mny_birimfiyat.Text = drmalzeme("alisfiyati")
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Keeps one WarehouseTableForm per form. It creates a new one only when none exists or the old
    ''' one was closed and disposed. Otherwise it restores the existing window and brings it
    ''' forward.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If childForm3 Is Nothing OrElse childForm3.IsDisposed Then
            childForm3 = New WarehouseTableForm()
            childForm3.Show()
        Else
            If childForm3.WindowState = FormWindowState.Minimized Then
                childForm3.WindowState = FormWindowState.Normal
            End If
            childForm3.BringToFront()
            childForm3.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Uses the same single-instance pattern as Button1_Click, with UnitForm held in childForm4.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If childForm4 Is Nothing OrElse childForm4.IsDisposed Then
            childForm4 = New UnitForm()
            childForm4.Show()
        Else
            If childForm4.WindowState = FormWindowState.Minimized Then
                childForm4.WindowState = FormWindowState.Normal
            End If
            childForm4.BringToFront()
            childForm4.Focus()
        End If
    End Sub
    ''' <summary>
    ''' SUM without GROUP BY always returns exactly one row, so Rows(0) is safe and the loop reads
    ''' that single row. When the document has no lines, the sum is NULL and the current value of
    ''' txt_int_toplammiktar is returned unchanged.
    ''' </summary>
    Function toplammiktarhesapla()
        sql = "SELECT SUM(miktar) AS ToplamMiktar " &
              " FROM tbl_stokhareket WHERE iade_id=" & CInt(txt_int_iade_id.Text)
        _dataTable = _database.oku_tabloya(sql)
        _dataRow = _dataTable.Rows(0)
        Dim toplam As Decimal
        If IsDBNull(_dataRow("ToplamMiktar")) Then
            toplam = txt_int_toplammiktar.Text
        Else
            For Each _dataRow In _dataTable.Rows
                toplam = _dataRow("ToplamMiktar")
            Next
        End If
        Return toplam
    End Function
    ''' <summary>
    ''' Sums indirimtutari for the current return. When there are no lines, it falls back to the
    ''' text in txt_mny_toplamiskonto. The alias contains a dotted capital İ, and the IsDBNull and
    ''' loop lookups must spell it the same way.
    ''' </summary>
    Function toplamindirimhesapla()
        sql = "SELECT SUM(indirimtutari) AS Toplamİndirim " &
              " FROM tbl_stokhareket WHERE iade_id=" & CInt(txt_int_iade_id.Text)
        _dataTable = _database.oku_tabloya(sql)
        _dataRow = _dataTable.Rows(0)
        Dim toplam As Decimal
        If IsDBNull(_dataRow("Toplamİndirim")) Then
            toplam = txt_mny_toplamiskonto.Text
        Else
            For Each _dataRow In _dataTable.Rows
                toplam = _dataRow("Toplamİndirim")
            Next
        End If
        Return toplam
    End Function
    ''' <summary>
    ''' Sums kdvtutari for the current return in the same way. When the sum is NULL, the value
    ''' already shown in txt_mny_toplamkdvtutari is kept.
    ''' </summary>
    Function toplamkdvhesapla()
        sql = "SELECT SUM(kdvtutari) AS ToplamKdv " &
              " FROM  tbl_stokhareket WHERE iade_id=" & CInt(txt_int_iade_id.Text)
        _dataTable = _database.oku_tabloya(sql)
        _dataRow = _dataTable.Rows(0)
        Dim toplam As Decimal
        If IsDBNull(_dataRow("ToplamKdv")) Then
            toplam = txt_mny_toplamkdvtutari.Text
        Else
            For Each _dataRow In _dataTable.Rows
                toplam = _dataRow("ToplamKdv")
            Next
        End If
        Return toplam
    End Function
    ''' <summary>
    ''' Returns the VAT rate as a percentage of tutarihesapla() less the discount. For example,
    ''' 1000 with 100 off at 18 gives 162. An empty rate box gives 0.
    ''' </summary>
    Function CalculateVat()
        ' Both start at 0, so an empty rate box returns 0 instead of failing the text-to-Decimal
        ' conversion.
        Dim myKdv As Decimal = 0
        Dim kdv As Decimal = 0
        If txt_int_kdv.Text <> "" Then
            myKdv = txt_int_kdv.Text
            kdv = ((tutarihesapla() - indirimhesapla()) * myKdv) / 100
        End If
        Return kdv
    End Function
    ''' <summary>
    ''' Gives the discount amount as a percentage of tutarihesapla(). For example, 1000 at 10 gives
    ''' 100. An empty discount box gives 0. CalculateVat and the stored line amounts subtract this
    ''' value to get the discounted base.
    ''' </summary>
    Function indirimhesapla()
        Dim myIndirim As Decimal = 0
        Dim indirim As Decimal = 0
        If txt_int_iskonto.Text <> "" Then
            myIndirim = txt_int_iskonto.Text
            indirim = (tutarihesapla() * myIndirim) / 100
        End If
        Return indirim
    End Function
    ''' <summary>
    ''' Checks the inputs in a fixed order and shows a message only for the first one missing. The
    ''' blank date mask reads "  .  .". A dollar or euro line also needs a nonzero rate in dolarkuru
    ''' or eurokuru. It returns True only when every check passes. Otherwise sonuc stays Nothing,
    ''' which the caller's "= True" test treats as false.
    ''' </summary>
    Function verikontrol()
        Dim bsonuc As Boolean
        Dim sonuc
        bsonuc = False
        Dim mesaj As String = ""
        lbluyari.Text = ""
        If msk_dat_faturatarihi.Text = "  .  ." Then
            MessageBox.Show("İade Tarihini Seçiniz")
        ElseIf txt_nva_faturano.Text = "" Then
            MessageBox.Show("İade Noyu giriniz")
        ElseIf ddl_int_depocikis_id.SelectedValue = 0 Then
            MessageBox.Show("Depo seçiniz")
        ElseIf txt_int_cari_id.Text = "" Then
            MessageBox.Show("Cari Seçiniz")
        ElseIf txt_int_stok_id.Text = "" Then
            MessageBox.Show("Stok Seçiniz")
        ElseIf txt_int_kdv.Text = "" Then
            MessageBox.Show("Kdvyi Giriniz")
        ElseIf txt_int_iskonto.Text = "" Then
            MessageBox.Show("İndirimi Giriniz")
        ElseIf txt_int_miktar.Text = "" Then
            MessageBox.Show("Miktarı giriniz")
        ElseIf txt_mny_birimfiyat.Text = "" Then
            MessageBox.Show("Birim fiyatı giriniz")
        ElseIf (ddl_int_parabirimi_id.Text = "$" And dolarkuru = 0) Or (ddl_int_parabirimi_id.Text = "€" And eurokuru = 0) Then
            MessageBox.Show("Kur bulunamadı")
        Else
            If ddl_int_depocikis_id.Text <> "" And txt_int_stok_id.Text <> "" And txt_int_cari_id.Text <> "" And txt_int_miktar.Text <> "" And txt_mny_birimfiyat.Text <> "" Then
                bsonuc = True
                sonuc = bsonuc
            End If
        End If
        Return sonuc
    End Function
    ''' <summary>
    ''' Fills dgv_tbl_stokhareket with the lines of the current return from view_stokhareket. A load
    ''' error is shown in lbluyari and does not raise.
    ''' </summary>
    Sub stokhareketgösterkdv()

        Try
            lbluyari.Text = ""

            Dim myQuery As String = ""
            ' The filter is built first and then appended after "where 1=1". For example, iade_id
            ' 5 gives "... where 1=1 and iade_id=5".
            myQuery &= " and iade_id=" & CInt(txt_int_iade_id.Text)
            myQuery = "select    stokhareket_id,iade_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim, birimfiyat,parabirimi_id, parabirimi, tlbirimfiyat, tutar, indirimorani, indirimtutari, kdvorani, kdvtutari, geneltutar " &
                " from view_stokhareket where 1=1" & myQuery
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(myQuery)
            For Each column As DataGridViewColumn In dgv_tbl_stokhareket.Columns
                ' Contains("tutar") already matches geneltutar, indirimtutari and kdvtutari, and
                ' "birimfiyat" matches tlbirimfiyat. So the six money columns get two decimals
                ' with Turkish separators, for example 1234.5 shown as 1.234,50.
                If column.Name.Contains("tutar") Or column.Name.Contains("geneltutar") Or
                    column.Name.Contains("birimfiyat") Or column.Name.Contains("tlbirimfiyat") Or
                    column.Name.Contains("indirimtutari") Or column.Name.Contains("kdvtutari") Then
                    column.DefaultCellStyle.Format = "N2"
                    column.DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("tr-TR")
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Sums geneltutar for the current return. With no lines it falls back to the grand total box,
    ''' which must then hold text that converts to Decimal.
    ''' </summary>
    Function toplamgeneltutarhesapla() As Decimal
        sql = "SELECT SUM(geneltutar) AS ToplamGeneltutar " &
              " FROM tbl_stokhareket WHERE iade_id=" & CInt(txt_int_iade_id.Text)
        _dataTable = _database.oku_tabloya(sql)
        _dataRow = _dataTable.Rows(0)
        Dim toplam As Decimal
        If IsDBNull(_dataRow("ToplamGeneltutar")) Then
            toplam = txt_mny_geneltoplam.Text
        Else
            For Each _dataRow In _dataTable.Rows
                toplam = _dataRow("ToplamGeneltutar")
            Next
        End If
        Return toplam
    End Function
    ''' <summary>
    ''' Refreshes every footer box. Each total runs its own query, so the discount sum is read
    ''' twice. The subtotal box is the gross sum minus the discount sum, for example 1000 - 100 =
    ''' 900.
    ''' </summary>
    Sub faturaaltbasliklariguncelle()

        txt_int_toplammiktar.Text = toplammiktarhesapla()
        txt_mny_tutar.Text = tutarihesapla()
        txt_mny_toplamtutar.Text = toplamtutarhesapla()
        txt_mny_toplamiskonto.Text = toplamindirimhesapla()
        txt_mny_toplamaratoplam.Text = toplamtutarhesapla() - toplamindirimhesapla()
        txt_mny_toplamkdvtutari.Text = toplamkdvhesapla()
        ' Only the grand total is formatted with N2. The other boxes take the default string
        ' conversion of their values.
        txt_mny_geneltoplam.Text = toplamgeneltutarhesapla().ToString("N2")
    End Sub
    ''' <summary>
    ''' Writes the line on the form. An id of -1 inserts a new row. Any other id updates that row.
    ''' Both branches bind the same values and then refresh the footer. Errors go to lbluyari, which
    ''' callers check afterwards.
    ''' </summary>
    Sub stokhareketekle()
        Try
            If txt_int_stokhareket_id.Text = -1 Then
                Dim cmd As SqlClient.SqlCommand
                cmd = New SqlClient.SqlCommand
                cmd.Connection = _database.CreateConnectionFromSettings()
                cmd.CommandText = "set dateformat dmy insert into tbl_stokhareket(stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,hareket_id,tutar,iade_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar) values 
                (@stok_id,@depocikis_id,@miktar,@birimfiyat,@parabirimi_id,@tlbirimfiyat,@hareket_id,@tutar,@iade_id,@kdvdahilharic_id,@kdvorani,@indirimorani,@kdvtutari,@indirimtutari,@aratoplamtutari,@geneltutar)"
                cmd.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                cmd.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                cmd.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                cmd.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                cmd.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue
                ' tlbirimfiyat is the unit price in lira. For example, 10 at a dolarkuru of 30
                ' gives 300. For lira the entered price is used as is. For any other currency
                ' text, birimfiyati keeps whatever value it held from an earlier call.
                If ddl_int_parabirimi_id.Text = "$" Then
                    birimfiyati = txt_mny_birimfiyat.Text * dolarkuru
                End If
                If ddl_int_parabirimi_id.Text = "€" Then
                    birimfiyati = txt_mny_birimfiyat.Text * eurokuru
                End If
                If ddl_int_parabirimi_id.Text = "₺" Then
                    birimfiyati = txt_mny_birimfiyat.Text
                End If
                cmd.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati
                cmd.Parameters.Add("@hareket_id", SqlDbType.Int).Value = ddl_int_hareket_id.SelectedValue
                cmd.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                cmd.Parameters.Add("@iade_id", SqlDbType.Int).Value = txt_int_iade_id.Text
                cmd.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = VatInclusionComboBox.SelectedValue
                cmd.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                cmd.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text
                ' A kdvdahilharic_id of 2 stores VAT computed by CalculateVat, and 3 stores zero
                ' VAT.
                If VatInclusionComboBox.SelectedValue = 2 Then
                    cmd.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = CalculateVat()
                End If
                If VatInclusionComboBox.SelectedValue = 3 Then
                    cmd.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                End If
                ' The discount and the discounted subtotal are computed from the same inputs as
                ' tutar. For example, 1000 at 10% gives 100 and 900.
                cmd.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                cmd.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                If VatInclusionComboBox.SelectedValue = 2 Then
                    ' The VAT-included total is the discounted amount plus VAT, and the VAT is
                    ' taken from the discounted amount. For example, a tutar of 1000 at 10%
                    ' discount and 18% VAT gives 900 + 162 = 1062.
                    cmd.Parameters.Add("@geneltutar", SqlDbType.Float).Value = (tutarihesapla() - indirimhesapla()) + CalculateVat()
                End If
                ' With inclusion value 3 no VAT is added, so the grand total equals the discounted
                ' subtotal, for example 900.
                If VatInclusionComboBox.SelectedValue = 3 Then
                    cmd.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                End If

                ' The connection is opened only for this one statement and closed straight after.
                ' An exception still closes it and then lands in the Catch.
                Try
                    cmd.Connection.Open()
                    cmd.ExecuteNonQuery()
                Finally
                    cmd.Connection.Close()
                End Try
                ' Runs only after the insert succeeded, because an exception skips to the Catch
                ' and leaves the footer as it was.
                faturaaltbasliklariguncelle()
            Else
                ' The warning is cleared first so that btnstokekle_Click can tell from lbluyari
                ' whether this update failed.
                lbluyari.Text = ""
                Dim cmd As SqlClient.SqlCommand
                cmd = New SqlClient.SqlCommand
                cmd.Connection = _database.CreateConnectionFromSettings()
                cmd.CommandText = "set dateformat dmy update tbl_stokhareket set stok_id=@stok_id,depocikis_id=@depocikis_id,miktar=@miktar,birimfiyat=@birimfiyat,parabirimi_id=@parabirimi_id,tlbirimfiyat=@tlbirimfiyat,hareket_id=@hareket_id,tutar=@tutar,iade_id=@iade_id,kdvdahilharic_id=@kdvdahilharic_id,kdvorani=@kdvorani,
                indirimorani=@indirimorani,kdvtutari=@kdvtutari,indirimtutari=@indirimtutari,aratoplamtutari=@aratoplamtutari,geneltutar=@geneltutar where stokhareket_id=@stokhareket_id "
                ' The row to change is chosen by the hidden line id. Every other column is
                ' overwritten with the current form values.
                cmd.Parameters.Add("@stokhareket_id", SqlDbType.Int).Value = txt_int_stokhareket_id.Text
                cmd.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                cmd.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                cmd.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                cmd.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                cmd.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue
                If ddl_int_parabirimi_id.Text = "$" Then
                    birimfiyati = txt_mny_birimfiyat.Text * dolarkuru
                End If
                If ddl_int_parabirimi_id.Text = "€" Then
                    birimfiyati = txt_mny_birimfiyat.Text * eurokuru
                End If
                If ddl_int_parabirimi_id.Text = "₺" Then
                    birimfiyati = txt_mny_birimfiyat.Text
                End If
                cmd.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati
                cmd.Parameters.Add("@hareket_id", SqlDbType.Int).Value = ddl_int_hareket_id.SelectedValue
                cmd.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                cmd.Parameters.Add("@iade_id", SqlDbType.Int).Value = txt_int_iade_id.Text
                cmd.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = VatInclusionComboBox.SelectedValue
                cmd.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                cmd.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text
                If VatInclusionComboBox.SelectedValue = 2 Then
                    cmd.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = CalculateVat()
                End If
                If VatInclusionComboBox.SelectedValue = 3 Then
                    cmd.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                End If
                cmd.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                cmd.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                If VatInclusionComboBox.SelectedValue = 2 Then
                    cmd.Parameters.Add("@geneltutar", SqlDbType.Float).Value = (tutarihesapla() - indirimhesapla()) + CalculateVat()
                End If
                If VatInclusionComboBox.SelectedValue = 3 Then
                    cmd.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                End If
                Try
                    cmd.Connection.Open()
                    cmd.ExecuteNonQuery()
                Finally
                    cmd.Connection.Close()
                End Try
                faturaaltbasliklariguncelle()
            End If
        Catch ex As Exception

            lbluyari.Text = ex.Message.ToString()
        End Try

    End Sub
    ''' <summary>
    ''' Order matters. The header is saved first so that txt_int_iade_id holds a real id. A value of
    ''' -1 there stops before any line is written. After a line is written, the id is reset to -1 so
    ''' the next save inserts. The header is then saved again with the refreshed footer, and the
    ''' grid is reloaded. The list form's headers are refreshed even when validation fails.
    ''' </summary>
    Private Sub btnstokekle_Click(sender As Object, e As EventArgs) Handles btnstokekle.Click
        Try
            If verikontrol() = True Then
                faturakaydet()
                If txt_int_iade_id.Text = -1 Then Exit Sub
                stokhareketekle()
                ' Stops when an existing line was edited and the update left an error message. The
                ' line id is left in place so that the user can retry.
                If txt_int_stokhareket_id.Text <> -1 And lbluyari.Text <> "" Then Exit Sub
                txt_int_stokhareket_id.Text = -1
                faturakaydet()
                stokhareketgösterkdv()
            End If
            frmlstiade.baslikgoster()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the grid's selected line by its stokhareket_id cell. With no current row, the cell
    ''' access throws and the message lands in lbluyari.
    ''' </summary>
    Sub stokhareketcikar()
        Try
            lbluyari.Text = ""
            Dim cmd As SqlClient.SqlCommand
            cmd = New SqlClient.SqlCommand
            cmd.Connection = _database.CreateConnectionFromSettings()
            cmd.CommandText = "delete from tbl_stokhareket where stokhareket_id=@stokhareket_id"
            cmd.Parameters.Add("@stokhareket_id", SqlDbType.Int).Value = dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value
            cmd.Connection.Open()
            cmd.ExecuteNonQuery()
            cmd.Connection.Close()
            frmlstiade.baslikgoster()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try

    End Sub
    ''' <summary>
    ''' Relies on stokhareketcikar clearing lbluyari before it deletes, so a non-empty label means
    ''' the delete failed and nothing further is refreshed. On success the footer, line id, header,
    ''' grid and list form are brought up to date in that order.
    ''' </summary>
    Private Sub btnstokcikar_Click(sender As Object, e As EventArgs) Handles btnstokcikar.Click
        stokhareketcikar()
        If lbluyari.Text <> "" Then Exit Sub
        faturaaltbasliklariguncelle()
        txt_int_stokhareket_id.Text = -1
        faturakaydet()
        stokhareketgösterkdv()
        frmlstiade.baslikgoster()
    End Sub
    ''' <summary>
    ''' Runs one parameterised statement against the lines of the current return and then recomputes
    ''' the footer. Errors are shown in lbluyari.
    ''' </summary>
    Sub stokhareketguncelle()
        Try
            lbluyari.Text = ""
            Dim cmd As SqlClient.SqlCommand
            cmd = New SqlClient.SqlCommand
            cmd.Connection = _database.CreateConnectionFromSettings()
            cmd.CommandText = "set dateformat dmy update tbl_stokhareket set iade_id=@iade_id" &
                " where iade_id=@iade_id"
            cmd.Parameters.Add("@iade_id", SqlDbType.Int).Value = txt_int_iade_id.Text
            cmd.Connection.Open()
            cmd.ExecuteNonQuery()
            cmd.Connection.Close()
            faturaaltbasliklariguncelle()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
End Class
