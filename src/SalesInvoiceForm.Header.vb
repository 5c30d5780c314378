' Handles the header side of the sales invoice form: opening the stock and customer lookup lists,
' opening the shared date picker, generating the next invoice number and resetting the form to a
' blank invoice. Each lookup button keeps at most one list window alive, writes a marker into that
' window's secim box and clears the fields the list is expected to fill. The date buttons reuse
' the single DateTimeForm instance and tell it through secim which date is being picked. temizle
' calls faturanoolustur, so a cleared form already carries a fresh number, and both rely on the
' shared dt, dr and vtb members.
Imports FastReport
Partial Public Class SalesInvoiceForm
    Inherits System.Windows.Forms.Form

#Region "stokbilgisi"
    Private Sub btnmalzemekartiac_Click(sender As Object, e As EventArgs) Handles btnmalzemekartiac.Click
        ' A new list is created only when none exists or the previous one was closed; otherwise
        ' the open window is restored and raised, so repeated clicks never stack duplicate lists.
        If childForm Is Nothing OrElse childForm.IsDisposed Then
            childForm = New StockEntryListForm()
            childForm.secim.Text = "satisfaturasistokliste"
            childForm.Show()
        Else
            If childForm.WindowState = FormWindowState.Minimized Then
                childForm.WindowState = FormWindowState.Normal
            End If
            childForm.BringToFront()
            childForm.Focus()
        End If
        ' The stock fields are emptied and quantity reset to 1, so the next item row starts blank
        ' while the user picks in the list.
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
#End Region
#Region "carikartacbutonu"

    Private Sub btncarikartac_Click(sender As Object, e As EventArgs) Handles btncarikartac.Click
        ' Same single-instance pattern as the stock list, kept in its own childForm1 field with
        ' its own secim marker.
        If childForm1 Is Nothing OrElse childForm1.IsDisposed Then
            childForm1 = New CustomerListForm()
            childForm1.secim.Text = "satisfaturasicariliste"
            childForm1.Show()
        Else
            If childForm1.WindowState = FormWindowState.Minimized Then
                childForm1.WindowState = FormWindowState.Normal
            End If
            childForm1.BringToFront()
            childForm1.Focus()
        End If
        txt_int_cari_id.Text = ""
        txt_nva_carikodu.Text = ""
        txt_nva_cariadi.Text = ""


    End Sub
#End Region


#Region "faturatarihisec"
    Private Sub btnfaturatarihsec_Click(sender As Object, e As EventArgs) Handles btnfaturatarihsec.Click
        ' DateTimeForm is the form's default instance, so both date buttons share one window;
        ' whichever secim text was written last is what that window sees.
        DateTimeForm.secim.Text = "satisfaturasifaturatarihi"
        DateTimeForm.Show()


    End Sub
#End Region

#Region "fisevktarishec"
    Private Sub btnfiilisevktarih_Click(sender As Object, e As EventArgs) Handles btnfiilisevktarih.Click
        DateTimeForm.secim.Text = "satisfaturasisevktarihi"
        DateTimeForm.Show()


    End Sub
#End Region

#Region "faturanoolusturma"
    Function faturanoolustur()
        Dim sandik As Integer = 0
        Try
            Dim sorgu As String
            ' MAX over faturano converted to int gives the highest numeric number among rows with
            ' faturaislemturu_id 3; with no such rows it yields NULL.
            sorgu = "select MAX(CONVERT(int,faturano)) AS faturano from tbl_fatura where faturaislemturu_id=3"
            dt = vtb.oku_tabloya(sorgu)

            dr = dt.Rows(0)
            ' NULL reads as an empty string, so the first invoice gets 1; otherwise the single
            ' returned row's value plus one is used, e.g. a maximum of 41 gives 42.
            If String.IsNullOrEmpty(dr("faturano").ToString) Then
                sandik = sandik + 1
            Else
                For Each satir As DataRow In dt.Rows
                    sandik = CInt(satir("faturano")) + 1
                Next
            End If
            Return sandik

        Catch ex As Exception
            ' On any error the message is shown in lbluyari and the function ends without a value,
            ' returning Nothing, which leaves the invoice number box empty.
            lbluyari.Text = ex.Message.ToString
            If ex.Message = "Nesne başvurusu bir nesnenin örneğine ayarlanmadı." Then
            End If
        End Try
    End Function

    Private Sub btnfaturaolustur_Click(sender As Object, e As EventArgs) Handles btnfaturaolustur.Click

        txt_nva_faturano.Text = faturanoolustur()
    End Sub
#End Region
#Region "temizleme"
    Sub temizle()
        txt_int_fatura_id.Text = -1
        txt_int_stokhareket_id.Text = -1
        txt_int_fis_id.Text = -1
        txt_int_irsaliye_id.Text = -1
        txt_nva_faturano.Text = faturanoolustur()

        ' Each date starts as today and is passed to vtb.tarihduzelt straight after being set; the
        ' time is filled separately as a long time string.
        msk_dat_faturatarihi.Text = Now.ToShortDateString
        vtb.tarihduzelt(msk_dat_faturatarihi)
        msk_dat_fiilisevktarihi.Text = Now.ToShortDateString
        vtb.tarihduzelt(msk_dat_fiilisevktarihi)
        msk_dat_vadetarihi.Text = Now.ToShortDateString
        vtb.tarihduzelt(msk_dat_vadetarihi)

        msk_dat_faturasaati.Text = Now.ToLongTimeString

        ddl_int_kdvdahilharic_id.SelectedValue = 2
        txt_int_miktar.Text = 1
        txt_nva_aciklama.Text = ""

        txt_int_cari_id.Text = ""

        txt_nva_carikodu.Text = ""
        txt_nva_cariadi.Text = ""
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        txt_int_miktar.Text = 1
        ddl_int_birim_id.Text = ""
        txt_int_kdv.Text = ""
        txt_int_iskonto.Text = 0
        txt_mny_tutar.Text = ""
        ' All running totals go back to 0 so the new invoice's sums start from zero.
        txt_mny_toplamtutar.Text = 0
        txt_mny_birimfiyat.Text = ""
        txt_int_toplammiktar.Text = 0
        txt_mny_toplamiskonto.Text = 0
        txt_mny_toplamaratoplam.Text = 0
        txt_mny_toplamkdvtutari.Text = 0
        txt_mny_geneltoplam.Text = 0

        ddl_int_depocikis_id.SelectedValue = 0
        ddl_int_odeme.SelectedValue = 0
        ddl_int_odemeturu.SelectedValue = 0
        ' Focus ends on the barcode box, ready for the first item.
        txt_nva_barkod.Focus()

    End Sub
#End Region

End Class
