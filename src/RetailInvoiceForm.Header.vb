' Drives the header of a quick sales invoice form: it opens the stock and customer list windows,
' opens a shared date picker for the invoice and shipment dates, builds the next invoice number
' from the database, resets the entry fields and fills the combo boxes. The list windows are kept
' in the form fields childForm and childForm1, so repeated clicks reuse one open instance. The
' number query goes through _database and leaves its result in the shared _itemTable and
' _currentRow fields, which other code in this class may also overwrite.
Imports System.Windows.Forms.DataGridView
Imports System.Data
Imports System.Data.SqlClient
Imports FastReport
Partial Public Class RetailInvoiceForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents VatIncludedComboBox As System.Windows.Forms.ComboBox
    Private WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents WholesalePriceItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SlipIdColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TlUnitPriceColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VatColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VatAmountColumn As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' A new stock list form is created only when none exists or the old one was closed (disposed);
    ''' otherwise the open one is restored if minimized and brought forward. After that, the current
    ''' line-entry fields are cleared whichever branch ran, and the VAT combo goes back to value 2.
    ''' </summary>
    Private Sub btnmalzemekartiac_Click(sender As System.Object, e As System.EventArgs) Handles btnmalzemekartiac.Click
        If childForm Is Nothing OrElse childForm.IsDisposed Then
            childForm = New stokprogram.StockEntryListForm()
            ' The key is written to secim before Show, so the list form already has it when it
            ' opens.
            childForm.secim.Text = "hizlisatisfaturasistokliste"
            childForm.Show()
        Else
            If childForm.WindowState = FormWindowState.Minimized Then
                childForm.WindowState = FormWindowState.Normal
                childForm.BringToFront()
                childForm.Focus()
            Else
                childForm.BringToFront()
                childForm.Focus()
            End If

        End If
        txt_int_stok_id.Text = "" : txt_nva_barkod.Text = "" : txt_nva_stokkodu.Text = "" : txt_nva_stokadi.Text = "" : ddl_int_birim_id.SelectedValue = 0
        txt_int_kdv.Text = 0 : txt_mny_birimfiyat.Text = 0 : txt_int_iskonto.Text = 0
        txt_mny_tutar.Text = "" : VatIncludedComboBox.SelectedValue = 2
    End Sub
    ''' <summary>
    ''' Same reuse pattern as the stock list, for the customer list, but no entry fields are cleared
    ''' here.
    ''' </summary>
    Private Sub btncarikartac_Click(sender As System.Object, e As System.EventArgs) Handles btncarikartac.Click
        If childForm1 Is Nothing OrElse childForm1.IsDisposed Then
            childForm1 = New stokprogram.CustomerListForm()
            childForm1.secim.Text = "hizlisatisfaturasicariliste"
            childForm1.Show()
        Else
            If childForm1.WindowState = FormWindowState.Minimized Then
                childForm1.WindowState = FormWindowState.Normal
                childForm1.BringToFront()

                childForm1.Focus()
            Else

                childForm1.BringToFront()
                childForm1.Focus()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Both date buttons share the single DateTimeForm instance; only the key written to its secim
    ''' box tells which date field is being picked, so the most recent click decides.
    ''' </summary>
    Private Sub btnfaturatarihsec_Click(sender As System.Object, e As System.EventArgs) Handles btnfaturatarihsec.Click
        DateTimeForm.secim.Text = "hizlisatisfaturasifaturatarihi"
        DateTimeForm.Show()
    End Sub
    Private Sub btnfiilisevktarih_Click(sender As System.Object, e As System.EventArgs) Handles ActualShipDateButton.Click
        DateTimeForm.secim.Text = "hizlisatisfaturasisevktarihi"
        DateTimeForm.Show()
    End Sub
    ''' <summary>
    ''' Returns the highest numeric invoice number among invoices with faturaislemturu_id 3, plus
    ''' one; for example, a maximum of 41 gives 42. If the query fails, the message goes to lbluyari
    ''' and the function ends without a value, so it returns Nothing.
    ''' </summary>
    Function faturanoolustur()
        Dim yenifaturano As Integer = 0
        Dim veri As String
        Try
            veri = "select MAX(CONVERT(int,faturano)) AS faturano from tbl_fatura where faturaislemturu_id=3"
            _itemTable = _database.oku_tabloya(veri)
            _currentRow = _itemTable.Rows(0)
            ' MAX over no matching rows yields NULL, which reads as an empty string, so numbering
            ' starts at 1.
            If String.IsNullOrEmpty(_currentRow("faturano").ToString) Then
                yenifaturano = yenifaturano + 1
            Else
                ' The aggregate query returns one row, so this loop sets the value once.
                For Each dr1 As DataRow In _itemTable.Rows
                    yenifaturano = CInt(dr1("faturano")) + 1
                Next
            End If
            Return yenifaturano
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
        Exit Function
    End Function
    Private Sub btnfaturaolustur_Click(sender As System.Object, e As System.EventArgs) Handles btnfaturaolustur.Click
        txt_nva_faturano.Text = faturanoolustur()
    End Sub
    Sub temizle()
        ' Also requests a fresh invoice number, so every reset makes a database call.
        txt_int_fatura_id.Text = -1 : txt_int_stokhareket_id.Text = -1 : txt_nva_faturano.Text = faturanoolustur() : msk_dat_faturatarihi.Text = Now.ToShortDateString
        ' When the culture's short date has no leading zero on the day, the text is 9 characters;
        ' a zero is prefixed to reach the 10 characters of the masked box.
        If msk_dat_faturatarihi.Text.Length = 9 Then msk_dat_faturatarihi.Text = "0" & msk_dat_faturatarihi.Text
        msk_dat_fiilisevktarihi.Text = Now.ToShortDateString
        If msk_dat_fiilisevktarihi.Text.Length = 9 Then msk_dat_fiilisevktarihi.Text = "0" & msk_dat_fiilisevktarihi.Text
        msk_dat_vadetarihi.Text = Now.ToShortDateString
        If msk_dat_vadetarihi.Text.Length = 9 Then msk_dat_vadetarihi.Text = "0" & msk_dat_vadetarihi.Text
        msk_dat_faturasaati.Text = Now.ToLongTimeString
        VatIncludedComboBox.SelectedValue = 2 : txt_nva_aciklama.Text = "" : txt_mny_tutar.Text = "" : txt_mny_toplamtutar.Text = 0
        txt_int_toplammiktar.Text = 0 : txt_mny_toplamiskonto.Text = 0 : txt_mny_toplamaratoplam.Text = 0 : txt_mny_toplamkdvtutari.Text = 0 : txt_mny_geneltoplam.Text = 0
        txt_int_stokhareket_id.Text = -1 : txt_int_stok_id.Text = "" : txt_nva_barkod.Text = "" : txt_nva_stokkodu.Text = "" : txt_nva_stokadi.Text = ""
        VatIncludedComboBox.SelectedValue = 2
        txt_int_miktar.Text = 1 : ddl_int_birim_id.SelectedValue = 0 : txt_int_kdv.Text = 0 : txt_mny_birimfiyat.Text = 0 : txt_int_iskonto.Text = 0
        txt_nva_barkod.Focus() : ddl_int_odeme.SelectedValue = 0 : ddl_int_odemeturu.SelectedValue = 0
        txt_nva_barkod.Focus()
    End Sub
    Sub doldur()
        Operations.combo_doldur(ddl_int_hareket_id, operator1.combotip.hareket, 0, 0)
        Operations.combo_doldur(ddl_int_birim_id, operator1.combotip.birim, 0, 0)
        Operations.combo_doldur(ddl_int_depocikis_id, operator1.combotip.depo, 0, 0)
        Operations.combo_doldur(ddl_int_faturaislemturu_id, operator1.combotip.faturaislemturu, 0, 0)
        Operations.combo_doldur(ddl_int_odeme, operator1.combotip.odeme, 0, 0)
        Operations.combo_doldur(ddl_int_odemeturu, operator1.combotip.odemeturu, 0, 0)
        Operations.combo_doldur(VatIncludedComboBox, operator1.combotip.kdvdahilharic, 0, 0)
        ' Unlike the other combos, the currency combo is filled with 1 as the third argument.
        Operations.combo_doldur(ddl_int_parabirimi_id, operator1.combotip.parabirimi, 1, 0)
    End Sub

End Class
