' Form logic for editing a header row in tbl_teklifbaslik. Typing a stock id fills the item fields
' from view_stok, and a price is picked by the selected process type. The update button writes the
' header and returns to frmlstteklif only when lbluyari stays empty, since save errors land there
' instead of being thrown. Picking a currency downloads an XML rate feed from a configured URL and
' stores the selling rate in dolarkuru or eurokuru.
Imports System.Data.SqlClient
Partial Public Class DeliveredOfferForm
    Inherits System.Windows.Forms.Form

    Private Sub txt_int_stok_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stok_id.TextChanged
        Try

            ' Non-numeric text makes Long.Parse throw, and an id with no stock row makes Rows(0)
            ' throw. The empty Catch swallows both, so the fields keep their old values.
            Dim stok As String = "select * from view_stok where stok_id=" & Long.Parse(txt_int_stok_id.Text)
            dtmalzeme = _database.oku_tabloya(stok)
            drmalzeme = dtmalzeme.Rows(0)
            If Not drmalzeme("stok_id") Is Nothing Then
                ' This reuses drmalzeme as the loop variable, so if several rows come back, the
                ' last one's values are the ones left in the fields.
                For Each drmalzeme In dtmalzeme.Rows
                    Me.txt_nva_stokkodu.Text = drmalzeme("stokkodu")
                    Me.txt_nva_stokadi.Text = drmalzeme("stokadi")
                    Me.txt_nva_barkod.Text = drmalzeme("barkod")
                    Me.txt_int_kdv.Text = drmalzeme("kdv")
                    Me.ddl_int_birim_id.SelectedValue = drmalzeme("birim_id")
                    ' Type 2 takes the purchase price and currency, type 3 the sale price and
                    ' currency, and type 1 clears the price. Any other value leaves the price as
                    ' it was. Changing the currency here can raise its SelectedIndexChanged and
                    ' start a rate download.
                    Select Case Me.ddl_int_faturaislemturu_id.SelectedValue
                        Case 2
                            Me.txt_mny_birimfiyat.Text = drmalzeme("alisfiyati")
                            Me.ddl_int_parabirimi_id.SelectedValue = drmalzeme("alisparabirimi_id")
                        Case 3
                            Me.txt_mny_birimfiyat.Text = drmalzeme("satisfiyati")
                            Me.ddl_int_parabirimi_id.SelectedValue = drmalzeme("satisparabirimi_id")
                        Case 1
                            Me.txt_mny_birimfiyat.Text = ""
                    End Select
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_int_fatura_id_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub dgv_tbl_stokhareket_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_stokhareket.CellClick
        ' This runs for a click on any cell, with no check of the row index.
        listebilgileriniaktar()
    End Sub

    Private Sub btnfisliste_Click(sender As Object, e As EventArgs) Handles btnfisliste.Click
        ' The list is refreshed before it is shown, so it reflects any change made on this form,
        ' and then this form closes.
        frmlstteklif.baslikgoster()
        frmlstteklif.Show()
        Me.Close()
    End Sub

    Sub faturaguncelle()
        Try
            ' The label is cleared first so a message left from an earlier attempt does not block
            ' the caller's check after this update.
            lbluyari.Text = ""
            Dim komut As New SqlCommand
            komut.Connection = _database.CreateConnectionFromSettings()
            komut.CommandText = "set dateformat dmy update tbl_teklifbaslik set teklifno=@teklifno,durumu=@durumu,tekliftarihi=@tekliftarihi,teklifsaati=@teklifsaati,teslimtarihi=@teslimtarihi,depocikis_id=@depocikis_id,cari_id=@cari_id,aciklama=@aciklama,
                teklifislemturu_id=@teklifislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam 
                where teklifbaslik_id=@teklifbaslik_id "
            ' Text values go into typed parameters, and they are converted when the command
            ' executes. A blank or non-numeric total or id therefore fails there and ends up in
            ' the label.
            komut.Parameters.Add("@teklifno", SqlDbType.NVarChar).Value = Me.txt_nva_faturano.Text
            komut.Parameters.Add("@durumu", SqlDbType.Char).Value = Me.txt_nva_durumu.Text
            komut.Parameters.Add("@tekliftarihi", SqlDbType.Date).Value = Me.msk_dat_faturatarihi.Text
            komut.Parameters.Add("@teklifsaati", SqlDbType.Time).Value = Me.msk_dat_faturasaati.Text
            komut.Parameters.Add("@teslimtarihi", SqlDbType.Date).Value = Me.msk_dat_teslimtarihi.Text
            komut.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = Me.ddl_int_depocikis_id.SelectedValue
            komut.Parameters.Add("@cari_id", SqlDbType.Int).Value = Me.txt_int_cari_id.Text
            komut.Parameters.Add("@aciklama", SqlDbType.Text).Value = Me.txt_nva_aciklama.Text
            komut.Parameters.Add("@teklifislemturu_id", SqlDbType.Int).Value = Me.ddl_int_faturaislemturu_id.SelectedValue
            komut.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = Me.txt_int_toplammiktar.Text
            komut.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = Me.txt_mny_toplamtutar.Text
            komut.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = Me.txt_mny_toplamiskonto.Text
            komut.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = Me.txt_mny_toplamaratoplam.Text
            komut.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = Me.txt_mny_toplamkdvtutari.Text
            komut.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = Me.txt_mny_geneltoplam.Text
            komut.Parameters.Add("@teklifbaslik_id", SqlDbType.Int).Value = Me.txt_int_teklifbaslik_id.Text
            komut.Connection.Open()
            Try
                komut.ExecuteNonQuery()
            Finally
                ' The Finally closes the connection even when the update throws. The exception
                ' then still reaches the outer Catch.
                komut.Connection.Close()
            End Try

        Catch ex As Exception
            ' The error only reaches the label, which callers check before carrying on.
            Me.lbluyari.Text = ex.Message
        End Try
    End Sub
    Private Sub btnfaturaguncelle_Click(sender As Object, e As EventArgs) Handles btnfaturaguncelle.Click
        faturakaydet()
        faturaguncelle()
        ' Any message in the label keeps the form open so the user can read it and correct the
        ' input.
        If lbluyari.Text <> "" Then Exit Sub
        frmlstteklif.baslikgoster()
        frmlstteklif.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns one more than the highest receipt number for kasaislemturu_id 2, for example a
    ''' maximum of 41 gives 42. After an exception the Catch falls through, and the function returns
    ''' Nothing instead of a number.
    ''' </summary>
    Function tahsilatmakbuznoolustur()
        Dim makbuzno As Double = 1
        Try
            Dim sorgu As String = "select max(makbuzno) as makbuzno from tbl_kasahareket where kasaislemturu_id=" & 2
            _mainTable = _database.oku_tabloya(sorgu)
            _quoteDetailRow = _mainTable.Rows(0)
            ' MAX over no matching rows still returns one row holding NULL, so the default of 1 is
            ' kept.
            If Not IsDBNull(_quoteDetailRow("makbuzno")) Then
                For Each satir As DataRow In _mainTable.Rows
                    makbuzno = CDbl(satir("makbuzno")) + 1
                Next
            End If
            Return makbuzno

        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Function

    Private Async Sub ddl_int_parabirimi_id_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddl_int_parabirimi_id.SelectedIndexChanged
        ' Exceptions inside GetRateAsync are caught there, so this async event handler never sees
        ' one.
        Await GetRateAsync()
    End Sub
    Private Async Function GetRateAsync() As Task
        Try
            If ddl_int_parabirimi_id.SelectedItem Is Nothing Then
                lbluyari.Text = "Para birimi seçiniz"
                Exit Function
            End If
            ' The displayed currency symbol, not the selected value, decides which code is looked
            ' up. Unknown symbols exit quietly.
            Dim selectedCurrency As String = ddl_int_parabirimi_id.Text
            Dim rates As String = ""
            Select Case selectedCurrency
                Case "$"
                    rates = "USD"
                Case "€"
                    rates = "EUR"
                Case "₺"
                    ' Lira needs no lookup, so the stored dollar and euro rates stay unchanged.
                    lbldoviz.Text = "TL → 1 TL"
                    Exit Function
                Case Else
                    Exit Function
            End Select
            Dim url As String = My.Settings.ExchangeRatesUrl
            Dim kurXml As String = ""
            Using client As New Net.WebClient()
                client.Encoding = System.Text.Encoding.UTF8
                ' Setting the proxy to Nothing makes the request go out directly, ignoring the
                ' system proxy.
                client.Proxy = Nothing
                client.Headers.Add("User-Agent", "VB.NET-App")
                kurXml = Await client.DownloadStringTaskAsync(url)
            End Using
            If String.IsNullOrWhiteSpace(kurXml) Then
                lbluyari.Text = "Veri alınamadı"
                Exit Function
            End If
            Dim xmlDoc As New Xml.XmlDocument()
            xmlDoc.LoadXml(kurXml)
            ' For USD this selects the ForexSelling child of the Currency element whose Kod
            ' attribute is USD.
            Dim xpath As String = String.Format("//Currency[@Kod='{0}']/ForexSelling", rates)
            Dim node As Xml.XmlNode = xmlDoc.SelectSingleNode(xpath)
            If Not node Is Nothing AndAlso Not String.IsNullOrWhiteSpace(node.InnerText) Then
                lbldoviz.Text = String.Format("{0} → TRY : {1} TL", selectedCurrency, node.InnerText.Trim())
                ' The feed writes decimals with a dot, so the rate is read with the invariant culture.
                If rates = "USD" Then
                    dolarkuru = Decimal.Parse(node.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                Else
                    eurokuru = Decimal.Parse(node.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                End If
            Else
                lbluyari.Text = "Kur bulunamadı"
            End If
        Catch ex As Exception
            ' Network, XML and number-format failures all end here and show the same message. A
            ' failed parse leaves the previous rate in place.
            lbluyari.Text = "Bağlantı hatası"
        End Try
    End Function

End Class
