' Form logic for the exit side of an irsaliye: it works out line discount and VAT from the entry
' boxes, checks the entry before a line is added, and saves or updates the header. It also hands a
' note over to SalesInvoiceForm, reloads the line grid and opens helper forms once each. Many
' methods share the class-level sql, StockTable and CurrentRow fields, so a call overwrites
' whatever the previous one left there. StatusLabel carries error text: handlers clear it, make
' their calls, then go on or close only if it is still empty.
Imports System.Data.SqlClient
Partial Public Class frmhrkirsaliyecikis
    Inherits Form

    ''' <summary>
    ''' Runs one parameterised query on _database.bag and returns every row it gives.
    ''' SqlDataAdapter.Fill opens a closed connection and closes it again. A SqlParameter can sit in
    ''' only one command's collection, so callers build new parameters for each call.
    ''' </summary>
    Private Function parametreliOku(ByVal sorgu As String, ByVal ParamArray parametreler As SqlParameter()) As DataTable
        Dim tablo As New DataTable
        Using komut As New SqlCommand(sorgu, _database.bag)
            komut.Parameters.AddRange(parametreler)
            Using adaptor As New SqlDataAdapter(komut)
                adaptor.Fill(tablo)
            End Using
        End Using
        Return tablo
    End Function

    ''' <summary>
    ''' Adds up indirimtutari over the stock lines of the current irsaliye id. For example, lines
    ''' with discounts 5 and 7.5 give 12.5.
    ''' </summary>
    Public Function toplamindirimhesapla()

        sql = "SELECT SUM(indirimtutari) AS Toplamİndirim  FROM tbl_stokhareket WHERE irsaliye_id=@irsaliye_id"
        StockTable = parametreliOku(sql, New SqlParameter("@irsaliye_id", SqlDbType.Int) With {.Value = txt_int_irsaliye_id.Text})
        CurrentRow = StockTable.Rows(0)
        Dim i As Decimal
        ' SUM gives one row holding NULL when the irsaliye has no lines, so the value already in
        ' the total discount box is kept.
        If IsDBNull(CurrentRow.Item("Toplamİndirim")) = True Then
            i = txt_mny_toplamiskonto.Text
        Else
            ' The aggregate gives exactly one row, so this loop reads that single value. It reuses
            ' the shared CurrentRow field.
            For Each CurrentRow In StockTable.Rows
                i = CurrentRow.Item("Toplamİndirim")
            Next
        End If


        toplamindirimhesapla = i
    End Function
    ''' <summary>
    ''' Same pattern as the discount total, applied to kdvtutari. The total VAT box's current text
    ''' is the fallback when no lines exist.
    ''' </summary>
    Public Function toplamkdvhesapla()

        sql = "SELECT SUM(kdvtutari) AS ToplamKdv  FROM  tbl_stokhareket WHERE irsaliye_id=@irsaliye_id"
        StockTable = parametreliOku(sql, New SqlParameter("@irsaliye_id", SqlDbType.Int) With {.Value = txt_int_irsaliye_id.Text})
        CurrentRow = StockTable.Rows(0)
        Dim c As Decimal
        If IsDBNull(CurrentRow.Item("ToplamKdv")) = True Then
            c = txt_mny_toplamkdvtutari.Text
        Else
            For Each CurrentRow In StockTable.Rows
                c = CurrentRow.Item("ToplamKdv")
            Next
        End If


        toplamkdvhesapla = c
    End Function
    ''' <summary>
    ''' Line VAT as a percentage of tutarihesapla() less the discount. For example, an amount of 200
    ''' with no discount at a rate of 18 gives 36. An empty rate box gives 0, and non-numeric text
    ''' makes Convert.ToDecimal throw.
    ''' </summary>
    Public Function kdvhesapla()
        Dim yeniyuzde As Decimal = 0
        Dim sonucKdv As Decimal = 0
        If txt_int_kdv.Text <> "" Then
            yeniyuzde = Convert.ToDecimal(txt_int_kdv.Text)
            sonucKdv = (tutarihesapla() - indirimhesapla()) * yeniyuzde / 100
        End If
        kdvhesapla = sonucKdv
    End Function
    ''' <summary>
    ''' Discount as a percentage of tutarihesapla(). An amount of 200 at a rate of 10 gives 20, and
    ''' kdvhesapla then taxes the remaining 180. An empty discount box gives 0.
    ''' </summary>
    Public Function indirimhesapla()
        Dim yeniyuzde As Decimal = 0
        Dim sonucIndirim As Decimal = 0
        If txt_int_iskonto.Text <> "" Then
            yeniyuzde = Convert.ToDecimal(txt_int_iskonto.Text)
            sonucIndirim = tutarihesapla() * yeniyuzde / 100
        End If
        indirimhesapla = sonucIndirim
    End Function
    ''' <summary>
    ''' temizle runs first; the warning is then cleared and both the update and add-line buttons are
    ''' enabled again.
    ''' </summary>
    Private Sub btnyeni_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnyeni.Click
        temizle()
        lbluyari.Text = ""
        btnfisguncelle.Enabled = True
        btnstokekle.Enabled = True
    End Sub
    ''' <summary>
    ''' Checks run in a fixed order, and only the first failing check shows a message. Any early
    ''' exit leaves the function's result unset, so a caller testing "= True" treats it as not
    ''' valid. True is returned only when every check passes.
    ''' </summary>
    Public Function verikontrol()
        lbluyari.Text = ""
        Dim uygunmu As Boolean = False
        Dim mesaj As String = ""
        ' "  .  ." is how the masked date box reads when nothing has been typed into it.
        If Me.msk_dat_fistarihi.Text = "  .  ." Then
            MessageBox.Show("irsaliye Tarihini Seçiniz")
            Exit Function
        End If
        If Me.msk_dat_vadetarihi.Text = "  .  ." Then
            MessageBox.Show("irsaliye Vade Tarihini Seçiniz")
            Exit Function
        End If

        If txt_nva_fisno.Text = "" Then
            MessageBox.Show("irsaliye Noyu giriniz")
            Exit Function
        End If




        ' A depot SelectedValue of 0 counts as no depot chosen.
        If ddl_int_depocikis_id.SelectedValue = 0 Then
            MessageBox.Show("Depo seçiniz")
            Exit Function
        End If
        If txt_int_stok_id.Text = "" Then
            MessageBox.Show("Stok Seçiniz")
            Exit Function
        End If
        If (txt_int_cari_id.Text) = "" Then
            MessageBox.Show("Cari Seçiniz")
            Exit Function
        End If

        If (txt_int_miktar.Text) = "" Then
            MessageBox.Show("Miktarı giriniz")
            Exit Function
        End If

        If Me.txt_mny_birimfiyat.Text = "" Then
            MessageBox.Show("Birim fiyatı giriniz")
            Exit Function
        End If
        ' A foreign-currency line needs a rate: a "$" line with dolarkuru 0, or a "€" line with
        ' eurokuru 0, is refused. Other currencies are not checked here.
        If (ddl_int_parabirimi_id.Text = "$" And dolarkuru = 0) Or (ddl_int_parabirimi_id.Text = "€" And eurokuru = 0) Then
            MessageBox.Show("Kur bulunamadı")
            Exit Function
        End If



        ' The earlier checks already cover these boxes, so this final test only decides the value
        ' that is returned.
        If Me.ddl_int_depocikis_id.Text <> "" And
               Me.txt_int_stok_id.Text <> "" And
               Me.txt_int_miktar.Text <> "" And
               Me.txt_mny_birimfiyat.Text <> "" Then
            uygunmu = True

        Else
            Exit Function
        End If
        verikontrol = uygunmu
    End Function
    ''' <summary>
    ''' A line is added only after validation passes. The header is saved first so the line has an
    ''' irsaliye id. The line is then stored, the header is saved again, and the detail grid and the
    ''' list form are refreshed.
    ''' </summary>
    Private Sub btnstokekle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnstokekle.Click
        If verikontrol() = True Then
            StatusLabel.Text = ""
            stokfiskaydet()
            ' If the header id is still -1 after stokfiskaydet, no line is added.
            If txt_int_irsaliye_id.Text = -1 Then Exit Sub
            stokfisdetayekle()
            ' This stops when a line id other than -1 and a status message are both present.
            ' Otherwise the flow resets the id and continues.
            If txt_int_stokhareket_id.Text <> -1 And StatusLabel.Text <> "" Then Exit Sub
            ' Resetting to -1 marks the next line entered as a new one. Button1_Click does the
            ' same.
            txt_int_stokhareket_id.Text = -1
            stokfiskaydet()
            stokfisdetaygöster()
            frmlstirsaliye.baslikgoster()

        End If
    End Sub

    ''' <summary>
    ''' The next receipt number is the highest makbuzno for kasaislemturu_id 2 plus one. A maximum
    ''' of 41 gives 42, and no rows (a NULL maximum) gives 1. An error shows in StatusLabel and
    ''' leaves the result unset.
    ''' </summary>
    Public Function odememakbuznoolustur()
        Dim sayi As Double = 1
        Try
            Dim sql As String = "select max(makbuzno) as makbuzno from tbl_kasahareket where kasaislemturu_id=2"
            StockTable = _database.oku_tabloya(sql)
            CurrentRow = StockTable.Rows(0)
            If Not IsDBNull(CurrentRow.Item("makbuzno")) Then
                For Each dr As DataRow In StockTable.Rows
                    sayi = CDbl(dr.Item("makbuzno")) + 1
                Next dr
            End If
            odememakbuznoolustur = (sayi)
        Catch ex As Exception
            StatusLabel.Text = ex.Message.ToString

        End Try

    End Function
    ''' <summary>
    ''' Same rule as odememakbuznoolustur, applied to tbl_bankahesaphareket with bankaislemturu_id
    ''' 2. Errors go to lbluyari.
    ''' </summary>
    Public Function bankaodememakbuznoolustur()
        Dim sayi As Double = 1
        Try
            Dim sql As String = "select max(makbuzno) as makbuzno from tbl_bankahesaphareket where bankaislemturu_id=2"
            StockTable = _database.oku_tabloya(sql)
            CurrentRow = StockTable.Rows(0)
            If Not IsDBNull(CurrentRow.Item("makbuzno")) Then
                For Each dr As DataRow In StockTable.Rows
                    sayi = CDbl(dr.Item("makbuzno")) + 1
                Next dr
            End If
            bankaodememakbuznoolustur = (sayi)
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString

        End Try

    End Function
    ''' <summary>
    ''' Same rule, applied to tbl_carihareket with cariislemturu_id 2. Errors go to lbluyari.
    ''' </summary>
    Public Function cariodememakbuznoolustur()
        Dim sayi As Double = 1
        Try
            Dim sql As String = "select max(makbuzno) as makbuzno from tbl_carihareket where cariislemturu_id=2"
            StockTable = _database.oku_tabloya(sql)
            CurrentRow = StockTable.Rows(0)
            If Not IsDBNull(CurrentRow.Item("makbuzno")) Then
                For Each dr As DataRow In StockTable.Rows
                    sayi = CDbl(dr.Item("makbuzno")) + 1
                Next dr
            End If
            cariodememakbuznoolustur = (sayi)
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString

        End Try

    End Function
    ''' <summary>
    ''' Opens SalesInvoiceForm for the irsaliye of the selected grid row. It then sets this form's
    ''' irsaliye to durumu "F", and does the same to the order header linked through its stock
    ''' lines. Any exception stops the rest and puts its message in StatusLabel, which
    ''' btnfaturalandir checks.
    ''' </summary>
    Public Sub faturayaaktar()
        Try

            Dim yenieditablo As Integer = dgv_tbl_stokhareket.CurrentRow.Cells("irsaliye_id").Value
            SalesInvoiceForm.Show()
            Dim yeniirsaliyeid As Integer

            ' A line with no fatura_id starts a new invoice: fatura_id -1, today's dates, and
            ' totals copied from the tbl_irsaliye row. A line that has one loads the existing
            ' tbl_fatura row instead.
            If IsDBNull(dgv_tbl_stokhareket.CurrentRow.Cells("fatura_id").Value) = True Then
                yeniirsaliyeid = -1
                SalesInvoiceForm.msk_dat_faturatarihi.Text = Now.ToShortDateString
                _database.tarihduzelt(SalesInvoiceForm.msk_dat_faturatarihi)


                SalesInvoiceForm.msk_dat_faturasaati.Text = Now.ToLongTimeString

                SalesInvoiceForm.msk_dat_fiilisevktarihi.Text = Now.ToShortDateString
                _database.tarihduzelt(SalesInvoiceForm.msk_dat_fiilisevktarihi)

                SalesInvoiceForm.msk_dat_vadetarihi.Text = Now.ToShortDateString
                _database.tarihduzelt(SalesInvoiceForm.msk_dat_vadetarihi)

                sql = "select * from tbl_irsaliye where irsaliye_id=" & yenieditablo.ToString
                StockTable = _database.oku_tabloya(sql)
                CurrentRow = StockTable.Rows(0)

                SalesInvoiceForm.txt_int_irsaliye_id.Text = yenieditablo
                SalesInvoiceForm.txt_int_fatura_id.Text = yeniirsaliyeid
                SalesInvoiceForm.txt_nva_faturano.Text = SalesInvoiceForm.faturanoolustur()
                SalesInvoiceForm.txt_int_cari_id.Text = CurrentRow.Item("cari_id")
                SalesInvoiceForm.txt_nva_aciklama.Text = CurrentRow.Item("aciklama")

                SalesInvoiceForm.txt_int_toplammiktar.Text = CurrentRow.Item("toplammiktar")
                SalesInvoiceForm.txt_mny_toplamtutar.Text = CurrentRow.Item("toplamtutar")
                SalesInvoiceForm.txt_mny_toplamiskonto.Text = CurrentRow.Item("toplamiskonto")
                SalesInvoiceForm.txt_mny_toplamaratoplam.Text = CurrentRow.Item("toplamaratoplam")
                SalesInvoiceForm.txt_mny_toplamkdvtutari.Text = CurrentRow.Item("toplamkdvtutari")
                SalesInvoiceForm.txt_mny_geneltoplam.Text = CurrentRow.Item("geneltoplam")
                ' A new invoice starts with payment and payment type set to 2. An existing invoice
                ' takes its stored odeme_id and odemeturu_id.
                SalesInvoiceForm.ddl_int_odeme.SelectedValue = 2
                SalesInvoiceForm.ddl_int_odemeturu.SelectedValue = 2

                SalesInvoiceForm.ddl_int_depocikis_id.SelectedValue = CurrentRow.Item("depocikis_id")


            Else
                yeniirsaliyeid = dgv_tbl_stokhareket.CurrentRow.Cells("fatura_id").Value
                sql = "select * from tbl_fatura where fatura_id=" & yeniirsaliyeid.ToString
                StockTable = _database.oku_tabloya(sql)
                CurrentRow = StockTable.Rows(0)

                SalesInvoiceForm.txt_int_fatura_id.Text = yeniirsaliyeid
                SalesInvoiceForm.txt_int_irsaliye_id.Text = yenieditablo
                SalesInvoiceForm.msk_dat_faturatarihi.Text = CurrentRow.Item("faturatarihi")
                _database.tarihduzelt(SalesInvoiceForm.msk_dat_faturatarihi)
                SalesInvoiceForm.msk_dat_faturasaati.Text = CurrentRow.Item("faturasaati").ToString


                SalesInvoiceForm.msk_dat_fiilisevktarihi.Text = CurrentRow.Item("sevktarihi")
                _database.tarihduzelt(SalesInvoiceForm.msk_dat_fiilisevktarihi)

                SalesInvoiceForm.msk_dat_vadetarihi.Text = CurrentRow.Item("vadetarihi")
                _database.tarihduzelt(SalesInvoiceForm.msk_dat_vadetarihi)

                SalesInvoiceForm.txt_nva_faturano.Text = CurrentRow.Item("faturano")
                SalesInvoiceForm.txt_int_cari_id.Text = CurrentRow.Item("cari_id")
                SalesInvoiceForm.txt_nva_aciklama.Text = CurrentRow.Item("aciklama")

                SalesInvoiceForm.txt_int_toplammiktar.Text = CurrentRow.Item("toplammiktar")
                SalesInvoiceForm.txt_mny_toplamtutar.Text = CurrentRow.Item("toplamtutar")
                SalesInvoiceForm.txt_mny_toplamiskonto.Text = CurrentRow.Item("toplamiskonto")
                SalesInvoiceForm.txt_mny_toplamaratoplam.Text = CurrentRow.Item("toplamaratoplam")
                SalesInvoiceForm.txt_mny_toplamkdvtutari.Text = CurrentRow.Item("toplamkdvtutari")
                SalesInvoiceForm.txt_mny_geneltoplam.Text = CurrentRow.Item("geneltoplam")
                SalesInvoiceForm.ddl_int_odeme.SelectedValue = CurrentRow.Item("odeme_id")
                SalesInvoiceForm.ddl_int_odemeturu.SelectedValue = CurrentRow.Item("odemeturu_id")
                SalesInvoiceForm.ddl_int_depocikis_id.SelectedValue = CurrentRow.Item("depocikis_id")


            End If
            ' CurrentRow here is the irsaliye row for a new invoice and the fatura row for an
            ' existing one, so the durumu test reads whichever was loaded.
            If CurrentRow.Item("durumu") = "F" Then
                SalesInvoiceForm.btnstokekle.Enabled = False
            End If
            lbluyari.Text = ""

            SalesInvoiceForm.txt_nva_durumu.Text = "İrs."
            SalesInvoiceForm.ddl_int_faturaislemturu_id.SelectedValue = 3
            SalesInvoiceForm.ddl_int_hareket_id.SelectedValue = 3
            ' The durumu update uses this form's txt_int_irsaliye_id, not the grid row's
            ' irsaliye_id.
            Dim komut As New SqlCommand
            komut.Connection = _database.bag
            komut.CommandText = "set dateformat dmy update tbl_irsaliye set durumu=@durumu where irsaliye_id=@irsaliye_id"

            Me.txt_nva_durumu.Text = "F"
            komut.Parameters.Add("@durumu", SqlDbType.NVarChar).Value = Me.txt_nva_durumu.Text
            komut.Parameters.Add("@irsaliye_id", SqlDbType.Int).Value = Me.txt_int_irsaliye_id.Text

            komut.Connection.Open()
            Try
                komut.ExecuteNonQuery()
            Finally
                komut.Connection.Close()
            End Try
            ' Only the first stock line's siparis_id is used. No lines, or a NULL id, leaves every
            ' order untouched.
            sql = "set dateformat dmy select siparis_id from tbl_stokhareket  where irsaliye_id=@irsaliye_id"
            StockTable = parametreliOku(sql, New SqlParameter("@irsaliye_id", SqlDbType.Int) With {.Value = txt_int_irsaliye_id.Text})
            Dim siparis_id As Integer
            If StockTable.Rows.Count > 0 Then
                CurrentRow = StockTable.Rows(0)
                If Not IsDBNull(CurrentRow.Item("siparis_id")) Then
                    siparis_id = CurrentRow.Item("siparis_id")


                    ' The same command object is reused, so its earlier @durumu and @irsaliye_id
                    ' parameters stay in its collection next to the new ones.
                    komut.Connection = _database.bag
                    komut.CommandText = "set dateformat dmy update tbl_siparisbaslik set durumu=@durumu1 where siparisbaslik_id=@siparisbaslik_id"

                    Me.txt_nva_durumu.Text = "F"
                    komut.Parameters.Add("@durumu1", SqlDbType.NVarChar).Value = Me.txt_nva_durumu.Text
                    komut.Parameters.Add("@siparisbaslik_id", SqlDbType.Int).Value = siparis_id

                    komut.Connection.Open()
                    komut.ExecuteNonQuery()
                    komut.Connection.Close()
                End If
            End If

        Catch ex As Exception
            ' Updates already sent stay in the database when a later step throws.
            StatusLabel.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' The form closes only when the transfer succeeded; faturayaaktar shows its own errors.
    ''' </summary>
    Private Sub btnfaturalandir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnfaturalandir.Click

        StatusLabel.Text = ""
        faturayaaktar()
        If StatusLabel.Text = "" Then Close()


    End Sub
    ''' <summary>
    ''' Writes every header box back to tbl_irsaliye for txt_int_irsaliye_id. The boxes' texts
    ''' become typed parameter values, which are converted when the command runs.
    ''' fisaltbasliklariguncelle is called only after a successful update. An error skips it and
    ''' lands in StatusLabel.
    ''' </summary>
    Public Sub stokfisguncelle()
        Try
            lbluyari.Text = ""
            Dim komut As New SqlCommand
            komut.Connection = _database.bag
            komut.CommandText = "set dateformat dmy update tbl_irsaliye set irsaliyeno=@irsaliyeno,irsaliyetarihi=@irsaliyetarihi,irsaliyesaati=@irsaliyesaati,vadetarihi=@vadetarihi,depocikis_id=@depocikis_id,cari_id=@cari_id,aciklama=@aciklama,
                irsaliyeislemturu_id=@irsaliyeislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam
                 where irsaliye_id=@irsaliye_id"

            komut.Parameters.Add("@irsaliyeno", SqlDbType.NVarChar).Value = txt_nva_fisno.Text
            komut.Parameters.Add("@irsaliyetarihi", SqlDbType.Date).Value = msk_dat_fistarihi.Text
            komut.Parameters.Add("@irsaliyesaati", SqlDbType.Time).Value = msk_dat_fissaati.Text
            komut.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = msk_dat_vadetarihi.Text
            komut.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
            komut.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
            komut.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
            komut.Parameters.Add("@irsaliyeislemturu_id", SqlDbType.Int).Value = ddl_int_fisislemturu_id.SelectedValue
            komut.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
            komut.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
            komut.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
            komut.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
            komut.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
            komut.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
            komut.Parameters.Add("@irsaliye_id", SqlDbType.Int).Value = txt_int_irsaliye_id.Text
            komut.Connection.Open()
            Try
                komut.ExecuteNonQuery()
            Finally
                komut.Connection.Close()
            End Try
            fisaltbasliklariguncelle()

        Catch ex As Exception
            StatusLabel.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' The list is refreshed and this form closes once the update succeeded.
    ''' </summary>
    Private Sub btnfisguncelle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnfisguncelle.Click
        StatusLabel.Text = ""
        stokfisguncelle()
        If StatusLabel.Text <> "" Then Exit Sub
        frmlstirsaliye.baslikgoster()
        frmlstirsaliye.Show()
        Close()

    End Sub
    ''' <summary>
    ''' Opens DateTimeForm modally after setting its secim text to "irsaliyegirissevktarihi".
    ''' </summary>
    Private Sub btnfiilisevktarih_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        DateTimeForm.secim.Text = "irsaliyegirissevktarihi"


        DateTimeForm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Reloads the grid with the view_stokhareket lines of the invoice id in the box. Text that is
    ''' not an integer fails when the query runs, and its message goes to StatusLabel.
    ''' </summary>
    Private Sub txt_int_fatura_id_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_int_fatura_id.TextChanged
        Try
            Dim sql As String
            sql = "select  stokhareket_id,irsaliye_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_stokhareket where fatura_id=@fatura_id"
            dgv_tbl_stokhareket.DataSource = parametreliOku(sql, New SqlParameter("@fatura_id", SqlDbType.Int) With {.Value = txt_int_fatura_id.Text})
        Catch ex As Exception
            StatusLabel.Text = ex.Message.ToString
        End Try

    End Sub

    ''' <summary>
    ''' Clears the line entry boxes for a new line. The defaults are quantity 1, rates and price 0,
    ''' and TaxInclusionCombo value 2. Focus then moves to the barcode box.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnyenistok.Click
        txt_int_stokhareket_id.Text = -1
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        TaxInclusionCombo.SelectedValue = 2
        txt_int_miktar.Text = 1
        ddl_int_birim_id.SelectedValue = 0
        txt_int_kdv.Text = 0
        txt_mny_birimfiyat.Text = 0
        txt_int_iskonto.Text = 0
        txt_nva_barkod.Focus()
    End Sub

    ''' <summary>
    ''' Filters the current irsaliye's lines by name prefix. "%" is appended, so "vi" matches names
    ''' starting with "vi" and an empty box lists every line. Wildcards typed by the user also take
    ''' part in the LIKE.
    ''' </summary>
    Private Sub txtara_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtara.TextChanged

        Try
            Dim sql As String
            Dim ara As String
            ara = "%"
            sql = "select  stokhareket_id,irsaliye_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_stokhareket where irsaliye_id=@irsaliye_id and stokadi like @stokadi"
            dgv_tbl_stokhareket.DataSource = parametreliOku(sql,
                New SqlParameter("@irsaliye_id", SqlDbType.Int) With {.Value = txt_int_irsaliye_id.Text},
                New SqlParameter("@stokadi", SqlDbType.NVarChar) With {.Value = txtara.Text & ara})
        Catch ex As Exception
            StatusLabel.Text = ex.Message.ToString
        End Try


    End Sub

    Private Sub txt_int_miktar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_int_miktar.KeyPress

        ' The key press is handed to _database.altagecir together with the discount box.
        _database.altagecir(txt_int_iskonto, e)

    End Sub

    Private Sub txt_int_siparis_id_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt_int_siparis_id.TextChanged

    End Sub

    ''' <summary>
    ''' Keeps a single UnitForm: a new one is made only when none exists or the last was disposed.
    ''' Otherwise the existing one is restored from minimised and brought forward.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click

        If childForm4 Is Nothing OrElse childForm4.IsDisposed = True Then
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

    Private Sub btndepo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btndepo.Click
        If childForm3 Is Nothing OrElse childForm3.IsDisposed = True Then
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
    ''' Same single-instance pattern for CustomerListForm. The secim key is set only when a new
    ''' instance is created.
    ''' </summary>
    Private Sub btncarikartac_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btncarikartac.Click
        If childForm1 Is Nothing OrElse childForm1.IsDisposed = True Then
            childForm1 = New CustomerListForm()
            childForm1.secim.Text = "irsaliyecikiscariliste"
            childForm1.Show()
        Else
            If childForm1.WindowState = FormWindowState.Minimized Then
                childForm1.WindowState = FormWindowState.Normal
            End If
            childForm1.BringToFront()
            childForm1.Focus()
        End If
        ' The customer boxes are cleared on every click, whether the list was new or already open,
        ' so a customer has to be picked again.
        txt_int_cari_id.Text = ""
        txt_nva_carikodu.Text = ""
        txt_nva_cariadi.Text = ""
    End Sub
End Class
