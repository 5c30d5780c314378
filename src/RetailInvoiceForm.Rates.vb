' Fetches the exchange-rate XML feed named in the settings and reads the selling rate for the
' currency picked in ddl_int_parabirimi_id. The symbol chosen selects a code, the code selects a
' feed node, and the parsed rate goes to dolarkuru or eurokuru; failures end as a message in
' lbluyari.
Imports System.Net
Imports System.Text
Imports System.Xml

Partial Public Class RetailInvoiceForm
    Inherits Form

    Private Async Function GetRateAsync() As Task
        Try
            ' With no selection the method stops before any download, leaving both stored rates
            ' unchanged.
            If ddl_int_parabirimi_id.SelectedItem Is Nothing Then
                lbluyari.Text = "Para birimi seçiniz"
                Return
            End If

            Dim CurrencyText As String = ddl_int_parabirimi_id.Text
            Dim CurrencyCode As String = ""

            ' Only "$" and "€" lead to a download; "₺" needs no conversion, and any other symbol
            ' returns without a message.
            Select Case CurrencyText
                Case "$"
                    CurrencyCode = "USD"
                Case "€"
                    CurrencyCode = "EUR"
                Case "₺"
                    lbldoviz.Text = "TL → 1 TL"
                    Return
                Case Else
                    Return
            End Select

            ' TCMB servis kaynağı olarak URL tanımla
            Dim RateUrl As String = My.Settings.ExchangeRatesUrl
            Dim ResponseXml As String = ""

            Using Client As New WebClient()
                Client.Encoding = Encoding.UTF8
                ' Setting the proxy to Nothing sends the request directly, bypassing any system
                ' proxy.
                Client.Proxy = Nothing
                Client.Headers.Add("User-Agent", "VB.NET-App")

                ResponseXml = Await Client.DownloadStringTaskAsync(RateUrl)
            End Using

            If String.IsNullOrWhiteSpace(ResponseXml) Then
                lbluyari.Text = "Veri alınamadı"
                Return
            End If

            ' XML verisini parse et
            Dim Document As New XmlDocument()
            Document.LoadXml(ResponseXml)

            ' For "$" this becomes //Currency[@Kod='USD']/ForexSelling, and the first matching
            ' node's text is the rate.
            Dim XPath As String = $"//Currency[@Kod='{CurrencyCode}']/ForexSelling"
            Dim SellingNode As XmlNode = Document.SelectSingleNode(XPath)

            If SellingNode IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(SellingNode.InnerText) Then
                lbldoviz.Text = $"{CurrencyText} → TRY : {SellingNode.InnerText.Trim()} TL"
                ' The feed writes decimals with a dot, so the rate is read with the invariant culture.
                If CurrencyCode = "USD" Then
                    dolarkuru = Decimal.Parse(SellingNode.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                Else
                    eurokuru = Decimal.Parse(SellingNode.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                End If
            Else
                lbluyari.Text = "Kur bulunamadı"
            End If
        Catch [Error] As Exception
            lbluyari.Text = "Bağlantı hatası"
        End Try
    End Function

End Class
