' Drives an entry form whose fields fill themselves from database lookups and an online
' exchange-rate feed. A barcode change looks up the stock id, and a stock id change fills the item
' fields, including the barcode, so the two handlers feed each other. Changing the dispatch id
' reloads its stock movements into the grid. Choosing a currency downloads an XML feed and stores
' the USD or EUR selling rate in dolarkuru or eurokuru for later use.
Imports System.Net
Imports System.Xml
Imports System.Text

Partial Public Class frmhrkirsaliyegiris
    Inherits System.Windows.Forms.Form

    Private Sub btnfaturatarihsec_Click(sender As Object, e As EventArgs) Handles btnfaturatarihsec.Click
        DateTimeForm.secim.Text = "irsaliyegirisirsaliyetarihi"
        DateTimeForm.ShowDialog()
    End Sub

    Private Sub btnfaturaolustur_Click(sender As Object, e As EventArgs) Handles btnfaturaolustur.Click
        txt_nva_fisno.Text = fisnoolustur()
    End Sub

    Private Sub txt_nva_barkod_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_barkod.TextChanged
        Try
            Dim sorgu As String = "select * from view_stok where barkod='" & txt_nva_barkod.Text.Replace("'", "''") & "'"
            _itemTable = _database.oku_tabloya(sorgu)
            ' When no item has this barcode, Rows(0) throws and the Catch empties the stock id.
            _itemRow = _itemTable.Rows(0)
            If Not _itemRow("stok_id") Is Nothing Then
                ' If several items share the barcode, each row overwrites the id, so the last
                ' row's id is kept.
                For Each satir In _itemTable.Rows
                    txt_int_stok_id.Text = satir("stok_id")
                Next
            End If
        Catch ex As Exception
            txt_int_stok_id.Text = ""
        End Try
    End Sub

    Private Sub txt_int_fis_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_irsaliye_id.TextChanged
        Try
            ' CInt throws on empty or non-numeric text, so the Catch shows the message and the
            ' grid keeps its previous rows.
            Dim sorgu As String = "select  stokhareket_id,irsaliye_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar from view_stokhareket where irsaliye_id=" & CInt(txt_int_irsaliye_id.Text)
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sorgu)
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub txt_int_stok_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stok_id.TextChanged
        Try
            ' An id cleared by the barcode handler fails CInt here, and the Catch leaves the item
            ' fields as they were.
            Dim sorgu As String = "select * from view_stok where stok_id=" & CInt(txt_int_stok_id.Text)
            _itemTable = _database.oku_tabloya(sorgu)
            _itemRow = _itemTable.Rows(0)
            If Not _itemRow("stok_id") Is Nothing Then
                ' The loop reuses the _itemRow field as its variable, so afterwards it holds the
                ' last row read.
                For Each _itemRow In _itemTable.Rows
                    txt_nva_barkod.Text = _itemRow("barkod").ToString()
                    txt_nva_stokkodu.Text = _itemRow("stokkodu").ToString()
                    txt_nva_stokadi.Text = _itemRow("stokadi").ToString()
                    txt_int_kdv.Text = _itemRow("kdv").ToString()
                    ddl_int_birim_id.SelectedValue = _itemRow("birim_id")
                    Dim islemturu = ddl_int_fisislemturu_id.SelectedValue

                    ' Type 2 takes the purchase price and currency and type 3 the sales ones; type
                    ' 1 empties the price, and any other type leaves it unchanged. Setting the
                    ' currency can change the selection and so start a rate download.
                    If islemturu = 2 Then
                        txt_mny_birimfiyat.Text = _itemRow("alisfiyati").ToString()
                        ddl_int_parabirimi_id.SelectedValue = _itemRow("alisparabirimi_id")
                    ElseIf islemturu = 3 Then
                        txt_mny_birimfiyat.Text = _itemRow("satisfiyati").ToString()
                        ddl_int_parabirimi_id.SelectedValue = _itemRow("satisparabirimi_id")
                    ElseIf islemturu = 1 Then
                        txt_mny_birimfiyat.Text = ""
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnfisliste_Click(sender As Object, e As EventArgs) Handles btnfisliste.Click
        frmlstirsaliye.baslikgoster()
        frmlstirsaliye.Show()
        ' The list is shown before this form closes, so the user moves from entry to the list.
        Me.Close()
    End Sub

    Private Async Sub ddl_int_parabirimi_id_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddl_int_parabirimi_id.SelectedIndexChanged
        ' The awaited function catches its own errors and reports them on the label, so nothing
        ' reaches this event handler.
        Await GetRateAsync()
    End Sub

    Private Async Function GetRateAsync() As Task
        Try
            If ddl_int_parabirimi_id.SelectedItem Is Nothing Then
                lbluyari.Text = "Para birimi seçiniz"
                Exit Function
            End If

            ' The currency is read from the combo box's displayed symbol, not its selected value.
            Dim CurrencyCode As String = ddl_int_parabirimi_id.Text
            Dim CurrencyIso As String = ""
            Select Case CurrencyCode
                Case "$"
                    CurrencyIso = "USD"
                Case "€"
                    CurrencyIso = "EUR"
                Case "₺"
                    ' The lira needs no rate, so nothing is downloaded and the stored rates stay
                    ' as they were.
                    lbldoviz.Text = "TL → 1 TL"
                    Exit Function
                Case Else
                    ' An unknown symbol ends the call without any message.
                    Exit Function
            End Select

            Dim RateUrl = My.Settings.ExchangeRatesUrl
            Dim RateXml As String = ""

            Using Client As New WebClient()
                Client.Encoding = Encoding.UTF8
                ' With no proxy, the request goes straight to the feed and ignores system proxy
                ' settings.
                Client.Proxy = Nothing
                Client.Headers.Add("User-Agent", "VB.NET-App")

                RateXml = Await Client.DownloadStringTaskAsync(RateUrl)
            End Using

            If String.IsNullOrWhiteSpace(RateXml) Then
                lbluyari.Text = "Veri alınamadı"
                Exit Function
            End If

            Dim Document As New XmlDocument()
            Document.LoadXml(RateXml)

            ' For USD the path is //Currency[@Kod='USD']/ForexSelling, and SelectSingleNode
            ' returns only the first match.
            Dim XPath As String = $"//Currency[@Kod='{CurrencyIso}']/ForexSelling"
            Dim RateNode = Document.SelectSingleNode(XPath)

            If RateNode IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(RateNode.InnerText) Then
                lbldoviz.Text = $"{CurrencyCode} → TRY : {RateNode.InnerText.Trim()} TL"
                ' The feed writes decimals with a dot, so the rate is read with the invariant culture.
                If CurrencyIso = "USD" Then
                    dolarkuru = Decimal.Parse(RateNode.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                Else
                    eurokuru = Decimal.Parse(RateNode.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                End If
            Else
                lbluyari.Text = "Kur bulunamadı"
            End If
        Catch [Error] As Exception
            lbluyari.Text = "Bağlantı hatası"
        End Try
    End Function

End Class
