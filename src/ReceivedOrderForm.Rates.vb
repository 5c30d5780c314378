' Fetches the selling exchange rate for the currency chosen in ddl_int_parabirimi_id by
' downloading the XML feed at the configured address and reading the matching Currency element's
' ForexSelling value. The rate is shown in lbldoviz and stored in dolarkuru or eurokuru, while any
' problem is reported as text in lbluyari instead of being thrown.
Imports System.Data.SqlClient
Imports System.Net
Imports System.Text
Imports System.Xml
Partial Public Class ReceivedOrderForm
    Inherits Form

    Private Async Function GetRateAsync() As Task 'kur
        Try
            If ddl_int_parabirimi_id.SelectedItem Is Nothing Then
                lbluyari.Text = "Para birimi seçiniz"
                Exit Function
            End If

            Dim birim As String = ddl_int_parabirimi_id.Text
            Dim kod As String = ""
            ' Only the dollar and euro symbols lead to a download; the lira symbol just shows
            ' fixed one-to-one text, and any other text exits without a message, leaving the
            ' stored rates unchanged.
            Select Case birim
                Case "$"
                    kod = "USD"
                Case "€"
                    kod = "EUR"
                Case "₺"
                    lbldoviz.Text = "TL → 1 TL"
                    Exit Function
                Case Else
                    Exit Function
            End Select

            Dim url As String = My.Settings.ExchangeRatesUrl
            Dim xmlData As String = ""

            Using webClient As New WebClient()
                webClient.Encoding = Encoding.UTF8
                webClient.Proxy = Nothing
                webClient.Headers.Add("User-Agent", "VB.NET-App")

                xmlData = Await webClient.DownloadStringTaskAsync(url)
            End Using

            If String.IsNullOrWhiteSpace(xmlData) Then
                lbluyari.Text = "Veri alınamadı"
                Exit Function
            End If

            Dim xml As New XmlDocument()
            xml.LoadXml(xmlData)

            ' For "$" this becomes //Currency[@Kod='USD']/ForexSelling, which takes the first
            ' matching element.
            Dim xpath As String = $"//Currency[@Kod='{kod}']/ForexSelling"
            Dim node As XmlNode = xml.SelectSingleNode(xpath)

            If node IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(node.InnerText) Then
                lbldoviz.Text = $"{birim} → TRY : {node.InnerText.Trim()} TL"
                ' The rate arrives with a dot as decimal separator, so it is read with the
                ' invariant culture rather than the current one.
                Dim kur As Decimal = Decimal.Parse(node.InnerText.Trim(), System.Globalization.CultureInfo.InvariantCulture)
                ' Each currency has its own field, so fetching the euro rate leaves dolarkuru as
                ' it was.
                If kod = "USD" Then dolarkuru = kur Else eurokuru = kur
            Else
                lbluyari.Text = "Kur bulunamadı"
            End If
        Catch ex As Exception
            lbluyari.Text = "Bağlantı hatası"
        End Try
    End Function

End Class
