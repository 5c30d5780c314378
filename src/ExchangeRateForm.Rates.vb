' Downloads an exchange-rate XML feed from a configured URL and reads the selling rate for the
' currency picked in the drop-down. The rate is shown in lbldoviz and kept in dolarkuru or
' eurokuru for USD or EUR, while status and error texts go to lbluyari.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Net
Imports System.Xml

Partial Public Class ExchangeRateForm
    Inherits System.Windows.Forms.Form

    Private Async Function GetRateAsync() As Task
        Try
            ' Seçili para birimini al
            If ddl_int_parabirimi_id.SelectedItem Is Nothing Then
                lbluyari.Text = "Para birimi seçiniz"
                Return
            End If

            ' The mapping below matches the item's displayed text, so it must be exactly "$", "€"
            ' or "₺".
            Dim dovizadi As String = ddl_int_parabirimi_id.Text
            Dim dovizkodu As String = ""

            ' TCMB XML alanları
            Select Case dovizadi
                Case "$"
                    dovizkodu = "USD"
                Case "€"
                    dovizkodu = "EUR"
                Case "₺"
                    ' Lira needs no lookup. Any unmapped symbol returns with no message and leaves
                    ' both labels unchanged.
                    lbldoviz.Text = "TL → 1 TL"
                    Return
                Case Else
                    Return
            End Select

            Dim apiUrl As String = My.Settings.ExchangeRatesUrl
            Dim xmlContent As String = ""

            Using client As New WebClient()
                client.Encoding = System.Text.Encoding.UTF8
                ' Setting the proxy to Nothing makes WebClient connect directly instead of using
                ' the system proxy.
                client.Proxy = Nothing
                client.Headers.Add("User-Agent", "VB.NET-App")

                xmlContent = Await client.DownloadStringTaskAsync(apiUrl)
            End Using

            If String.IsNullOrWhiteSpace(xmlContent) Then
                lbluyari.Text = "Veri alınamadı"
                Return
            End If

            ' XML verisini işle
            Dim xmlDoc As New XmlDocument()
            xmlDoc.LoadXml(xmlContent)

            ' Kod'a göre döviz satış fiyatı
            Dim xpath As String = String.Format("//Currency[@Kod='{0}']/ForexSelling", dovizkodu)
            Dim selNode As XmlNode = xmlDoc.SelectSingleNode(xpath)

            ' If the node is missing or empty, lbldoviz and the stored rate keep their earlier
            ' values.
            If selNode IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(selNode.InnerText) Then
                lbldoviz.Text = $"{dovizadi} → TRY : {selNode.InnerText.Trim()} TL"
                ' The feed writes decimals with a dot, so the rate is read with the invariant culture.
                If dovizkodu = "USD" Then
                    ' For example, "32.1234" parses to 32.1234 under any UI culture.
                    dolarkuru = Decimal.Parse(selNode.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                Else
                    eurokuru = Decimal.Parse(selNode.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                End If
            Else
                lbluyari.Text = "Kur bulunamadı"
            End If

        Catch ex As Exception
            ' Network, XML and number-parse failures all end here and show this same message.
            lbluyari.Text = "Bağlantı hatası"
            Return
        End Try
    End Function

End Class
