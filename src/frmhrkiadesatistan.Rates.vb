' When the currency dropdown changes, this fetches an exchange-rate XML document from the URL in
' the app settings and reads the ForexSelling value for the chosen currency. The rate is shown in
' lbldoviz and parsed into the form's dolarkuru or eurokuru field. Problems are reported through
' lbluyari.
Imports FastReport
Imports System.Management
Imports System.Net


Partial Public Class frmhrkiadesatistan
    Inherits Form

    Private Async Function GetRateAsync() As Task
        Try
            If ddl_int_parabirimi_id.SelectedItem Is Nothing Then
                lbluyari.Text = "Para birimi seçiniz"
                Exit Function
            End If

            Dim secilen = ddl_int_parabirimi_id.Text
            Dim kod As String = ""

            ' Only these three symbols are handled. "₺" shows fixed text with no download, and any
            ' other text returns without changing labels or rates.
            Select Case secilen
                Case "$" : kod = "USD"
                Case "€" : kod = "EUR"
                Case "₺"
                    lbldoviz.Text = "TL → 1 TL"
                    Exit Function
                Case Else : Exit Function
            End Select

            Dim url As String = My.Settings.ExchangeRatesUrl
            Dim xml As String = ""

            Using client As New WebClient()
                client.Encoding = System.Text.Encoding.UTF8
                client.Proxy = Nothing
                client.Headers.Add("User-Agent", "VB.NET-App")

                xml = Await client.DownloadStringTaskAsync(url)
            End Using

            If String.IsNullOrWhiteSpace(xml) Then
                lbluyari.Text = "Veri alınamadı"
                Exit Function
            End If

            Dim doc As New Xml.XmlDocument()
            doc.LoadXml(xml)
            ' For example, "$" yields //Currency[@Kod='USD']/ForexSelling, and the first match is
            ' used.
            Dim xpath As String = $"//Currency[@Kod='{kod}']/ForexSelling"
            Dim node = doc.SelectSingleNode(xpath)

            If node IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(node.InnerText) Then
                lbldoviz.Text = $"{secilen} → TRY : {node.InnerText.Trim()} TL"

                If kod = "USD" Then
                    ' Invariant culture expects a dot as the decimal separator. A parse failure
                    ' lands in the Catch below.
                    dolarkuru = Decimal.Parse(node.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                Else
                    eurokuru = Decimal.Parse(node.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                End If
            Else
                lbluyari.Text = "Kur bulunamadı"
            End If

        Catch ex As Exception
            ' Download, XML-load and parse errors all end here with the same message.
            lbluyari.Text = "Bağlantı hatası"
        End Try
    End Function


    Private Async Sub ddl_int_parabirimi_id_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ddl_int_parabirimi_id.SelectedIndexChanged
        Await GetRateAsync()
    End Sub

End Class
