' Looks up stock details, saves the quote header and fetches exchange rates for the order form.
' Typing a stock id queries view_stok and fills the product, VAT, unit and price fields, taking
' the purchase or sales price according to the selected operation type. The update button writes
' the header controls to tbl_teklifbaslik and returns to the list form only when lbluyari is still
' empty, so that label is the shared error signal between the save steps. Changing the currency
' downloads an XML rate feed and stores the selling rate in the form's dolarkuru or eurokuru
' field.
Imports System.Data.SqlClient
Imports System
Imports System.Data
Imports System.Text
Imports System.Net
Imports System.Xml
Imports System.Threading.Tasks
Partial Public Class OrderInvoiceForm
    Inherits System.Windows.Forms.Form

    Private Sub txt_int_stok_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stok_id.TextChanged
        Try
            Dim sorgu As String
            ' Integer.Parse throws on empty or partial text, and Rows(0) throws when no stock
            ' matches. The Catch clears the product fields in both cases, so no values from the
            ' previous stock stay on screen; the barcode stays, as the user may be typing it.
            sorgu = "select * from view_stok where stok_id=" + Integer.Parse(txt_int_stok_id.Text).ToString()
            dtmalzeme = _database.oku_tabloya(sorgu)
            drmalzeme = dtmalzeme.Rows(0)
            If drmalzeme("stok_id") IsNot Nothing Then
                ' The loop reuses the form-level drmalzeme as its variable, so if several rows
                ' match, the last row's values remain on screen.
                For Each drmalzeme In dtmalzeme.Rows
                    txt_nva_stokkodu.Text = drmalzeme("stokkodu")
                    txt_nva_stokadi.Text = drmalzeme("stokadi")
                    txt_nva_barkod.Text = drmalzeme("barkod")
                    txt_int_kdv.Text = drmalzeme("kdv")
                    ddl_int_birim_id.SelectedValue = drmalzeme("birim_id")

                    ' The operation type picks the price source: 2 loads the purchase price and
                    ' currency, 3 the sales price and currency, and 1 clears the price; any other
                    ' value leaves the previous price in place.
                    Select Case (ddl_int_faturaislemturu_id.SelectedValue)
                        Case 2
                            txt_mny_birimfiyat.Text = drmalzeme("alisfiyati")
                            ddl_int_parabirimi_id.SelectedValue = drmalzeme("alisparabirimi_id")


                        Case 3
                            txt_mny_birimfiyat.Text = drmalzeme("satisfiyati")
                            ddl_int_parabirimi_id.SelectedValue = drmalzeme("satisparabirimi_id")
                        Case 1
                            txt_mny_birimfiyat.Text = ""

                    End Select
                Next
            End If
        Catch ex As Exception
            txt_nva_stokkodu.Text = ""
            txt_nva_stokadi.Text = ""
            txt_int_kdv.Text = ""
            txt_mny_birimfiyat.Text = ""
        End Try
    End Sub
    Private Sub txt_int_fatura_id_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub dgv_tbl_stokhareket_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_stokhareket.CellClick

        listebilgileriniaktar()
    End Sub

    Private Sub btnfisliste_Click(sender As Object, e As EventArgs) Handles btnfisliste.Click

        frmlstteklif.baslikgoster()
        frmlstteklif.Show()
        Me.Close()
    End Sub

    Sub faturaguncelle()
        Try
            ' Clearing the label first matters because the click handler treats any text left here
            ' as a failed update.
            lbluyari.Text = ""
            Dim com As New SqlCommand
            com.Connection = _database.CreateConnectionFromSettings()
            ' "set dateformat dmy" makes the server read date strings in day-month-year order
            ' within this batch.
            com.CommandText = "set dateformat dmy update tbl_teklifbaslik set teklifno=@teklifno,durumu=@durumu,tekliftarihi=@tekliftarihi,teklifsaati=@teklifsaati,teslimtarihi=@teslimtarihi,depogiris_id=@depogiris_id,cari_id=@cari_id,aciklama=@aciklama,
                teklifislemturu_id=@teklifislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam 
                where teklifbaslik_id=@teklifbaslik_id "


            ' Each value is passed as the control's text, and SqlClient converts it to the
            ' declared type when the command runs. Text that cannot be converted, such as an empty
            ' cari id, throws into the outer Catch, which shows the message in lbluyari.
            com.Parameters.Add("@teklifno", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
            com.Parameters.Add("@durumu", SqlDbType.Char).Value = txt_nva_durumu.Text
            com.Parameters.Add("@tekliftarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
            com.Parameters.Add("@teklifsaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
            com.Parameters.Add("@teslimtarihi", SqlDbType.Date).Value = msk_dat_teslimtarihi.Text
            com.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
            com.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
            com.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
            com.Parameters.Add("@teklifislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
            com.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
            com.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
            com.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
            com.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
            com.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
            com.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
            com.Parameters.Add("@teklifbaslik_id", SqlDbType.Int).Value = txt_int_teklifbaslik_id.Text
            ' The Finally closes the connection even when the update throws, and the exception
            ' still reaches the outer Catch.
            com.Connection.Open()
            Try
                com.ExecuteNonQuery()
            Finally
                com.Connection.Close()
            End Try

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    Private Sub btnfaturaguncelle_Click(sender As Object, e As EventArgs) Handles btnfaturaguncelle.Click
        faturakaydet()
        faturaguncelle()
        ' faturaguncelle writes to lbluyari only on error, so a non-empty label keeps this form
        ' open with the message visible instead of returning to the list.
        If lbluyari.Text <> "" Then Exit Sub

        frmlstteklif.baslikgoster()
        frmlstteklif.Show()
        Me.Close()

    End Sub
    ''' <summary>
    ''' Returns the next receipt number for kasaislemturu_id 2 as the highest existing makbuzno plus
    ''' one; for example, 41 gives 42. With no such rows, MAX yields NULL and the result stays 1. On
    ''' a query error, the message goes to lbluyari and the function returns Nothing.
    ''' </summary>
    Function tahsilatmakbuznoolustur()


        Dim makbuzno As Double = 1

        Try
            Dim sorgu As String
            sorgu = "select max(makbuzno) as makbuzno from tbl_kasahareket where kasaislemturu_id=2"
            _productTable = _database.oku_tabloya(sorgu)
            _currentRow = _productTable.Rows(0)
            If IsDBNull(_currentRow("makbuzno")) = False Then
                ' MAX always returns exactly one row, so this loop runs once.
                For Each dr As DataRow In _productTable.Rows
                    makbuzno = CDbl(dr("makbuzno")) + 1
                Next
            End If
            Return makbuzno
        Catch ex As Exception

            lbluyari.Text = ex.Message.ToString
            If ex.Message = "Nesne başvurusu bir nesnenin örneğine ayarlanmadı." Then
            End If
        End Try

    End Function
    Private Async Sub ddl_int_parabirimi_id_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddl_int_parabirimi_id.SelectedIndexChanged
        ' The handler is Async Sub so the UI stays responsive during the download; GetRateAsync
        ' catches its own exceptions, so none reach this handler.
        Await GetRateAsync()
    End Sub

    Private Async Function GetRateAsync() As Task
        Try
            If ddl_int_parabirimi_id.SelectedItem Is Nothing Then
                lbluyari.Text = "Para birimi seçiniz"
                Exit Function
            End If
            ' Matching uses the displayed text, not SelectedValue, so it depends on the list
            ' showing exactly "$", "€" or "₺". Any other text exits without touching the labels or
            ' the stored rates.
            Dim CurrencyName As String = ddl_int_parabirimi_id.Text
            Dim CurrencyCode As String = ""
            Select Case CurrencyName
                Case "$"
                    CurrencyCode = "USD"
                Case "€"
                    CurrencyCode = "EUR"
                Case "₺"
                    ' Lira needs no lookup, and the stored dollar and euro rates stay unchanged.
                    lbldoviz.Text = "TL → 1 TL"
                    Exit Function
                Case Else
                    Exit Function
            End Select

            Dim RateUrl As String = My.Settings.ExchangeRatesUrl
            Dim RateXml As String = ""

            ' WebClient nesnesini kullanarak veriyi indirme
            Using Client As New WebClient()
                Client.Encoding = System.Text.Encoding.UTF8
                Client.Proxy = Nothing  ' Proxy ayarlarını zorlamadan
                Client.Headers.Add("User-Agent", "VB.NET-App")
                ' After the await, execution resumes on the UI thread, so the labels below can be
                ' set directly.
                RateXml = Await Client.DownloadStringTaskAsync(RateUrl)
            End Using


            ' Verinin null veya boş olup olmadığını kontrol et
            If String.IsNullOrWhiteSpace(RateXml) Then
                lbluyari.Text = "Veri alınamadı"
                Exit Function
            End If

            ' XML dokümanını yükleme
            Dim Document As New XmlDocument()
            Document.LoadXml(RateXml)

            ' Döviz kurunu bulma
            Dim XPath As String = $"//Currency[@Kod='{CurrencyCode}']/ForexSelling"
            Dim RateNode As XmlNode = Document.SelectSingleNode(XPath)

            ' ForexSelling değeri bulunursa
            If RateNode IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(RateNode.InnerText) Then
                lbldoviz.Text = $"{CurrencyName} → TRY : {RateNode.InnerText.Trim()} TL"
                ' The feed writes decimals with a dot, so the rate is read with the invariant culture.
                If CurrencyCode = "USD" Then
                    ' Decimal.Parse throws on a malformed value, and that failure lands in the
                    ' Catch below with the generic message.
                    dolarkuru = Decimal.Parse(RateNode.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                Else
                    eurokuru = Decimal.Parse(RateNode.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                End If
            Else
                lbluyari.Text = "Kur bulunamadı"
            End If
        Catch Failure As Exception
            ' Every failure shows this same text, whether it comes from the network, the XML parse
            ' or the number parse, and the exception detail is discarded.
            lbluyari.Text = "Bağlantı hatası"
        End Try
    End Function
End Class
