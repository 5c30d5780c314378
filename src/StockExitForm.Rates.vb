' Links the barcode, stock id and slip id boxes of the stock exit form to database lookups, and
' shows the exchange rate for the chosen currency. A typed barcode resolves to a stock id. Setting
' that id fires the stock-id handler, which reloads the stock row by id and copies its code, name,
' VAT, unit and the price picked by the slip operation type. Changing the slip id refreshes the
' movement grid. Choosing a currency downloads an XML rate feed and stores the USD or EUR selling
' rate in dolarkuru or eurokuru. The barcode and stock-id handlers both overwrite the shared
' _stockTable and _stockRow.
Option Explicit On
Imports System.Net
Imports System.Text
Imports System.Xml

Partial Public Class StockExitForm
    Inherits System.Windows.Forms.Form

    Private Sub txt_nva_barkod_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_barkod.TextChanged

        Try
            ' Single quotes in the barcode are doubled so that a typed quote stays inside the SQL
            ' string literal.
            Dim sql As String = "select * from view_stok where barkod='" & txt_nva_barkod.Text.Replace("'", "''") & "'"
            _stockTable = _database.oku_tabloya(sql)
            ' Rows(0) throws when no stock matches, for example while a barcode is only partly
            ' typed, and the Catch empties the stock id.
            _stockRow = _stockTable.Rows(0)

            If (_stockRow("stok_id") IsNot Nothing) Then
                ' Each matching row writes its id, so when several stocks share a barcode the last
                ' one wins. Each write fires txt_int_stok_id_TextChanged.
                For Each satir As Object In _stockTable.Rows
                    txt_int_stok_id.Text = satir("stok_id")
                Next
            End If

        Catch ex As Exception
            ' Clearing the id fires the stock-id handler, whose TryParse fails on the empty text,
            ' so the item fields keep their old values.
            txt_int_stok_id.Text = ""
        End Try

    End Sub

    Private Sub txt_int_fis_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_fis_id.TextChanged
        Try
            Dim fisId As Long
            ' Empty or non-numeric slip ids exit without querying, so the grid keeps its previous
            ' rows.
            If Not Long.TryParse(txt_int_fis_id.Text, fisId) Then Exit Sub
            Dim sql1 As String = "select    stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar from view_stokhareket where fis_id=" & fisId.ToString()
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sql1)

        Catch ex As Exception

        End Try


    End Sub

    Private Sub txt_int_stok_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stok_id.TextChanged
        Try
            Dim stokId As Long
            If Not Long.TryParse(txt_int_stok_id.Text, stokId) Then Exit Sub
            Dim sql1 As String = "select * from view_stok where stok_id=" & stokId.ToString()
            _stockTable = _database.oku_tabloya(sql1)
            ' Rows(0) throws when no stock has this id, and the empty Catch then leaves every item
            ' field untouched.
            _stockRow = _stockTable.Rows(0)

            If (_stockRow("stok_id") IsNot Nothing) Then
                ' The loop reuses _stockRow as its variable, so after the loop _stockRow holds the
                ' last row read.
                For Each _stockRow In _stockTable.Rows
                    ' The barcode TextChanged handler is detached while the barcode is set,
                    ' so it does not reload _stockTable and _stockRow by barcode, and the
                    ' lines below read the row chosen by stok_id.
                    RemoveHandler txt_nva_barkod.TextChanged, AddressOf txt_nva_barkod_TextChanged
                    txt_nva_barkod.Text = _stockRow("barkod").ToString()
                    AddHandler txt_nva_barkod.TextChanged, AddressOf txt_nva_barkod_TextChanged
                    txt_nva_stokkodu.Text = _stockRow("stokkodu")
                    txt_nva_stokadi.Text = _stockRow("stokadi")
                    txt_int_kdv.Text = _stockRow("kdv")
                    ddl_int_birim_id.SelectedValue = _stockRow("birim_id")

                    ' Type 2 takes the purchase price and currency, type 3 the sales price and
                    ' currency, and 0 clears the price. Any other value keeps the current price.
                    Select Case ddl_int_fisislemturu_id.SelectedValue
                        Case 2
                            txt_mny_birimfiyat.Text = _stockRow("alisfiyati")
                            ddl_int_parabirimi_id.SelectedValue = _stockRow("alisparabirimi_id")
                        Case 3
                            txt_mny_birimfiyat.Text = _stockRow("satisfiyati")
                            ddl_int_parabirimi_id.SelectedValue = _stockRow("satisparabirimi_id")
                        Case 0 : txt_mny_birimfiyat.Text = ""
                    End Select
                Next

            End If

        Catch ex As Exception

        End Try
    End Sub


#Region "Doviz Sorgulama"
    Private Async Sub ddl_int_parabirimi_id_SelectedIndexChanged(Sender As Object, Args As EventArgs) Handles ddl_int_parabirimi_id.SelectedIndexChanged
        ' The handler is Async Sub, so the download does not block the UI. GetRateAsync catches
        ' its own errors.
        Await GetRateAsync()
    End Sub

    Private Async Function GetRateAsync() As Task
        Try
            If ddl_int_parabirimi_id.SelectedItem Is Nothing Then
                lbluyari.Text = "Para birimi seçiniz"
                Exit Function
            End If

            ' The shown symbol, not the selected value, chooses the code. Any symbol other than
            ' the three listed exits without changing a label.
            Dim CurrencySymbol As String = ddl_int_parabirimi_id.Text
            Dim CurrencyCode As String = ""
            Select Case CurrencySymbol
                Case "$" : CurrencyCode = "USD"
                Case "€" : CurrencyCode = "EUR"
                Case "₺"
                    ' The lira needs no download. dolarkuru and eurokuru are left as they were.
                    lbldoviz.Text = "TL → 1 TL"
                    Exit Function
                Case Else
                    Exit Function
            End Select

            Dim RateUrl As String = My.Settings.ExchangeRatesUrl
            Dim RateXml As String = ""

            Using Client As New WebClient
                Client.Encoding = Encoding.UTF8
                Client.Proxy = Nothing
                Client.Headers.Add("User-Agent", "VB.NET-App")
                RateXml = Await Client.DownloadStringTaskAsync(RateUrl)
            End Using

            If String.IsNullOrWhiteSpace(RateXml) Then
                lbluyari.Text = "Veri alınamadı"
                Exit Function
            End If

            Dim Document As New XmlDocument
            Document.LoadXml(RateXml)

            ' For USD this reads //Currency[@Kod='USD']/ForexSelling, and only the first match is
            ' used.
            Dim XPathQuery As String = $"//Currency[@Kod='{CurrencyCode}']/ForexSelling"
            Dim RateNode As XmlNode = Document.SelectSingleNode(XPathQuery)

            If RateNode IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(RateNode.InnerText) Then
                lbldoviz.Text = $"{CurrencySymbol} → TRY : {RateNode.InnerText.Trim} TL"
                ' The feed writes decimals with a dot, so the rate is read with the invariant culture.
                If CurrencyCode = "USD" Then
                    ' For example, "32.1045" parses to 32.1045 under any user culture.
                    dolarkuru = Decimal.Parse(RateNode.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                Else
                    eurokuru = Decimal.Parse(RateNode.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                End If
            Else
                lbluyari.Text = "Kur bulunamadı"
            End If

        Catch [Error] As Exception
            ' Network, XML and parse failures all end here. If the parse fails, lbldoviz already
            ' shows the new text while the stored rate keeps its previous value.
            lbluyari.Text = "Bağlantı hatası"
        End Try
    End Function

#End Region

    Private Sub btnfisliste_Click(sender As Object, e As EventArgs) Handles btnfisliste.Click
        ' The list form's default instance is prepared and shown before this form closes.
        My.Forms.frmlststokfisleri.baslikgoster()
        My.Forms.frmlststokfisleri.Show()
        Me.Close()
    End Sub
End Class
