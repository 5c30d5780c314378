' Handles the events of a form that edits the stock lines of a slip and looks up customer, stock
' and exchange-rate data while the user types. Text boxes drive the lookups: setting an id box
' runs a database query whose first row fills the related boxes. The remove button runs a fixed
' sequence of shared helpers: remove the detail, update the totals, save the slip, then redisplay
' it and the list form. Picking a currency downloads an XML rate feed and stores the selling rate
' in the dollar or euro rate field.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Tab
Imports System.Data.SqlClient
Imports FastReport
Imports System.Net

Partial Public Class frmhrkirsaliyecikis
    Inherits System.Windows.Forms.Form


    Private Sub dgv_tbl_stokhareket_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_stokhareket.CellClick
        ' VB converts the text for the numeric compare, so an order-id box holding -1 sends the
        ' clicked row to the plain transfer routine and any other number sends it to the order
        ' variant.
        If txt_int_siparis_id.Text = -1 Then
            listebilgileriniaktar()
        Else
            listebilgileriniaktarsiparis()
        End If

    End Sub

    ''' <summary>
    ''' The date dialog is shared, and the text written to its secim box before the modal call is
    ''' the only thing that differs between this button and the slip-date button.
    ''' </summary>
    Private Sub btnvadetarihi_Click(sender As Object, e As EventArgs) Handles btnvadetarihi.Click
        My.Forms.DateTimeForm.secim.Text = "irsaliyecikisvadetarihi"
        My.Forms.DateTimeForm.ShowDialog()
    End Sub

    Private Sub txt_int_cari_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_cari_id.TextChanged
        Try
            Dim sorgu As String
            ' CInt throws on empty or non-numeric text, and Rows(0) throws when no customer
            ' matches; both end in the catch, which shows the message and leaves the code and name
            ' boxes as they were.
            sorgu = "select * from view_cari where cari_id=" & CInt(txt_int_cari_id.Text)

            dtcari = _database.oku_tabloya(sorgu)
            drcari = dtcari.Rows(0)
            If drcari("cari_id") IsNot Nothing Then
                ' The loop reuses drcari, so with several rows the last one decides the code and
                ' name.
                For Each drcari In dtcari.Rows
                    txt_nva_carikodu.Text = drcari("carikodu")
                    txt_nva_cariadi.Text = drcari("cariadi")
                Next
            End If
        Catch ex As Exception
            StatusLabel.Text = ex.Message.ToString
        End Try
    End Sub

    Private Sub btnstokcikar_Click(sender As Object, e As EventArgs) Handles btnstokcikar.Click
        ' Clearing the status first lets the check after the removal tell whether the helper
        ' reported an error; a non-empty status stops the update, save and refresh steps.
        StatusLabel.Text = ""
        stokfisdetaycikar()
        If StatusLabel.Text <> "" Then Exit Sub
        fisaltbasliklariguncelle()
        ' The movement id goes back to -1 after the totals are updated and before the save runs.
        txt_int_stokhareket_id.Text = -1
        stokfiskaydet()
        stokfisdetaygöster()
        My.Forms.frmlstirsaliye.baslikgoster()
    End Sub

    Private Sub frmstokgiris_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            combodoldur()
            StatusLabel.Text = ""
        Catch ex As Exception
            StatusLabel.Text = ex.Message.ToString
        End Try
    End Sub


    Private Sub btnmalzemekartiac_Click(sender As Object, e As EventArgs) Handles btnmalzemekartiac.Click
        ' Only one list form is kept; a closed or disposed one is replaced, and an open one is
        ' restored and brought forward.
        If childForm Is Nothing OrElse childForm.IsDisposed Then
            childForm = New StockEntryListForm()
            childForm.secim.Text = "irsaliyecikisstokliste"
            childForm.Show() ' Kullanıcıya ait açık, yeni form aç
        Else
            If childForm.WindowState = FormWindowState.Minimized Then
                childForm.WindowState = FormWindowState.Normal
            End If
            childForm.BringToFront() 'kullanıcı açık, yeni bir form açma
            childForm.Focus()
        End If

        ' The stock fields are reset to defaults, with quantity 1, so the row chosen from the list
        ' starts clean.
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        ddl_int_birim_id.SelectedValue = 0
        txt_int_kdv.Text = 0
        txt_mny_birimfiyat.Text = 0
        txt_int_iskonto.Text = 0
        txt_mny_tutar.Text = ""
        TaxInclusionCombo.SelectedValue = 2
        txt_int_miktar.Text = 1
    End Sub

    Private Sub btnfaturatarihsec_Click(sender As Object, e As EventArgs) Handles btnfaturatarihsec.Click
        My.Forms.DateTimeForm.secim.Text = "irsaliyecikisirsaliyetarihi"
        My.Forms.DateTimeForm.ShowDialog()
    End Sub

    Private Sub btnfaturaolustur_Click(sender As Object, e As EventArgs) Handles btnfaturaolustur.Click
        txt_nva_fisno.Text = fisnoolustur()
    End Sub


    Private Sub txt_nva_barkod_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_barkod.TextChanged
        Try
            Dim sorgu As String
            ' Single quotes are doubled so a barcode containing one stays inside the SQL string
            ' literal.
            sorgu = "select * from view_stok where barkod='" & txt_nva_barkod.Text.Replace("'", "''") & "'"
            StockTable = _database.oku_tabloya(sorgu)
            ' With no matching barcode Rows(0) throws and the catch empties the stock id.
            CurrentRow = StockTable.Rows(0)
            If CurrentRow("stok_id") IsNot Nothing Then
                ' Each matching row overwrites the stock id, so a barcode shared by several stocks
                ' leaves the last one; writing the id raises the stock-id handler, which fills the
                ' other fields.
                For Each veri In StockTable.Rows
                    txt_int_stok_id.Text = veri("stok_id")
                Next
            End If
        Catch ex As Exception
            txt_int_stok_id.Text = ""
        End Try

    End Sub

    Private Sub txt_int_fis_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_irsaliye_id.TextChanged
        Try
            Dim ara As String
            ' Empty or non-numeric slip ids make CInt throw; the empty catch then leaves the grid
            ' showing its previous rows.
            ara = "select  stokhareket_id,irsaliye_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar from view_stokhareket where irsaliye_id=" & CInt(txt_int_irsaliye_id.Text)
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(ara)
        Catch ex As Exception

        End Try
    End Sub


    Private Sub txt_int_stok_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stok_id.TextChanged
        Dim sorgu As String
        Try

            sorgu = "select * from view_stok where stok_id=" & CInt(txt_int_stok_id.Text)

            StockTable = _database.oku_tabloya(sorgu)
            CurrentRow = StockTable.Rows(0)
            If CurrentRow("stok_id") IsNot Nothing Then
                For Each CurrentRow In StockTable.Rows
                    ' Writing the barcode raises the barcode handler, which writes back the same
                    ' stock id when the barcode maps only to this stock, so the text does not
                    ' change and no loop follows.
                    txt_nva_barkod.Text = CurrentRow("barkod")
                    txt_nva_stokkodu.Text = CurrentRow("stokkodu")
                    txt_nva_stokadi.Text = CurrentRow("stokadi")
                    txt_int_kdv.Text = CurrentRow("kdv")
                    ddl_int_birim_id.SelectedValue = CurrentRow("birim_id")
                    ' The transaction type picks the price columns: 2 takes the purchase price and
                    ' currency, 3 the sales price and currency, 1 clears the price, and other
                    ' values leave price and currency untouched.
                    Select Case ddl_int_fisislemturu_id.SelectedValue
                        Case 2
                            txt_mny_birimfiyat.Text = CurrentRow("alisfiyati")
                            ' Setting the currency can change the combo's selection, which starts
                            ' the rate download.
                            ddl_int_parabirimi_id.SelectedValue = CurrentRow("alisparabirimi_id")
                        Case 3
                            txt_mny_birimfiyat.Text = CurrentRow("satisfiyati")
                            ddl_int_parabirimi_id.SelectedValue = CurrentRow("satisparabirimi_id")
                        Case 1
                            txt_mny_birimfiyat.Text = ""
                    End Select
                Next
            End If

        Catch ex As Exception

        End Try
    End Sub


    Private Sub btnfisliste_Click(sender As Object, e As EventArgs) Handles btnfisliste.Click
        ' The list is refreshed before it is shown, and this form is then closed.
        My.Forms.frmlstirsaliye.baslikgoster()
        My.Forms.frmlstirsaliye.Show()
        Me.Close()
    End Sub


    Private Async Sub ddl_int_parabirimi_id_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddl_int_parabirimi_id.SelectedIndexChanged
        ' An Async Sub handler lets the download run without blocking the UI thread; exceptions
        ' inside GetRateAsync are caught there.
        Await GetRateAsync()
    End Sub

    Private Async Function GetRateAsync() As Task
        Try
            If ddl_int_parabirimi_id.SelectedItem Is Nothing Then
                lbluyari.Text = "Para birimi seçiniz"
                Return
            End If
            Dim _selectedCurrencyText As String = ddl_int_parabirimi_id.Text
            Dim _currencyCode As String = ""

            ' The combo's display symbol is mapped to a feed code; the lira symbol only sets a
            ' fixed label, and any other symbol returns without changing anything.
            Select Case _selectedCurrencyText
                Case "$" : _currencyCode = "USD"
                Case "€" : _currencyCode = "EUR"
                Case "₺"
                    lbldoviz.Text = "TL → 1 TL"
                    Return
                Case Else : Return
            End Select

            Dim _rateUrl As String = My.Settings.ExchangeRatesUrl
            Dim _ratesXml As String = ""


            Using _webClient As New WebClient
                _webClient.Encoding = System.Text.Encoding.UTF8
                _webClient.Proxy = Nothing ' Proxy çözümlemesini engeller (yanıt gecikmesini önler)
                _webClient.Headers.Add("User-Agent", "VB.NET-App") ' Bazı servisler User-Agent bekler
                _ratesXml = Await _webClient.DownloadStringTaskAsync(_rateUrl)
            End Using

            If String.IsNullOrWhiteSpace(_ratesXml) Then
                lbluyari.Text = "Veri alınamadı"
                Return
            End If

            ' XML içeriğini yükle
            Dim _xmlDocument As New Xml.XmlDocument
            _xmlDocument.LoadXml(_ratesXml)

            ' Kod değerine göre ForexSelling düğümünü bul
            Dim _xPath As String = $"//Currency[@Kod='{_currencyCode}']/ForexSelling"
            Dim _rateNode = _xmlDocument.SelectSingleNode(_xPath)

            ' A missing node or blank text leaves dolarkuru and eurokuru at their earlier values.
            If _rateNode IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(_rateNode.InnerText) Then
                lbldoviz.Text = $"{_selectedCurrencyText} → TRY : {_rateNode.InnerText.Trim} TL"
                ' The picked currency's rate field gets the rate. The feed writes decimals with a
                ' dot, so the rate is read with the invariant culture.
                If _currencyCode = "USD" Then
                    dolarkuru = Decimal.Parse(_rateNode.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                Else
                    eurokuru = Decimal.Parse(_rateNode.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                End If
            Else
                lbluyari.Text = "Kur bulunamadı"
            End If

        Catch _error As Exception
            ' Download, XML and number-parse failures all land here, so the same message covers
            ' them and the stored rates stay unchanged.
            lbluyari.Text = "Bağlantı hatası"
            ' Bağlantı hatalarını yalnızca bir uyarı olarak göster
        End Try
    End Function

End Class
