' Loads an invoice's stock movements into a grid, saves edits to the invoice header, and fetches
' exchange rates. When the invoice id text changes, the grid is refilled from view_stokhareket.
' The update button runs faturakaydet, faturaguncelle and the movement updates, then returns to
' frmlstfaturaliste. lbluyari carries error text, and a non-empty value stops that chain after the
' header update. Choosing a currency downloads an XML rate feed and stores its ForexSelling value
' in dolarkuru or eurokuru.
Imports System.Data.SqlClient
Imports System.Net
Imports System.Xml ' GetRate'te kullanıyoruz

Partial Public Class PurchaseInvoiceForm
    Inherits System.Windows.Forms.Form

    Private Sub txt_int_fatura_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_fatura_id.TextChanged
        Try
            ' Clear any earlier message so that only this load's error shows.
            lbluyari.Text = ""
            Dim iliski As String = ""
            ' AND binds tighter than OR, so the query returns rows whose fis_id matches plus any
            ' rows whose fatura_id matches.
            iliski = iliski & " or fatura_id=@fatura_id"
            Dim sorgu As String = "select stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar from view_stokhareket where 1=1 and fis_id=@fis_id"
            Using baglanti = _database.CreateConnectionFromSettings()
                Using komut As New SqlCommand(sorgu & iliski, baglanti)
                    ' Both ids are typed Int but receive raw text. If either text is not a number,
                    ' the fill throws, the message goes to lbluyari and the grid keeps its old
                    ' data.
                    komut.Parameters.Add("@fis_id", SqlDbType.Int).Value = txt_int_fis_id.Text
                    komut.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
                    Dim tablo As New DataTable
                    Using adaptor As New SqlDataAdapter(komut)
                        adaptor.Fill(tablo)
                    End Using
                    ' The grid gets a new table on each load rather than adding rows to the old
                    ' one.
                    dgv_tbl_stokhareket.DataSource = tablo
                End Using
            End Using
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub dgv_tbl_stokhareket_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_stokhareket.CellClick
        ' Every cell click is passed to listebilgileriniaktar, whatever the column.
        listebilgileriniaktar()
    End Sub

    Private Sub btnfisliste_Click(sender As Object, e As EventArgs) Handles btnfisliste.Click
        ' baslikgoster runs before the list is shown, the same order used after an update.
        frmlstfaturaliste.baslikgoster()
        frmlstfaturaliste.Show()
        Me.Close()
    End Sub

    Sub faturaguncelle()
        Try
            ' Clearing the label here matters because btnfaturaguncelle_Click reads an empty label
            ' as success.
            lbluyari.Text = ""
            Dim komut As New SqlCommand
            komut.Connection = _database.CreateConnectionFromSettings()
            ' The statement changes only the single row keyed by @fatura_id. Every column in the
            ' SET list is overwritten from the form.
            komut.CommandText = "set dateformat dmy update tbl_fatura set faturano=@faturano,faturatarihi=@faturatarihi,faturasaati=@faturasaati," &
                "vadetarihi=@vadetarihi,sevktarihi=@sevktarihi,depogiris_id=@depogiris_id,cari_id=@cari_id,aciklama=@aciklama,
            faturaislemturu_id=@faturaislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam,odeme_id=@odeme_id,
            odemeturu_id=@odemeturu_id where fatura_id=@fatura_id "

            komut.Parameters.Add("@faturano", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
            ' Masked text is converted to a date when the command runs, so an empty or partial
            ' mask aborts the whole update.
            komut.Parameters.Add("@faturatarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
            komut.Parameters.Add("@faturasaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
            komut.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = msk_dat_vadetarihi.Text
            komut.Parameters.Add("@sevktarihi", SqlDbType.Date).Value = msk_dat_fiilisevktarihi.Text
            komut.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
            komut.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
            komut.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
            komut.Parameters.Add("@faturaislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
            komut.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
            komut.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
            komut.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
            komut.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
            komut.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
            komut.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
            komut.Parameters.Add("@odeme_id", SqlDbType.Int).Value = ddl_int_odeme.SelectedValue
            komut.Parameters.Add("@odemeturu_id", SqlDbType.Int).Value = ddl_int_odemeturu.SelectedValue
            komut.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text

            komut.Connection.Open()
            Try
                komut.ExecuteNonQuery()
            Finally
                ' Closing in Finally keeps the connection from staying open when ExecuteNonQuery
                ' throws.
                komut.Connection.Close()
            End Try
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub btnfaturaguncelle_Click(sender As Object, e As EventArgs) Handles btnfaturaguncelle.Click
        ' The steps run in this order: save, update the header, update the linked movements, then
        ' return to the list. A header update error stays in lbluyari and the form stays open.
        faturakaydet()
        ' faturaguncelle reports failures only through lbluyari, which is why the next line checks
        ' the label.
        faturaguncelle()
        If lbluyari.Text <> "" Then Exit Sub
        ' The text is compared with -1 as a number, and the movement update tied to
        ' txt_int_irsaliye_id is skipped when it holds -1.
        If txt_int_irsaliye_id.Text <> -1 Then stokhareketirsaliyeguncelle()
        stokhareketguncelle()
        frmlstfaturaliste.baslikgoster()
        frmlstfaturaliste.Show()
        Me.Close()

    End Sub

    Private Async Sub ddl_int_parabirimi_id_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddl_int_parabirimi_id.SelectedIndexChanged
        ' Errors inside GetRateAsync are caught there, so this async event handler does not
        ' surface exceptions.
        Await GetRateAsync()
    End Sub

    Private Async Function GetRateAsync() As Task
        Try
            If ddl_int_parabirimi_id.SelectedItem Is Nothing Then
                lbluyari.Text = "Para birimi seçiniz"
                Return
            End If

            Dim seciliSembol As String = ddl_int_parabirimi_id.Text
            Dim hedefKod As String = ""
            ' Only $ and € lead to a download. ₺ sets a fixed label and exits, and any other
            ' symbol exits leaving the label and both stored rates unchanged.
            Select Case seciliSembol
                Case "$" : hedefKod = "USD"
                Case "€" : hedefKod = "EUR"
                Case "₺" : lbldoviz.Text = "TL → 1 TL" : Exit Function
                Case Else : Exit Function
            End Select

            Dim apiUrl As String = My.Settings.ExchangeRatesUrl
            Dim xmlIcerik As String = ""

            Using istemci As New WebClient()
                istemci.Encoding = System.Text.Encoding.UTF8
                ' Setting the proxy to Nothing makes the request go directly instead of through
                ' the system proxy.
                istemci.Proxy = Nothing
                istemci.Headers.Add("User-Agent", "VB.NET-App")
                ' The await resumes on the UI thread, so the label writes below are allowed.
                xmlIcerik = Await istemci.DownloadStringTaskAsync(apiUrl)
            End Using

            If String.IsNullOrWhiteSpace(xmlIcerik) Then
                lbluyari.Text = "Veri alınamadı"
                Return
            End If

            Dim xMl As New XmlDocument
            xMl.LoadXml(xmlIcerik)
            ' For USD this becomes //Currency[@Kod='USD']/ForexSelling. SelectSingleNode returns
            ' the first match, or Nothing when the code is missing.
            Dim xpath As String = $"//Currency[@Kod='{hedefKod}']/ForexSelling"
            Dim node = xMl.SelectSingleNode(xpath)

            If node IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(node.InnerText) Then
                lbldoviz.Text = $"{seciliSembol} → TRY : {node.InnerText.Trim()} TL"
                ' The feed writes decimals with a dot, so the rate is read with the invariant culture.
                If hedefKod = "USD" Then dolarkuru = Decimal.Parse(node.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                ' Only the rate for the chosen currency is replaced; the other stored rate keeps
                ' its earlier value.
                If hedefKod = "EUR" Then eurokuru = Decimal.Parse(node.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
            Else
                lbluyari.Text = "Kur bulunamadı"
            End If

        Catch ex As Exception
            ' Every failure, including a parse or XML error, shows the same connection message.
            lbluyari.Text = "Bağlantı hatası"
        End Try
    End Function

End Class
