' Runs a header form where the user picks an account and stock items from separate list windows,
' fills two date fields through a shared date window, numbers new records and views the detail
' rows of the current header in dgv_tbl_stokhareket. The list windows are held in the childForm
' and childForm1 fields and reused while they are open, and each one gets a tag string in its
' secim box before it is shown. Several steps run off TextChanged: an id written into
' txt_int_cari_id fills the account code and name, and an id written into txt_int_teklifbaslik_id
' reloads the grid, so temizle's reset of the header id to -1 reloads it as well. Queries go
' through _database.oku_tabloya, and the handlers with Try blocks put exception messages in
' lbluyari rather than rethrowing.
Partial Public Class OrderInvoiceForm
    Inherits System.Windows.Forms.Form

    Private Sub btnmalzemekartiac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnmalzemekartiac.Click
        ' A new stock list is created only when none exists or the last one was closed, so at most
        ' one stays open from this button.
        If childForm Is Nothing OrElse childForm.IsDisposed Then
            childForm = New StockEntryListForm
            ' The tag is written before Show, so it is already there when the list form loads.
            childForm.secim.Text = "alinanteklifstokliste"
            childForm.Show()
        Else
            ' A minimized window is restored first, because BringToFront and Focus alone would
            ' leave it minimized.
            If childForm.WindowState = FormWindowState.Minimized Then
                childForm.WindowState = FormWindowState.Normal
            End If
            childForm.BringToFront()
            childForm.Focus()
        End If
        ' The stock line fields are cleared whether the list was new or reused, with unit 0, VAT
        ' mode 2 and quantity 1 as defaults.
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

    Private Sub btncarikartac_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncarikartac.Click
        If childForm1 Is Nothing OrElse childForm1.IsDisposed Then
            childForm1 = New CustomerListForm
            childForm1.secim.Text = "alinanteklifcariliste"
            childForm1.Show()
        Else
            If childForm1.WindowState = FormWindowState.Minimized Then
                childForm1.WindowState = FormWindowState.Normal
            End If
            childForm1.BringToFront()
            childForm1.Focus()
        End If
        ' Clearing the id raises txt_int_cari_id_TextChanged before the code and name are blanked
        ' here.
        txt_int_cari_id.Text = ""
        txt_nva_carikodu.Text = ""
        txt_nva_cariadi.Text = ""
    End Sub

    Private Sub btnfaturatarihsec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnfaturatarihsec.Click
        ' Both date buttons share the one default DateTimeForm instance, so each one overwrites
        ' the tag before showing it.
        DateTimeForm.secim.Text = "alinantekliftekliftarihi"
        DateTimeForm.Show()
    End Sub

    Private Sub btnfiilisevktarih_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnfiilisevktarih.Click
        DateTimeForm.secim.Text = "alinanteklifteslimtarihi"
        DateTimeForm.Show()
    End Sub

    ''' <summary>
    ''' Returns Object, since no type is declared: one more than the largest teklifno among rows
    ''' with teklifislemturu_id 3, or 1 when there are none.
    ''' </summary>
    Function faturanoolustur()
        Dim i As Integer = 0
        Try
            Dim sor As String
            ' MAX always yields one row; it holds NULL when no row matches, which ToString turns
            ' into an empty string.
            sor = "select MAX(CONVERT(int,teklifno)) AS teklifno from tbl_teklifbaslik where teklifislemturu_id=3"
            _productTable = _database.oku_tabloya(sor)
            _currentRow = _productTable.Rows(0)
            If String.IsNullOrEmpty(_currentRow.Item("teklifno").ToString) = True Then
                i = i + 1
            Else
                ' The loop sees only the single aggregate row; for example, a maximum of 41 gives
                ' 42.
                For Each drow As DataRow In _productTable.Rows
                    i = CInt(drow.Item("teklifno")) + 1
                Next
            End If
            Return i
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString

            If ex.Message = "Nesne başvurusu bir nesnenin örneğine ayarlanmadı." Then
            End If

        End Try
    End Function

    Private Sub btnfaturaolustur_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnfaturaolustur.Click
        txt_nva_faturano.Text = faturanoolustur()
    End Sub

    Public Sub temizle()
        ' The header and detail ids go back to -1 and a fresh number is assigned each time the
        ' form is cleared.
        txt_int_teklifbaslik_id.Text = -1
        txt_int_teklifdetay_id.Text = -1
        txt_nva_faturano.Text = faturanoolustur()
        ' The date text depends on the current culture; a nine-character result gets a leading
        ' zero so that it fills all ten positions of the mask.
        msk_dat_faturatarihi.Text = Now.ToShortDateString
        If msk_dat_faturatarihi.Text.Length = 9 Then
            msk_dat_faturatarihi.Text = "0" & msk_dat_faturatarihi.Text
        End If
        msk_dat_teslimtarihi.Text = Now.ToShortDateString
        If msk_dat_teslimtarihi.Text.Length = 9 Then
            msk_dat_teslimtarihi.Text = "0" & msk_dat_teslimtarihi.Text
        End If
        msk_dat_faturasaati.Text = Now.ToLongTimeString
        txt_nva_aciklama.Text = ""
        txt_int_cari_id.Text = ""
        txt_nva_carikodu.Text = ""
        txt_nva_cariadi.Text = ""
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        txt_int_miktar.Text = 1
        ddl_int_kdvdahilharic_id.SelectedValue = 2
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
        txt_nva_barkod.Focus()
    End Sub
    Public Sub doldur()
        ' Each call fills one combo with the list type named by the combotip value; only the
        ' currency combo passes 1 as the third argument.
        _currentOperator.combo_doldur(ddl_int_birim_id, operator1.combotip.birim, 0, 0)
        _currentOperator.combo_doldur(ddl_int_depogiris_id, operator1.combotip.depo, 0, 0)
        _currentOperator.combo_doldur(ddl_int_faturaislemturu_id, operator1.combotip.teklifislemturu, 0, 0)
        _currentOperator.combo_doldur(ddl_int_kdvdahilharic_id, operator1.combotip.kdvdahilharic, 0, 0)
        _currentOperator.combo_doldur(ddl_int_parabirimi_id, operator1.combotip.parabirimi, 1, 0)
    End Sub

    Private Sub txt_int_cari_id_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_int_cari_id.TextChanged
        Try
            Dim sorcari As String
            ' Long.Parse throws on empty or non-numeric text, and Rows(0) throws when no account
            ' matches; both are caught and shown in lbluyari.
            sorcari = "select * from view_cari where cari_id=" & Long.Parse(txt_int_cari_id.Text)
            dtcari = _database.oku_tabloya(sorcari)
            drcari = dtcari.Rows(0)
            If drcari.Item("cari_id") IsNot Nothing Then
                ' If several rows came back, the last one's code and name would remain.
                For Each drow As DataRow In dtcari.Rows
                    drcari = drow
                    txt_nva_carikodu.Text = drcari.Item("carikodu")
                    txt_nva_cariadi.Text = drcari.Item("cariadi")
                Next
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Multiplies quantity by unit price and converts the price by dolarkuru or eurokuru for "$" or
    ''' "€", leaving "₺" as entered; for example, 3 × 10 at "$" with dolarkuru 30 gives 900. The
    ''' result is also kept in tutari.
    ''' </summary>
    Function tutarihesapla()
        Dim adet As Decimal = 0
        Dim fiyat As Decimal = 0
        ' Empty quantity or price stays 0; other non-numeric text makes the implicit Decimal
        ' conversion throw, and this function does not catch it.
        If txt_int_miktar.Text = "" Then
        Else
            adet = txt_int_miktar.Text
        End If
        If txt_mny_birimfiyat.Text = "" Then
        Else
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
        tutari = adet * fiyat
        Return tutari

    End Function

    Private Sub btnyenistok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnyenistok.Click
        ' Resets the detail id to -1 as temizle does, but keeps the header fields and totals.
        txt_int_teklifdetay_id.Text = -1
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        ddl_int_kdvdahilharic_id.SelectedValue = 2
        txt_int_miktar.Text = 1
        ddl_int_birim_id.SelectedValue = 0
        txt_int_kdv.Text = 0
        txt_mny_birimfiyat.Text = 0
        txt_int_iskonto.Text = 0
    End Sub

    Private Sub txt_int_teklifbaslik_id_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt_int_teklifbaslik_id.TextChanged
        Try
            ' Any earlier message is cleared first, so only a failure from this reload stays
            ' visible.
            lbluyari.Text = ""
            Dim sor As String = ""
            sor = If("select teklifdetay_id,teklifbaslik_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar from view_teklifdetay where 1=1 and teklifbaslik_id=" & Long.Parse(txt_int_teklifbaslik_id.Text), "")
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sor)
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub txtara_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtara.TextChanged
        Try
            Dim bitim As String = "%"
            ' The search is a prefix match, because % is added only at the end: "vid" finds names
            ' starting with "vid". Apostrophes are doubled so they stay literal inside the SQL
            ' string.
            Dim sorst As String = "select  teklifdetay_id,teklifbaslik_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_teklifdetay where teklifbaslik_id=" & Long.Parse(txt_int_teklifbaslik_id.Text) & " and stokadi like '" & txtara.Text.Replace("'", "''") & bitim & "'"
            dgv_tbl_stokhareket.DataSource() = _database.oku_tabloya(sorst)
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

End Class
