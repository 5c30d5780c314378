' Keeps a sales invoice form's stock, line and rate fields in step with the database and a
' currency feed. Entering a barcode looks up the stock row and writes its stok_id. That change in
' turn fills code, name, VAT, unit, and, by invoice operation type, price and currency. Picking a
' currency downloads exchange-rate XML and stores the USD or EUR rate in dolarkuru or eurokuru.
' The update button runs the save and update routines in a fixed order and uses a non-empty
' lbluyari as its signal to stop.
Imports System.Net
Imports System.Xml
Partial Public Class SalesInvoiceForm
    Inherits System.Windows.Forms.Form

    Private Sub txt_nva_barkod_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_barkod.TextChanged
        Try
            ' Long.Parse throws on empty or non-numeric text; the catch then empties stok_id.
            Dim sorgu As String = "select * from view_stok where barkod=" & Long.Parse(txt_nva_barkod.Text)
            dtmalzeme = vtb.oku_tabloya(sorgu)
            ' Rows(0) throws on an empty result, so an unknown barcode chooses no stock.
            drmalzeme = dtmalzeme.Rows(0)

            ' The loop writes the stok_id of every matching row, so with several matches the last
            ' one wins; each write raises txt_int_stok_id_TextChanged, which fills the rest of the
            ' line.
            If drmalzeme("stok_id") IsNot Nothing Then
                For Each drmalzeme In dtmalzeme.Rows
                    txt_int_stok_id.Text = drmalzeme("stok_id")
                Next
            End If
        Catch ex As Exception
            ' Clearing stok_id raises its TextChanged too, where Integer.Parse of the empty text
            ' throws into an empty catch, so the other line fields keep their previous values.
            txt_int_stok_id.Text = ""
        End Try
    End Sub
    Private Sub txt_int_stok_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stok_id.TextChanged
        Try
            ' A non-numeric id or an id with no row throws here or at Rows(0), and the empty catch
            ' leaves every field as it was.
            Dim sorgu As String = "select * from view_stok where stok_id=" & Integer.Parse(txt_int_stok_id.Text)
            dtmalzeme = vtb.oku_tabloya(sorgu)
            drmalzeme = dtmalzeme.Rows(0)

            If drmalzeme("stok_id") IsNot Nothing Then
                For Each drmalzeme In dtmalzeme.Rows
                    txt_nva_stokkodu.Text = drmalzeme("stokkodu")
                    txt_nva_stokadi.Text = drmalzeme("stokadi")
                    txt_nva_barkod.Text = drmalzeme("barkod")
                    txt_int_kdv.Text = drmalzeme("kdv")

                    ddl_int_birim_id.SelectedValue = drmalzeme("birim_id")

                    ' Operation type 2 takes the purchase price and currency, 3 the sales price
                    ' and currency, and 1 empties the price; any other value leaves price and
                    ' currency untouched. Setting the currency can change its selection and so
                    ' start a rate download.
                    Select Case ddl_int_faturaislemturu_id.SelectedValue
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

        End Try

    End Sub
    Private Sub txt_int_fatura_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_fatura_id.TextChanged
        Try
            lbluyari.Text = ""
            Dim sorgu As String = ""
            ' The query is built back to front: the fatura_id clause first, then the select is put
            ' before it. With fis 5 and fatura 9 this gives "where 1=1 and fis_id= 5 or
            ' fatura_id=9"; AND binds first, so rows of fis 5 and rows of fatura 9 both appear.
            sorgu &= " or fatura_id=" & Integer.Parse(txt_int_fatura_id.Text)
            sorgu = "select stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar from view_stokhareket where 1=1 and fis_id= " & Integer.Parse(txt_int_fis_id.Text) & sorgu
            dgv_tbl_stokhareket.DataSource = vtb.oku_tabloya(sorgu)
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    Private Sub dgv_tbl_stokhareket_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_stokhareket.CellClick
        ' A siparis_id of -1 marks an invoice not taken from an order; the text is converted to a
        ' number for this comparison.
        If txt_int_siparis_id.Text = -1 Then
            listebilgileriniaktar()
        Else
            listebilgileriniaktarsiparis()
        End If
    End Sub
    Private Sub btnfisliste_Click(sender As Object, e As EventArgs) Handles btnfisliste.Click
        frmlstfaturaliste.baslikgoster()
        frmlstfaturaliste.Show()
        Me.Close()
    End Sub
    Public Sub faturaguncelle()
        Try
            lbluyari.Text = ""
            Dim kmt As New SqlClient.SqlCommand
            kmt.Connection = vtb.CreateConnectionFromSettings()
            ' The parameters below carry text values that SqlClient converts to the declared types
            ' on execution; text that will not convert throws, and the outer catch shows the
            ' message.
            kmt.CommandText = "set dateformat dmy update tbl_fatura set faturano=@faturano,faturatarihi=@faturatarihi,faturasaati=@faturasaati,vadetarihi=@vadetarihi,sevktarihi=@sevktarihi,depocikis_id=@depocikis_id,cari_id=@cari_id,aciklama=@aciklama,
            faturaislemturu_id=@faturaislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam,odeme_id=@odeme_id,
            odemeturu_id=@odemeturu_id where fatura_id=@fatura_id "

            kmt.Parameters.Add("@faturano", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
            kmt.Parameters.Add("@faturatarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
            kmt.Parameters.Add("@faturasaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
            kmt.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = msk_dat_vadetarihi.Text
            kmt.Parameters.Add("@sevktarihi", SqlDbType.Date).Value = msk_dat_fiilisevktarihi.Text
            kmt.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
            kmt.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
            kmt.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
            kmt.Parameters.Add("@faturaislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
            kmt.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
            kmt.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
            kmt.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
            kmt.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
            kmt.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
            kmt.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
            kmt.Parameters.Add("@odeme_id", SqlDbType.Int).Value = ddl_int_odeme.SelectedValue
            kmt.Parameters.Add("@odemeturu_id", SqlDbType.Int).Value = ddl_int_odemeturu.SelectedValue
            kmt.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text

            ' The connection is open only around the execute, and Finally closes it even when the
            ' execute throws.
            kmt.Connection.Open()
            Try
                kmt.ExecuteNonQuery()
            Finally
                kmt.Connection.Close()
            End Try
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    Public Sub stokhareketirsaliyeguncelle()
        Try
            lbluyari.Text = ""
            Dim kmt As New SqlClient.SqlCommand
            kmt.Connection = vtb.CreateConnectionFromSettings()
            ' Links every stock movement of the waybill to this invoice by matching irsaliye_id.
            kmt.CommandText = "set dateformat dmy update tbl_stokhareket set fatura_id=@fatura_id where irsaliye_id=@irsaliye_id"

            kmt.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
            kmt.Parameters.Add("@irsaliye_id", SqlDbType.Int).Value = txt_int_irsaliye_id.Text
            kmt.Connection.Open()
            Try
                kmt.ExecuteNonQuery()
            Finally
                kmt.Connection.Close()
            End Try
            ' Reached only after the update succeeds, so a failed update skips it and leaves its
            ' message.
            faturaaltbasliklariguncelle()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Errors in faturaguncelle and stokhareketirsaliyeguncelle are caught inside them and leave
    ''' a message in lbluyari; the click then stops and the form stays open to show it.
    ''' </summary>
    Private Sub btnfaturaguncelle_Click(sender As Object, e As EventArgs) Handles btnfaturaguncelle.Click
        ' faturakaydet runs first, and faturaguncelle clears lbluyari on entry, so only messages
        ' from faturaguncelle onward can stop the click.
        faturakaydet()
        faturaguncelle()
        If lbluyari.Text <> "" Then Exit Sub
        ' -1 means the invoice has no waybill, so there are no movements to relink.
        If txt_int_irsaliye_id.Text <> -1 Then
            stokhareketirsaliyeguncelle()
            If lbluyari.Text <> "" Then Exit Sub
        End If
        ' Its outcome is not checked; the form closes after it either way.
        stokhareketguncelle()

        frmlstfaturaliste.baslikgoster()
        frmlstfaturaliste.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Awaiting keeps the UI responsive during the download; GetRateAsync handles its own
    ''' exceptions.
    ''' </summary>
    Private Async Sub ddl_int_parabirimi_id_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddl_int_parabirimi_id.SelectedIndexChanged
        Await GetRateAsync()
    End Sub
    Private Async Function GetRateAsync() As Task
        Try
            If ddl_int_parabirimi_id.SelectedItem Is Nothing Then
                lbluyari.Text = "Para birimi seçiniz"
                Exit Function
            End If

            Dim paraBirimi = ddl_int_parabirimi_id.Text
            Dim dovizKodu As String = ""

            ' Only the $, € and ₺ texts are handled; ₺ shows a fixed label with no download, and
            ' any other text leaves label and rates unchanged.
            Select Case paraBirimi
                Case "$"
                    dovizKodu = "USD"
                Case "€"
                    dovizKodu = "EUR"
                Case "₺"
                    lbldoviz.Text = "TL → 1 TL"
                    Exit Function
                Case Else
                    Exit Function
            End Select

            Dim url As String = My.Settings.ExchangeRatesUrl
            Dim icerik As String = ""

            ' Disposing the client after the await frees it whether the download succeeds or
            ' throws.
            Using client As New WebClient()
                client.Encoding = System.Text.Encoding.UTF8
                client.Proxy = Nothing
                client.Headers.Add("User-Agent", "VB.NET-App")
                icerik = Await client.DownloadStringTaskAsync(url)
            End Using

            If String.IsNullOrWhiteSpace(icerik) Then
                lbluyari.Text = "Veri alınamadı"
                Exit Function
            End If

            Dim doc As New XmlDocument()
            doc.LoadXml(icerik)
            ' For USD the path is //Currency[@Kod='USD']/ForexSelling, the first ForexSelling
            ' child of the Currency element with that Kod attribute.
            Dim kurYolu As String = $"//Currency[@Kod='{dovizKodu}']/ForexSelling"
            Dim kurNode As XmlNode = doc.SelectSingleNode(kurYolu)

            If kurNode IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(kurNode.InnerText) Then
                lbldoviz.Text = $"{paraBirimi} → TRY : {kurNode.InnerText.Trim()} TL"
                ' The feed writes decimals with a dot, so the rate is read with the invariant culture.
                If dovizKodu = "USD" Then dolarkuru = Decimal.Parse(kurNode.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                ' For example, "32.1234" becomes 32.1234 on any machine culture. The label is set
                ' before parsing, so if parsing fails it shows the new rate while the stored rate
                ' keeps its old value.
                If dovizKodu = "EUR" Then eurokuru = Decimal.Parse(kurNode.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
            Else
                lbluyari.Text = "Kur bulunamadı"
            End If
        Catch ex As Exception
            ' Download, XML and parse failures all end here with one message; dolarkuru and
            ' eurokuru keep their previous values.
            lbluyari.Text = "Bağlantı hatası"
        End Try
    End Function
End Class
