' A Windows form for a return document: it gathers customer, stock line, dates, currency and
' payment choices and shows the return's stock lines in a grid. The picker buttons open a stock
' list, a customer list or a shared date form, writing a caller-specific key into each one's secim
' box before showing it. faturanoolustur yields the next return number and is called by temizle,
' which resets every field; doldur fills the combo boxes. Text-change handlers query the database
' through _database.oku_tabloya and push results into text boxes or the grid, reporting any
' exception in lbluyari.
Imports System.Data.OleDb

Partial Public Class frmhrkiadesatistan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps a single stock list window: a new one is built only when none exists or the last was
    ''' closed; otherwise it is restored from minimized and raised. Either way the stock line fields
    ''' are then cleared, with quantity defaulting to 1 and the VAT-included selector to value 2.
    ''' </summary>
    Private Sub btnmalzemekartiac_Click(sender As Object, e As EventArgs) Handles btnmalzemekartiac.Click
        If childForm Is Nothing OrElse childForm.IsDisposed Then
            childForm = New StockEntryListForm
            childForm.secim.Text = "satistaniadestokliste"
            childForm.Show()

        Else
            If childForm.WindowState = FormWindowState.Minimized Then childForm.WindowState = FormWindowState.Normal
            childForm.BringToFront()
            childForm.Focus()
        End If
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        ddl_int_birim_id.SelectedValue = 0
        txt_int_kdv.Text = 0
        txt_mny_birimfiyat.Text = 0
        txt_int_iskonto.Text = 0
        txt_mny_tutar.Text = ""
        ddl_int_kdvdahilharic_id.SelectedValue = 2
        txt_int_miktar.Text = 1
    End Sub

    ''' <summary>
    ''' Same single-window pattern as the stock picker, for the customer list, followed by clearing
    ''' the customer id, code and name boxes.
    ''' </summary>
    Private Sub btncarikartac_Click(sender As Object, e As EventArgs) Handles btncarikartac.Click
        If childForm1 Is Nothing OrElse childForm1.IsDisposed Then
            childForm1 = New CustomerListForm
            childForm1.secim.Text = "satistaniadecariliste"
            childForm1.Show()

        Else
            If childForm1.WindowState = FormWindowState.Minimized Then childForm1.WindowState = FormWindowState.Normal
            childForm1.BringToFront()
            childForm1.Focus()
        End If
        txt_int_cari_id.Text = ""
        txt_nva_carikodu.Text = ""
        txt_nva_cariadi.Text = ""
        txt_int_cari_id.Text = ""
        txt_nva_carikodu.Text = ""
        txt_nva_cariadi.Text = ""
    End Sub

    ''' <summary>
    ''' Both date buttons share one DateTimeForm instance and differ only in the key written to its
    ''' secim box before it is shown.
    ''' </summary>
    Private Sub btnfaturatarihsec_Click(sender As Object, e As EventArgs) Handles btnfaturatarihsec.Click
        DateTimeForm.secim.Text = "satistaniadefaturatarihi"
        DateTimeForm.Show()
    End Sub

    Private Sub btnfiilisevktarih_Click(sender As Object, e As EventArgs) Handles btnfiilisevktarih.Click
        DateTimeForm.secim.Text = "satistaniadevadetarihi"
        DateTimeForm.Show()
    End Sub
    ''' <summary>
    ''' Returns one more than the highest iadeno among rows with iadeislemturu_id 3, converted to
    ''' int on the server. With no such rows MAX gives NULL, which prints as empty, so the result is
    ''' 1; with a maximum of 41 the result is 42.
    ''' </summary>
    Public Function faturanoolustur()
        Dim sonno As Integer = 0
        Try
            Dim sorgu As String = "select MAX(CONVERT(int,iadeno)) AS iadeno from tbl_iade where iadeislemturu_id=3"
            _resultTable = _database.oku_tabloya(sorgu)
            _resultRow = _resultTable.Rows(0)
            If String.IsNullOrEmpty(_resultRow("iadeno").ToString()) Then
                sonno = sonno + 1
            Else
                ' MAX with no GROUP BY always returns exactly one row, so this loop runs once.
                For Each dr2 As DataRow In _resultTable.Rows
                    sonno = CInt(dr2("iadeno")) + 1
                Next
            End If
            Return sonno
        Catch ex As Exception
            ' Any failure, such as a non-numeric iadeno that the server cannot convert, lands here
            ' and its message is shown in lbluyari.
            lbluyari.Text = ex.Message.ToString()
            If ex.Message = "Nesne başvurusu bir nesnenin örneğine ayarlanmadı." Then
            End If
        End Try
    End Function
    Private Sub btnfaturaolustur_Click(sender As Object, e As EventArgs) Handles btnfaturaolustur.Click
        txt_nva_faturano.Text = faturanoolustur()
    End Sub
    ''' <summary>
    ''' Resets the form for a new return: both id boxes get -1, the same value the new-line button
    ''' writes, a fresh number is fetched, and the dates are set to today and passed through
    ''' tarihduzelt.
    ''' </summary>
    Public Sub temizle()
        txt_int_iade_id.Text = -1
        txt_int_stokhareket_id.Text = -1
        ' Each reset runs the MAX query again.
        txt_nva_faturano.Text = faturanoolustur()
        msk_dat_faturatarihi.Text = Now.ToShortDateString
        _database.tarihduzelt(msk_dat_faturatarihi)
        msk_dat_vadetarihi.Text = Now.ToShortDateString
        _database.tarihduzelt(msk_dat_vadetarihi)
        msk_dat_faturasaati.Text = Now.ToLongTimeString
        txt_nva_aciklama.Text = ""
        txt_int_cari_id.Text = ""
        txt_nva_carikodu.Text = ""
        txt_nva_cariadi.Text = ""
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        txt_int_miktar.Text = ""

        ddl_int_birim_id.SelectedValue = 0
        txt_int_kdv.Text = ""
        txt_int_iskonto.Text = 0
        txt_mny_tutar.Text = ""
        txt_mny_toplamtutar.Text = 0
        txt_mny_birimfiyat.Text = ""
        txt_int_toplammiktar.Text = 0
        txt_mny_toplamiskonto.Text = 0
        txt_mny_toplamaratoplam.Text = 0
        txt_mny_toplamkdvtutari.Text = 0
        txt_mny_geneltoplam.Text = 0
        ddl_int_depogiris_id.SelectedValue = 0
        ddl_int_odeme.SelectedValue = 0
        ddl_int_odemeturu.SelectedValue = 0
        ' Focus ends on the barcode box so the next item can be entered at once.
        txt_nva_barkod.Focus()

    End Sub
    ''' <summary>
    ''' Fills each combo through combo_doldur by its combotip; only the currency combo passes 1 as
    ''' the third argument, the rest pass 0.
    ''' </summary>
    Public Sub doldur()
        _operatorInstance.combo_doldur(ddl_int_hareket_id, operator1.combotip.hareket, 0, 0)
        _operatorInstance.combo_doldur(ddl_int_birim_id, operator1.combotip.birim, 0, 0)
        _operatorInstance.combo_doldur(ddl_int_depogiris_id, operator1.combotip.depo, 0, 0)
        _operatorInstance.combo_doldur(ddl_int_faturaislemturu_id, operator1.combotip.iadeislemturu, 0, 0)
        _operatorInstance.combo_doldur(ddl_int_odeme, operator1.combotip.odeme, 0, 0)
        _operatorInstance.combo_doldur(ddl_int_odemeturu, operator1.combotip.odemeturu, 0, 0)
        _operatorInstance.combo_doldur(ddl_int_kdvdahilharic_id, operator1.combotip.kdvdahilharic, 0, 0)
        _operatorInstance.combo_doldur(ddl_int_parabirimi_id, operator1.combotip.parabirimi, 1, 0)

    End Sub
    ''' <summary>
    ''' No Handles clause, so this runs only if attached elsewhere with AddHandler.
    ''' </summary>
    Private Sub txt_int_fis_id_TextChanged(sender As Object, e As EventArgs)
        Try
            lbluyari.Text = ""
            Dim tablo As String = ""

            tablo += "  iade_id=" + txt_int_iade_id.Text
            Dim sorgu As String = "select stokhareket_id,iade_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_stokhareket where 1=1 and "
            dgv_tbl_stokhareket.DataSource = (_database.oku_tabloya(sorgu))

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub txt_int_stokhareket_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stokhareket_id.TextChanged

    End Sub

    ''' <summary>
    ''' Val and CLng turn empty or non-numeric text into 0, so the query always gets a number. When
    ''' no row matches, Rows(0) throws and the message goes to lbluyari, leaving the code and name
    ''' boxes unchanged.
    ''' </summary>
    Private Sub txt_int_cari_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_cari_id.TextChanged
        Try
            Dim sorgu As String = "select * from view_cari where cari_id=" + CLng(Val(txt_int_cari_id.Text)).ToString()
            dtcari = _database.oku_tabloya(sorgu)
            drcari = dtcari.Rows(0)
            If Not drcari("cari_id") Is Nothing Then


                ' The loop reuses drcari, so the boxes end up holding the last matching row's code
                ' and name.
                For Each drcari In dtcari.Rows
                    txt_nva_carikodu.Text = drcari("carikodu")
                    txt_nva_cariadi.Text = drcari("cariadi")
                Next
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString()

        End Try

    End Sub
    ''' <summary>
    ''' Quantity times unit price, with empty boxes counting as 0. A $ or € price is multiplied by
    ''' dolarkuru or eurokuru; for example 3 at 10 $ with dolarkuru 30 gives 3 × 300 = 900. Any
    ''' other symbol leaves the price as typed. The result is also stored in tutari.
    ''' </summary>
    Public Function tutarihesapla()
        Dim miktar As Decimal = 0
        Dim birimfiyat As Decimal = 0
        If txt_int_miktar.Text <> "" Then
            ' Implicit conversion from text; non-numeric input throws here, and this function has
            ' no Try.
            miktar = txt_int_miktar.Text
        End If
        If txt_mny_birimfiyat.Text <> "" Then
            birimfiyat = txt_mny_birimfiyat.Text
            If ddl_int_parabirimi_id.Text = "$" Then
                birimfiyat = CDec(txt_mny_birimfiyat.Text) * dolarkuru
            End If
            If ddl_int_parabirimi_id.Text = "€" Then
                birimfiyat = CDec(txt_mny_birimfiyat.Text) * eurokuru
            End If
            If ddl_int_parabirimi_id.Text = "₺" Then
                birimfiyat = txt_mny_birimfiyat.Text
            End If
        End If
        tutari = miktar * birimfiyat
        Return tutari
    End Function
    ''' <summary>
    ''' Readies a new stock line with stokhareket_id -1; quantity starts at 0 here, unlike the 1 set
    ''' by the stock picker button.
    ''' </summary>
    Private Sub btnyenistok_Click(sender As Object, e As EventArgs) Handles btnyenistok.Click
        Try
            txt_int_stokhareket_id.Text = -1
            txt_int_stok_id.Text = ""
            txt_nva_barkod.Text = ""
            txt_nva_stokkodu.Text = ""
            txt_nva_stokadi.Text = ""
            txt_int_miktar.Text = 0
            ddl_int_birim_id.Text = ""
            txt_int_kdv.Text = 0
            txt_mny_birimfiyat.Text = 0
            txt_int_iskonto.Text = 0
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    Private Sub txt_nva_stokkodu_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_stokkodu.TextChanged

    End Sub

    Private Sub txt_nva_stokadi_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_stokadi.TextChanged

    End Sub
    Private Sub txt_nva_durumu_TextChanged(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Filters the current return's lines by item name prefix. Apostrophes are doubled so they stay
    ''' literal, and the trailing % makes a starts-with match: typing Vida searches like 'Vida%'. A
    ''' non-numeric iade id becomes 0.
    ''' </summary>
    Private Sub txtara_TextChanged(sender As Object, e As EventArgs) Handles txtara.TextChanged
        Try

            Dim ara As String = "%"

            Dim sorgu As String = "select  stokhareket_id,iade_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat, parabirimi_id, parabirimi, tlbirimfiyat, tutar, indirimorani, indirimtutari, kdvorani, kdvtutari, geneltutar  from view_stokhareket where iade_id=" + CLng(Val(txt_int_iade_id.Text)).ToString() + " and stokadi like '" + txtara.Text.Replace("'", "''") + ara + "'"
            dgv_tbl_stokhareket.DataSource = (_database.oku_tabloya(sorgu))
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString()

        End Try

    End Sub
End Class
