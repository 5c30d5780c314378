' Keeps the line items and footer totals of a return document in step with tbl_stokhareket. The
' add button validates the inputs with verikontrol, saves the header through faturakaydet, then
' inserts or updates one line in stokhareketekle. It then resets txt_int_stokhareket_id to -1 and
' reloads the grid. Each write or delete is followed by faturaaltbasliklariguncelle, which reruns
' SUM queries filtered by txt_int_iade_id and writes the results into the footer boxes. The total
' helpers share the sql, _resultTable and _resultRow variables, so each result holds only until
' the next helper runs.
Imports System.Data.SqlClient

Partial Public Class frmhrkiadesatistan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the sum of tutar over all lines of the current return. A SUM query always yields
    ''' exactly one row, so Rows(0) exists even when there are no lines; in that case the value is
    ''' DBNull.
    ''' </summary>
    Public Function toplamtutarhesapla()

        sql = "SELECT SUM(tutar) AS ToplamTutar  FROM tbl_stokhareket WHERE iade_id=" & Val(txt_int_iade_id.Text)
        _resultTable = _database.oku_tabloya(sql)
        _resultRow = _resultTable.Rows(0)
        Dim toplam As Decimal
        ' With no lines the function returns whatever the footer box already shows, converted to
        ' Decimal, rather than zero.
        If IsDBNull(_resultRow("ToplamTutar")) Then
            toplam = txt_mny_toplamtutar.Text
        Else
            ' The loop runs once over the single aggregate row, so toplam ends up as that row's
            ' sum.
            For Each _resultRow In _resultTable.Rows
                toplam = _resultRow("ToplamTutar")
            Next
        End If
        Return toplam
    End Function

    ''' <summary>
    ''' Opens at most one WarehouseTableForm: it creates a new one only when none exists or the last
    ''' one was closed, otherwise it restores and focuses the existing window.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If childForm3 Is Nothing OrElse childForm3.IsDisposed Then
            childForm3 = New WarehouseTableForm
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
    ''' Same single-window pattern as Button1_Click, kept in childForm4 for UnitForm.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If childForm4 Is Nothing OrElse childForm4.IsDisposed Then
            childForm4 = New UnitForm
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
    ''' Loads the retail price (satisfiyati) of the selected stock item into the unit price box. If
    ''' no row matches, Rows(0) throws and the catch leaves the box unchanged.
    ''' </summary>
    Private Sub prknde_Click(sender As Object, e As EventArgs) Handles prknde.Click
        Try
            Dim sql As String
            sql = "select * from view_stok where stok_id=" & Val(txt_int_stok_id.Text)

            dtmalzeme = _database.oku_tabloya(sql)
            drmalzeme = dtmalzeme.Rows(0)
            If Not drmalzeme("stok_id") Is Nothing Then

                For Each drmalzeme In dtmalzeme.Rows
                    txt_mny_birimfiyat.Text = drmalzeme("satisfiyati")
                Next
            End If


        Catch ex As Exception


        End Try
    End Sub

    ''' <summary>
    ''' Wholesale counterpart of prknde_Click, copying toptansatisfiyati instead of satisfiyati.
    ''' </summary>
    Private Sub tptn_Click(sender As Object, e As EventArgs) Handles tptn.Click
        Try
            Dim sql As String
            sql = "select * from view_stok where stok_id=" & Val(txt_int_stok_id.Text)
            dtmalzeme = _database.oku_tabloya(sql)
            drmalzeme = dtmalzeme.Rows(0)
            If Not drmalzeme("stok_id") Is Nothing Then

                For Each drmalzeme In dtmalzeme.Rows
                    txt_mny_birimfiyat.Text = drmalzeme("toptansatisfiyati")
                Next
            End If
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Sums miktar for the current return; with no lines it falls back to the current text of
    ''' txt_int_toplammiktar.
    ''' </summary>
    Public Function toplammiktarhesapla()

        sql = "SELECT SUM(miktar) AS ToplamMiktar  FROM tbl_stokhareket WHERE iade_id=" & Val(txt_int_iade_id.Text)
        _resultTable = _database.oku_tabloya(sql)
        _resultRow = _resultTable.Rows(0)
        Dim toplam As Decimal
        If IsDBNull(_resultRow("ToplamMiktar")) Then
            toplam = txt_int_toplammiktar.Text
        Else
            For Each _resultRow In _resultTable.Rows
                toplam = _resultRow("ToplamMiktar")
            Next
        End If
        Return toplam
    End Function
    ''' <summary>
    ''' Sums indirimtutari for the current return; with no lines it falls back to
    ''' txt_int_toplamiskonto.
    ''' </summary>
    Public Function toplamindirimhesapla()

        sql = "SELECT SUM(indirimtutari) AS Toplamİndirim  FROM tbl_stokhareket WHERE iade_id=" & Val(txt_int_iade_id.Text)
        _resultTable = _database.oku_tabloya(sql)
        _resultRow = _resultTable.Rows(0)
        Dim toplam As Decimal
        If IsDBNull(_resultRow("Toplamİndirim")) Then
            toplam = txt_mny_toplamiskonto.Text
        Else
            For Each _resultRow In _resultTable.Rows
                toplam = _resultRow("Toplamİndirim")
            Next
        End If
        Return toplam
    End Function
    ''' <summary>
    ''' Sums kdvtutari for the current return; with no lines it falls back to
    ''' txt_int_toplamkdvtutari.
    ''' </summary>
    Public Function toplamkdvhesapla()

        sql = "SELECT SUM(kdvtutari) AS ToplamKdv  FROM  tbl_stokhareket WHERE iade_id=" & Val(txt_int_iade_id.Text)
        _resultTable = _database.oku_tabloya(sql)
        _resultRow = _resultTable.Rows(0)
        Dim toplam As Decimal
        If IsDBNull(_resultRow("ToplamKdv")) Then
            toplam = txt_mny_toplamkdvtutari.Text
        Else
            For Each _resultRow In _resultTable.Rows
                toplam = _resultRow("ToplamKdv")
            Next
        End If
        Return toplam
    End Function
    'kdv hesapla
    Public Function CalculateVat()
        Dim tutar As Decimal = 0
        Dim kdvTutari As Decimal = 0
        ' Empty rate gives 0 VAT. The rate is a percentage of tutarihesapla() less the discount:
        ' 200 with 20 off at 18 gives 32.4.
        If Not txt_int_kdv.Text = "" Then
            ' tutar holds the VAT rate here, not an amount; text that is not numeric throws when
            ' converted to Decimal.
            tutar = txt_int_kdv.Text
            kdvTutari = ((tutarihesapla() - indirimhesapla()) * tutar) / 100
        End If

        Return kdvTutari

    End Function
    'indirim hesapla
    Public Function indirimhesapla()
        Dim tutar As Decimal = 0
        Dim iskontoTutari As Decimal = 0
        ' An empty discount box gives 0. Otherwise the rate is a percentage of tutarihesapla():
        ' 200 at 10 gives 20, the figure CalculateVat subtracts before applying VAT.
        If Not txt_int_iskonto.Text = "" Then
            tutar = txt_int_iskonto.Text
            iskontoTutari = (tutarihesapla() * tutar) / 100
        End If

        Return iskontoTutari

    End Function
    ''' <summary>
    ''' Runs the checks in order and shows a message only for the first one that fails. The function
    ''' value is set to True only in the last branch, so on any failed check the caller's "= True"
    ''' test is false.
    ''' </summary>
    Public Function verikontrol()

        lbluyari.Text = ""
        Dim sonuc As Boolean = False
        Dim mesaj As String = ""
        ' "  .  ." is what the date mask shows when no date has been typed.
        If msk_dat_faturatarihi.Text = "  .  ." Then

            MessageBox.Show("İade Tarihini Seçiniz")
        ElseIf txt_nva_faturano.Text = "" Then
            MessageBox.Show("İade Noyu giriniz")
        ElseIf ddl_int_depogiris_id.SelectedValue = 0 Then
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

        ElseIf Not ddl_int_depogiris_id.Text = "" And Not txt_int_stok_id.Text = "" And Not txt_int_cari_id.Text = "" And Not txt_int_miktar.Text = "" And Not txt_mny_birimfiyat.Text = "" Then
            sonuc = True
            verikontrol = sonuc
        End If

    End Function
    ''' <summary>
    ''' Reloads the grid with the lines of the current return only. The "where 1=1" base lets the
    ''' iade_id filter be appended as a plain " and ..." clause.
    ''' </summary>
    Public Sub stokhareketgösterkdv()
        Try
            lbluyari.Text = ""
            Dim sql As String
            sql = ""
            sql = sql & " and iade_id=" & Val(txt_int_iade_id.Text)
            Dim select1 As String = "stokhareket_id,iade_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim, birimfiyat,parabirimi_id, parabirimi, tlbirimfiyat, "
            Dim select2 = "tutar, indirimorani, indirimtutari, kdvorani, kdvtutari, geneltutar "
            Dim table = " from view_stokhareket where 1=1"

            sql = "select    " & select1 & select2 & table & sql

            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sql)

            For Each satir As DataGridViewColumn In dgv_tbl_stokhareket.Columns
                ' Any column whose name contains "tutar" or "birimfiyat" gets two decimals and
                ' right alignment under tr-TR, so 1234.5 shows as 1.234,50.
                If satir.Name.Contains("tutar") Or satir.Name.Contains("geneltutar") Or satir.Name.Contains("birimfiyat") Or satir.Name.Contains("tlbirimfiyat") Or satir.Name.Contains("indirimtutari") Or satir.Name.Contains("kdvtutari") Then
                    satir.DefaultCellStyle.Format = "N2"

                    satir.DefaultCellStyle.FormatProvider = Globalization.CultureInfo.GetCultureInfo("tr-TR")
                    satir.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If

            Next
        Catch ex As Exception

            ' Query errors are shown in lbluyari instead of being raised, and the grid keeps its
            ' previous data.
            lbluyari.Text = ex.Message
        End Try

    End Sub
    ''' <summary>
    ''' The grand total is the sum of geneltutar, which already includes VAT for lines where VAT was
    ''' added.
    ''' </summary>
    Public Function toplamgeneltutarhesapla() As Decimal

        sql = "SELECT SUM(geneltutar) AS ToplamGeneltutar  FROM tbl_stokhareket WHERE iade_id=" & Val(txt_int_iade_id.Text)
        _resultTable = _database.oku_tabloya(sql)
        _resultRow = _resultTable.Rows(0)
        If IsDBNull(_resultRow("ToplamGeneltutar")) Then
            ' On NULL there are no lines, so the grand total is zero.
            toplamgeneltutarhesapla = 0
        Else
            For Each _resultRow In _resultTable.Rows
                toplamgeneltutarhesapla = _resultRow("ToplamGeneltutar")
            Next
        End If
    End Function

    ''' <summary>
    ''' Refreshes every footer box from the database, so it must run after a line is written or
    ''' deleted. Each call to a total helper runs its own query.
    ''' </summary>
    Public Sub faturaaltbasliklariguncelle()

        txt_int_toplammiktar.Text = toplammiktarhesapla()
        txt_mny_tutar.Text = tutarihesapla()
        txt_mny_toplamtutar.Text = toplamtutarhesapla()
        txt_mny_toplamiskonto.Text = toplamindirimhesapla()
        ' The subtotal is the line total minus the discount, e.g. 200 − 20 = 180.
        txt_mny_toplamaratoplam.Text = toplamtutarhesapla() - toplamindirimhesapla()
        txt_mny_toplamkdvtutari.Text = toplamkdvhesapla()
        ' Only the grand total is written with N2; the other boxes take the default
        ' string form of the Decimal.
        txt_mny_geneltoplam.Text = toplamgeneltutarhesapla().ToString("N2")


    End Sub
    ''' <summary>
    ''' txt_int_stokhareket_id of -1 marks a new line to insert; any other value is the id of the
    ''' line to update. Both branches bind the same values.
    ''' </summary>
    Public Sub stokhareketekle()
        Try

            ' The "set dateformat dmy" prefix makes the server read dates as day-month-year for
            ' this batch.
            If txt_int_stokhareket_id.Text = -1 Then
                Dim cmd As New SqlCommand
                cmd.Connection = _database.bag
                cmd.CommandText = "set dateformat dmy insert into tbl_stokhareket(stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,hareket_id,tutar,iade_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar) values 
                (@stok_id,@depocikis_id,@miktar,@birimfiyat,@parabirimi_id,@tlbirimfiyat,@hareket_id,@tutar,@iade_id,@kdvdahilharic_id,@kdvorani,@indirimorani,@kdvtutari,@indirimtutari,@aratoplamtutari,@geneltutar)"
                cmd.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                cmd.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                cmd.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                cmd.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                cmd.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue
                ' tlbirimfiyat is the unit price in ₺. A $ price of 10 at a dolarkuru of 30 gives
                ' 300, and a ₺ price is copied as it is. birimfiyati is shared outside this
                ' method, so a currency symbol other than these three keeps its last value.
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
                ' tutar, discount and VAT are all recomputed from the current input boxes at save
                ' time, not read back from the database.
                cmd.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                cmd.Parameters.Add("@iade_id", SqlDbType.Int).Value = txt_int_iade_id.Text
                cmd.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = ddl_int_kdvdahilharic_id.SelectedValue
                cmd.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                cmd.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text
                ' Value 2 in the VAT-mode list stores the computed VAT, and value 3 stores 0.
                If ddl_int_kdvdahilharic_id.SelectedValue = 2 Then
                    cmd.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = CalculateVat()
                End If
                If ddl_int_kdvdahilharic_id.SelectedValue = 3 Then
                    cmd.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0

                End If

                cmd.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                cmd.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()

                If ddl_int_kdvdahilharic_id.SelectedValue = 2 Then
                    ' With value 2 the line total adds VAT to the subtotal: 180 + 32.4 = 212.4; with
                    ' value 3 it stays 180.
                    cmd.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla() + CalculateVat()
                End If
                If ddl_int_kdvdahilharic_id.SelectedValue = 3 Then
                    cmd.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                End If

                ' The connection is closed in Finally, so a failed ExecuteNonQuery does not leave
                ' it open. The exception then reaches the outer catch and appears in lbluyari.
                cmd.Connection.Open()
                Try
                    cmd.ExecuteNonQuery()
                Finally
                    cmd.Connection.Close()
                End Try
                ' The footer is refreshed only after a successful insert, because an exception
                ' skips this call.
                faturaaltbasliklariguncelle()
            Else
                lbluyari.Text = ""
                Dim cmd As New SqlCommand
                cmd.Connection = _database.bag

                cmd.CommandText = "set dateformat dmy update tbl_stokhareket set stok_id=@stok_id,depocikis_id=@depocikis_id,miktar=@miktar,birimfiyat=@birimfiyat,parabirimi_id=@parabirimi_id,tlbirimfiyat=@tlbirimfiyat,hareket_id=@hareket_id,tutar=@tutar,iade_id=@iade_id,kdvdahilharic_id=@kdvdahilharic_id,kdvorani=@kdvorani,
                indirimorani=@indirimorani,kdvtutari=@kdvtutari,indirimtutari=@indirimtutari,aratoplamtutari=@aratoplamtutari,geneltutar=@geneltutar where stokhareket_id=@stokhareket_id "

                ' The WHERE clause targets exactly the line whose id is in txt_int_stokhareket_id.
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
                cmd.Parameters.Add("@iade_id", SqlDbType.Int).Value = txt_int_iade_id.Text
                cmd.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = ddl_int_kdvdahilharic_id.SelectedValue
                cmd.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                cmd.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text

                If ddl_int_kdvdahilharic_id.SelectedValue = 2 Then
                    cmd.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = CalculateVat()

                End If

                If ddl_int_kdvdahilharic_id.SelectedValue = 3 Then
                    cmd.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0

                End If


                cmd.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                cmd.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()

                If ddl_int_kdvdahilharic_id.SelectedValue = 2 Then
                    cmd.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla() + CalculateVat()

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
                ' As with the insert, the footer totals are refreshed only when the update
                ' succeeds.
                faturaaltbasliklariguncelle()


            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try


    End Sub
    ''' <summary>
    ''' Sequence: validate, save the header, write the line, reset the line id, save the header
    ''' again, reload the grid.
    ''' </summary>
    Private Sub btnstokekle_Click(sender As Object, e As EventArgs) Handles btnstokekle.Click
        Try
            If verikontrol() = True Then
                faturakaydet()
                ' If the header save left iade_id at -1, there is no return to attach a line to,
                ' so nothing is written.
                If txt_int_iade_id.Text = -1 Then Exit Sub
                stokhareketekle()
                ' When an edit of an existing line fails, the method stops with the line id still
                ' set, so the same line can be saved again.
                If txt_int_stokhareket_id.Text <> -1 And lbluyari.Text <> "" Then Exit Sub


                ' Resetting the id to -1 makes the next add insert a new line instead of
                ' overwriting the one just saved.
                txt_int_stokhareket_id.Text = -1
                faturakaydet()
                stokhareketgösterkdv()
            End If

            ' This call runs even when validation fails.
            frmlstiade.baslikgoster()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the line selected in the grid, using the hidden stokhareket_id cell. With no
    ''' selected row, CurrentRow is Nothing and the error goes to lbluyari.
    ''' </summary>
    Public Sub stokhareketcikar()
        Try
            lbluyari.Text = ""

            Dim cmd As New SqlCommand
            cmd.Connection = _database.bag
            cmd.CommandText = "delete from tbl_stokhareket where stokhareket_id=@stokhareket_id"


            cmd.Parameters.Add("@stokhareket_id", SqlDbType.Int).Value = dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value


            cmd.Connection.Open()
            cmd.ExecuteNonQuery()
            ' The connection is closed only when the delete succeeds.
            cmd.Connection.Close()
            frmlstiade.baslikgoster()

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub btnstokcikar_Click(sender As Object, e As EventArgs) Handles btnstokcikar.Click
        stokhareketcikar()
        ' A non-empty lbluyari means the delete failed, so the totals and header are left as they
        ' are.
        If lbluyari.Text <> "" Then Exit Sub

        ' The footer is recalculated before faturakaydet, so the header save sees totals without
        ' the deleted line.
        faturaaltbasliklariguncelle()

        txt_int_stokhareket_id.Text = -1
        faturakaydet()
        stokhareketgösterkdv()
        frmlstiade.baslikgoster()
    End Sub
    ''' <summary>
    ''' Writes each line of the current return's existing iade_id back to itself, leaving its stored
    ''' values unchanged. The method then refreshes the footer totals.
    ''' </summary>
    Public Sub stokhareketguncelle()
        Try
            lbluyari.Text = ""
            Dim cmd As New SqlCommand
            cmd.Connection = _database.bag
            cmd.CommandText = "set dateformat dmy update tbl_stokhareket set iade_id=@iade_id where iade_id=@iade_id"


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
