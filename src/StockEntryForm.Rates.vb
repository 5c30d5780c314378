' This part of the stock entry form opens the stock list window, resets the product line fields,
' picks a voucher date, builds a voucher number and looks products up as the user types. A barcode
' change writes the matching stock id into its box. That box's own TextChanged handler then reads
' the stock view by id and fills the code, name, VAT, unit, price and currency fields. A voucher
' id change loads that voucher's movement lines into the grid. A currency change downloads an XML
' rate feed and stores the USD or EUR selling rate, and a request counter drops stale replies.
Imports System.Net
Imports System.Xml

Partial Public Class StockEntryForm
    Inherits System.Windows.Forms.Form

    'private metod ya da değişkenler declare edilir.

    Private _kurIstekNo As Integer

    '##########################################################################################################


    Private Sub btnmalzemekartiac_Click(sender As Object, e As EventArgs) Handles btnmalzemekartiac.Click


        '##########################################################################################################

        If Me.childForm Is Nothing OrElse Me.childForm.IsDisposed Then
            ' A new list window is made only when none exists or the last one was closed.
            ' Otherwise the open one is restored and brought forward, so this form keeps at most
            ' one list window.
            Me.childForm = New StockEntryListForm()
            Me.childForm.secim.Text = "stokgiris"
            Me.childForm.Show()
        Else
            If Me.childForm.WindowState = FormWindowState.Minimized Then
                Me.childForm.WindowState = FormWindowState.Normal
            End If
            Me.childForm.BringToFront()
            Me.childForm.Focus()
        End If

        ' Clearing the stock id fires its TextChanged handler. There Long.Parse fails on the empty
        ' text and the exception is caught, so no fields are refilled. Clearing the barcode runs a
        ' lookup for an empty barcode.
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        ddl_int_birim_id.SelectedValue = 0
        txt_int_kdv.Text = 0
        txt_mny_birimfiyat.Text = 0
        txt_int_iskonto.Text = 0
        txt_mny_tutar.Text = ""
        VatIncludedComboBox.SelectedValue = 2
        txt_int_miktar.Text = 1
    End Sub

    Private Sub btnfaturatarihsec_Click(sender As Object, e As EventArgs) Handles btnfaturatarihsec.Click

        '##########################################################################################################

        DateTimeForm.secim.Text = "stokgirisfistarihi"
        ' ShowDialog blocks until the date form closes, so the selection key must be set before
        ' it.
        DateTimeForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' The voucher number text box is filled from fisnoolustur on each click.
    ''' </summary>
    Private Sub btnfaturaolustur_Click(sender As Object, e As EventArgs) Handles btnfaturaolustur.Click

        '##########################################################################################################

        txt_nva_fisno.Text = fisnoolustur()
    End Sub

    Private Sub txt_nva_barkod_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_barkod.TextChanged

        '##########################################################################################################

        Try
            Dim sql As String

            ' This runs on every keystroke, and single quotes are doubled to stay inside the SQL
            ' literal. With no match, the stock id and the product fields are cleared.
            sql = "select * from view_stok where barkod='" & txt_nva_barkod.Text.Replace("'", "''") & "'" 'stok tablosattan ilgili barkod değerini sorgula
            ' _dataTable and _currentRow are shared form fields, and every lookup in this form
            ' overwrites them.
            _dataTable = _database.oku_tabloya(sql)
            If _dataTable.Rows.Count = 0 Then
                txt_int_stok_id.Text = ""
                txt_nva_stokkodu.Text = ""
                txt_nva_stokadi.Text = ""
                Return
            End If
            ' Each matching row's stock id is written in turn, so with several matches the last
            ' row's id stays. Each write fires txt_int_stok_id_TextChanged, which fills the other
            ' product fields.
            _currentRow = _dataTable.Rows(0)
            If _currentRow("stok_id") IsNot Nothing Then
                For Each satir As Object In _dataTable.Rows 'seçilen dr 1 den büyükse sıralar ve değişkenlere atar text olarak
                    txt_int_stok_id.Text = satir("stok_id")
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_int_fis_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_fis_id.TextChanged

        '##########################################################################################################

        Try
            Dim sql As String

            ' Long.Parse makes sure only a number is concatenated into the query. For example,
            ' "42" gives "where fis_id=42". Empty or non-numeric text throws, the exception is
            ' caught, and the grid keeps its previous rows.
            sql = "select " &
                " stokhareket_id," &
                "fis_id," &
                "fatura_id," &
                "stok_id," &
                "birim_id," &
                "stokkodu," &
                "stokadi," &
                "miktar," &
                "birim," &
                "birimfiyat," &
                "parabirimi_id," &
                "parabirimi," &
                "tlbirimfiyat," &
                "tutar," &
                "indirimorani," &
                "indirimtutari," &
                "kdvorani," &
                "kdvtutari," &
                "geneltutar" &
                " from view_stokhareket where fis_id=" & Long.Parse(txt_int_fis_id.Text).ToString() 'stokhareket tablosundaki sipariş id ye bağlı malzemeleri datagridview e aktarır
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(sql)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txt_int_stok_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stok_id.TextChanged

        '##########################################################################################################

        Try
            Dim sql As String

            ' If no row matches, Rows(0) throws, the exception is caught, and the fields keep
            ' their old values.
            sql = "select * from view_stok where stok_id=" & Long.Parse(txt_int_stok_id.Text).ToString() 'stok tablosundan stok_id ye bağlı malzeme bilgilerini sorgular
            _dataTable = _database.oku_tabloya(sql)
            _currentRow = _dataTable.Rows(0)
            If _currentRow("stok_id") IsNot Nothing Then
                For Each _currentRow In _dataTable.Rows
                    txt_nva_barkod.Text = _currentRow("barkod")
                    txt_nva_stokkodu.Text = _currentRow("stokkodu")
                    txt_nva_stokadi.Text = _currentRow("stokadi")
                    txt_int_kdv.Text = _currentRow("kdv")
                    ' Setting the unit and, below, the currency selection can fire those combo
                    ' boxes' change events. A currency change starts a rate download.
                    ddl_int_birim_id.SelectedValue = _currentRow("birim_id")

                    ' The price source depends on the operation type. Value 2 takes the purchase
                    ' price and purchase currency, 3 takes the sale price and sale currency, and 0
                    ' clears the price. Any other value leaves the price as it was.
                    Select Case ddl_int_fisislemturu_id.SelectedValue
                        Case 2
                            txt_mny_birimfiyat.Text = _currentRow("alisfiyati")
                            ddl_int_parabirimi_id.SelectedValue = _currentRow("alisparabirimi_id")
                        Case 3
                            txt_mny_birimfiyat.Text = _currentRow("satisfiyati")
                            ddl_int_parabirimi_id.SelectedValue = _currentRow("satisparabirimi_id")
                        Case 0
                            txt_mny_birimfiyat.Text = ""
                    End Select

                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnfisliste_Click(sender As Object, e As EventArgs) Handles btnfisliste.Click

        '##########################################################################################################
        'stok fatura listesi sayfasına girer satış seçili olarak gelir

        frmlststokfisleri.baslikgoster()
        frmlststokfisleri.Show()
        ' The list window is shown before this form closes.
        Me.Close()
    End Sub

    Private Async Function GetRateAsync() As Task
        Try
            ' The counter is raised before any early return, so any new selection, even TL or
            ' none, makes a pending download stale. For example, picking $ (request 1) and then €
            ' (request 2) means request 1 sees 1 ≠ 2 when it finishes and is dropped.
            _kurIstekNo += 1
            Dim istekNo As Integer = _kurIstekNo
            If ddl_int_parabirimi_id.SelectedItem Is Nothing Then
                lbluyari.Text = "Para birimi seçiniz"
                Return
            End If

            ' The currency is matched by its displayed symbol. Only $, € and ₺ are handled, and
            ' any other text returns without changing the labels.
            Dim secilenBirim As String = ddl_int_parabirimi_id.Text
            Dim kurKodu As String = ""

            Select Case secilenBirim
                Case "$"
                    kurKodu = "USD"
                Case "€"
                    kurKodu = "EUR"
                Case "₺"
                    ' TL needs no conversion, so nothing is downloaded.
                    lbldoviz.Text = "TL → 1 TL"
                    Return
                Case Else
                    Return
            End Select

            Dim url As String = My.Settings.ExchangeRatesUrl
            Dim xmlVeri As String = ""

            Using istemci As New WebClient()
                istemci.Encoding = System.Text.Encoding.UTF8
                ' With Proxy set to Nothing, the request goes out without a proxy.
                istemci.Proxy = Nothing
                istemci.Headers.Add("User-Agent", "VB.NET-App")
                xmlVeri = Await istemci.DownloadStringTaskAsync(url)
            End Using

            ' The check runs after the await, because another selection may have started a newer
            ' request while this one was downloading.
            If istekNo <> _kurIstekNo Then
                Return
            End If

            If String.IsNullOrWhiteSpace(xmlVeri) Then
                lbluyari.Text = "Veri alınamadı"
                Return
            End If

            Dim belge As New XmlDocument()
            ' Without a resolver, LoadXml does not fetch external resources named in the document.
            belge.XmlResolver = Nothing
            belge.LoadXml(xmlVeri)

            ' kurKodu only ever holds USD or EUR here. For EUR the path is
            ' "//Currency[@Kod='EUR']/ForexSelling".
            Dim yol As String = String.Format("//Currency[@Kod='{0}']/ForexSelling", kurKodu)
            Dim dugum As XmlNode = belge.SelectSingleNode(yol)

            If dugum IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(dugum.InnerText) Then
                lbldoviz.Text = String.Format("{0} → TRY : {1} TL", secilenBirim, dugum.InnerText.Trim())
                ' The feed writes decimals with a dot, so the rate is read with the invariant culture.
                If kurKodu = "USD" Then
                    ' A malformed rate makes Decimal.Parse throw. The label above has already been
                    ' updated by then, and the catch shows the connection message.
                    dolarkuru = Decimal.Parse(dugum.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                Else
                    eurokuru = Decimal.Parse(dugum.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                End If
            Else
                lbluyari.Text = "Kur bulunamadı"
            End If
        Catch ex As Exception
            ' Network, XML and parse failures all end here with the same message.
            lbluyari.Text = "Bağlantı hatası"
        End Try
    End Function

    Private Async Sub ddl_int_parabirimi_id_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddl_int_parabirimi_id.SelectedIndexChanged
        ' The handler is Async Sub because events need a Sub. GetRateAsync catches its own
        ' exceptions, and the continuation resumes on the UI thread, so the labels are set
        ' directly.
        Await GetRateAsync()
    End Sub

End Class
