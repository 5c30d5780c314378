' Saves a return header to tbl_iade, loads it back with its stock movement lines, and fetches
' exchange rates for the form. The text of txt_int_iade_id drives the flow: -1 means the return is
' not yet in the database, any other number is its key, and each change of that text reloads the
' movement grid. Grid clicks copy the chosen movement and its return into the fields, and stock id
' or barcode entry fills the stock fields from view_stok. Errors are mostly caught and written to
' lbluyari, whose emptiness later methods read as success. _dataTable, _dataRow, dtmalzeme and
' drmalzeme are form-level holders reused by each query.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Net
Imports System.Xml

Partial Public Class frmhrkiadealistan
    Inherits Form

    ''' <summary>
    ''' Inserts a new return when the id text is -1 and otherwise updates the existing row by
    ''' iade_id. Failures do not propagate: the message lands in lbluyari and the id text keeps its
    ''' old value.
    ''' </summary>
    Public Sub faturakaydet()
        Try

            ' VB compares the id text with -1 numerically, so non-numeric text throws here and is
            ' reported by the outer catch.
            If txt_int_iade_id.Text = -1 Then
                lbluyari.Text = ""

                Dim kmt As New SqlCommand
                ' The connection comes from _database.bag() and is opened and closed in this
                ' method, around a single execution.
                kmt.Connection = _database.bag()

                ' "set dateformat dmy" makes the server read date text in day-month-year order.
                ' The insert leaves out odeme_id and odemeturu_id, which only the update
                ' statements write. SCOPE_IDENTITY() returns the key generated by this insert, so
                ' it is read back with ExecuteScalar.
                kmt.CommandText = "set dateformat dmy insert into tbl_iade(iadeno,iadetarihi,iadesaati,vadetarihi,depocikis_id,cari_id,aciklama,iadeislemturu_id,toplammiktar,toplamtutar,toplamiskonto,toplamaratoplam,
                toplamkdvtutari,geneltoplam) values(@iadeno,@iadetarihi,@iadesaati,@vadetarihi,@depocikis_id,@cari_id,@aciklama,@iadeislemturu_id,@toplammiktar,@toplamtutar,@toplamiskonto,@toplamaratoplam,@toplamkdvtutari,
                @geneltoplam) select SCOPE_IDENTITY()"
                kmt.Parameters.Add("@iadeno", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                kmt.Parameters.Add("@iadetarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
                kmt.Parameters.Add("@iadesaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
                kmt.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = msk_dat_vadetarihi.Text
                kmt.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                kmt.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                kmt.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                kmt.Parameters.Add("@iadeislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
                kmt.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                kmt.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                kmt.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                kmt.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                kmt.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                kmt.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                kmt.Connection.Open()
                Try
                    ' Writing the new key replaces -1 and raises TextChanged on the id box, which
                    ' reloads the movement grid for this return.
                    txt_int_iade_id.Text = CInt(kmt.ExecuteScalar())
                Finally
                    ' Closing in Finally frees the connection even when the command fails; the
                    ' outer catch still reports the error.
                    kmt.Connection.Close()
                End Try
            Else

                Dim kmt As New SqlCommand
                kmt.Connection = _database.bag()

                ' Same statement and parameters as faturaguncelle, including the payment fields.
                kmt.CommandText = "set dateformat dmy update tbl_iade set iadeno=@iadeno,iadetarihi=@iadetarihi,iadesaati=@iadesaati,vadetarihi=@vadetarihi,depocikis_id=@depocikis_id,cari_id=@cari_id,aciklama=@aciklama,
            iadeislemturu_id=@iadeislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam,odeme_id=@odeme_id,
            odemeturu_id=@odemeturu_id where iade_id=@iade_id "

                kmt.Parameters.Add("@iadeno", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
                kmt.Parameters.Add("@iadetarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
                kmt.Parameters.Add("@iadesaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
                kmt.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = msk_dat_vadetarihi.Text
                kmt.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                kmt.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
                kmt.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                kmt.Parameters.Add("@iadeislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
                kmt.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                kmt.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                kmt.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
                kmt.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
                kmt.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
                kmt.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
                kmt.Parameters.Add("@odeme_id", SqlDbType.Int).Value = ddl_int_odeme.SelectedValue
                kmt.Parameters.Add("@odemeturu_id", SqlDbType.Int).Value = ddl_int_odemeturu.SelectedValue
                kmt.Parameters.Add("@iade_id", SqlDbType.Int).Value = txt_int_iade_id.Text

                kmt.Connection.Open()
                Try
                    kmt.ExecuteNonQuery()
                Finally
                    kmt.Connection.Close()
                End Try

            End If

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Copies the grid's current movement row and then its parent return into the form fields,
    ''' using two queries in sequence.
    ''' </summary>
    Public Sub listebilgileriniaktar()

        Try
            ' Rows without a stokhareket_id value, null or DBNull, are ignored. With no current
            ' row, CurrentRow is Nothing, and the resulting exception is shown in lbluyari.
            If dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value Is Nothing = False And IsDBNull(dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value) = False Then
                Dim kayitid As Integer = dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value
                Dim str, st As String

                'fatura satırlarını doldurmak için----------------------------------------------------

                st = "set dateformat dmy select * from view_stokhareket where stokhareket_id=" & kayitid

                _dataTable = _database.oku_tabloya(st)
                ' Rows(0) throws when the view has no row for this id, which is caught below.
                ' _dataRow keeps the movement row so the second query can read its iade_id after
                ' _dataTable is replaced.
                _dataRow = _dataTable.Rows(0)
                For Each satir As DataRow In _dataTable.Rows
                    txt_int_stokhareket_id.Text = satir("stokhareket_id").ToString()
                    ' Writing a different return id here raises TextChanged, which reloads the
                    ' grid before the header query runs.
                    txt_int_iade_id.Text = satir("iade_id")
                    txt_int_stok_id.Text = satir("stok_id").ToString()
                    ddl_int_hareket_id.SelectedValue = satir("hareket_id")
                    txt_nva_stokkodu.Text = satir("stokkodu")
                    txt_nva_stokadi.Text = satir("stokadi")
                    txt_int_miktar.Text = satir("miktar")
                    ddl_int_birim_id.SelectedValue = satir("birim_id")
                    VatInclusionComboBox.SelectedValue = satir("kdvdahilharic_id")
                    txt_mny_birimfiyat.Text = satir("birimfiyat")
                    ddl_int_parabirimi_id.SelectedValue = satir("parabirimi_id")
                    txt_mny_tutar.Text = satir("tutar")
                    txt_int_kdv.Text = satir("kdvorani")
                    txt_int_iskonto.Text = satir("indirimorani")
                Next

                'iade listesini doldurmak için-------------------------------------------------------------------------

                str = "set dateformat dmy select * from view_iade where iade_id=" & _dataRow("iade_id").ToString()

                ' The header query takes its key from the movement row saved above, not from the
                ' id text box.
                _dataTable = _database.oku_tabloya(str)
                _dataRow = _dataTable.Rows(0)
                For Each iadesatir As DataRow In _dataTable.Rows
                    txt_int_iade_id.Text = iadesatir("iade_id")
                    txt_int_cari_id.Text = iadesatir("cari_id").ToString()
                    txt_nva_faturano.Text = iadesatir("iadeno")
                    msk_dat_faturatarihi.Text = iadesatir("iadetarihi")
                    ' A 9-character date text gets a leading zero so it fills 10 characters, e.g.
                    ' 5.03.2024 becomes 05.03.2024.
                    If msk_dat_faturatarihi.Text.Length = 9 Then
                        msk_dat_faturatarihi.Text = "0" + msk_dat_faturatarihi.Text
                    End If
                    msk_dat_faturasaati.Text = iadesatir("iadesaati").ToString()
                    msk_dat_vadetarihi.Text = iadesatir("vadetarihi")
                    If msk_dat_vadetarihi.Text.Length = 9 Then
                        msk_dat_vadetarihi.Text = "0" + msk_dat_vadetarihi.Text
                    End If
                    ddl_int_depocikis_id.SelectedValue = iadesatir("depocikis_id")
                    ddl_int_faturaislemturu_id.SelectedValue = iadesatir("iadeislemturu_id")
                    ddl_int_odeme.SelectedValue = iadesatir("odeme_id")
                    ddl_int_odemeturu.SelectedValue = iadesatir("odemeturu_id")
                    txt_mny_toplamtutar.Text = iadesatir("toplamtutar")
                    txt_mny_toplamiskonto.Text = iadesatir("toplamiskonto")
                    txt_mny_toplamaratoplam.Text = iadesatir("toplamaratoplam")
                    txt_mny_toplamkdvtutari.Text = iadesatir("toplamkdvtutari")
                    txt_mny_geneltoplam.Text = iadesatir("geneltoplam")
                    txt_nva_aciklama.Text = iadesatir("aciklama")
                    txt_int_toplammiktar.Text = iadesatir("toplammiktar")
                Next

            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString()
        End Try

    End Sub
    ''' <summary>
    ''' Runs doldur when the form loads and clears the warning label only when it succeeds;
    ''' otherwise its message stays visible.
    ''' </summary>
    Private Sub frmhrkalisfaturasi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Call doldur()
            lbluyari.Text = ""
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString()
        End Try
    End Sub
    ''' <summary>
    ''' Resets the form through temizle and re-enables adding stock lines.
    ''' </summary>
    Private Sub btnyenifatura_Click(sender As Object, e As EventArgs) Handles btnyenifatura.Click

        Call temizle()
        lbluyari.Text = ""
        btnstokekle.Enabled = True

    End Sub
    ''' <summary>
    ''' Looks up the typed barcode and writes its stok_id, which triggers
    ''' txt_int_stok_id_TextChanged to fill the rest of the stock fields.
    ''' </summary>
    Private Sub txt_nva_barkod_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_barkod.TextChanged
        Dim str As String
        Try
            ' Only non-empty, all-digit text is queried, so the barcode is joined into the SQL as
            ' a bare number.
            If txt_nva_barkod.Text <> "" AndAlso txt_nva_barkod.Text.All(AddressOf Char.IsDigit) Then
                str = "select * from view_stok where barkod=" & txt_nva_barkod.Text
                dtmalzeme = _database.oku_tabloya(str)
                ' An unknown barcode throws here on the empty table. The catch empties the stock
                ' id, so the previous stock is not added.
                drmalzeme = dtmalzeme.Rows(0)
                If (drmalzeme("stok_id") Is Nothing = False) Then
                    ' Each matching row overwrites the stock id, so the last row returned wins
                    ' when a barcode matches more than one stock.
                    For Each drmalzeme In dtmalzeme.Rows
                        txt_int_stok_id.Text = drmalzeme("stok_id")
                    Next
                End If
            End If

        Catch ex As Exception
            txt_int_stok_id.Text = ""
        End Try

    End Sub
    ''' <summary>
    ''' Fills code, name, barcode, VAT rate, unit and price of the stock whose id was just entered.
    ''' Any failure, such as non-numeric text or no matching row, is swallowed and leaves the fields
    ''' as they were.
    ''' </summary>
    Private Sub txt_int_stok_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stok_id.TextChanged
        Dim str As String
        Try
            If txt_int_stok_id.Text <> "" Then
                ' CInt rejects non-numeric text before the query is built, sending control to the
                ' empty catch.
                str = "select * from view_stok where stok_id=" & CInt(txt_int_stok_id.Text)
                dtmalzeme = _database.oku_tabloya(str)
                drmalzeme = dtmalzeme.Rows(0)

                If (drmalzeme("stok_id") Is Nothing = False) Then
                    For Each drmalzeme In dtmalzeme.Rows
                        txt_nva_stokkodu.Text = drmalzeme("stokkodu")
                        txt_nva_stokadi.Text = drmalzeme("stokadi")
                        ' Writing the barcode raises the barcode handler, which finds the same
                        ' stok_id; since that text does not change, the chain ends there.
                        txt_nva_barkod.Text = drmalzeme("barkod")
                        txt_int_kdv.Text = drmalzeme("kdv")
                        ddl_int_birim_id.SelectedValue = drmalzeme("birim_id")

                        ' The price source depends on the chosen transaction type. Any other value
                        ' leaves the current unit price and currency untouched.
                        Select Case ddl_int_faturaislemturu_id.SelectedValue
                            Case 2 'alis
                                txt_mny_birimfiyat.Text = drmalzeme("alisfiyati")
                                ddl_int_parabirimi_id.SelectedValue = drmalzeme("alisparabirimi_id")

                            Case 3 'satis
                                txt_mny_birimfiyat.Text = drmalzeme("satisfiyati")
                                ddl_int_parabirimi_id.SelectedValue = drmalzeme("satisparabirimi_id")

                            Case 1 'hiçbiri
                                txt_mny_birimfiyat.Text = ""

                        End Select

                    Next
                End If

            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Reloads the movement grid for the return id in the box whenever that text changes. Empty or
    ''' non-numeric text makes CInt throw, and the message is shown. For -1 the query asks for
    ''' iade_id = -1.
    ''' </summary>
    Private Sub txt_int_fatura_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_iade_id.TextChanged
        Try
            lbluyari.Text = ""
            Dim str As String

            str = "select    stokhareket_id,iade_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat, parabirimi_id, parabirimi, tlbirimfiyat, tutar, indirimorani, indirimtutari, kdvorani, kdvtutari, geneltutar  from view_stokhareket where 1=1 and iade_id= " & CInt(txt_int_iade_id.Text) & ""
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(str)

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Any cell click, header clicks included, reloads the fields from the current row.
    ''' </summary>
    Private Sub dgv_tbl_stokhareket_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_stokhareket.CellClick
        Call listebilgileriniaktar()

    End Sub

    ''' <summary>
    ''' Leaves for the return list: it refreshes the list's heading through baslikgoster, shows it
    ''' and closes this form.
    ''' </summary>
    Private Sub btnfisliste_Click(sender As Object, e As EventArgs) Handles btnfisliste.Click

        frmlstiade.baslikgoster()
        frmlstiade.Show()
        Me.Close()

    End Sub
    ''' <summary>
    ''' Writes every header field, payment fields included, to the row whose iade_id is in the box.
    ''' </summary>
    Public Sub faturaguncelle()
        Try
            ' Clearing the label first lets callers treat a non-empty label after the call as a
            ' failure of this update.
            lbluyari.Text = ""
            Dim kmt As New SqlCommand
            kmt.Connection = _database.bag()

            kmt.CommandText = "set dateformat dmy update tbl_iade set iadeno=@iadeno,iadetarihi=@iadetarihi,iadesaati=@iadesaati,vadetarihi=@vadetarihi,depocikis_id=@depocikis_id,cari_id=@cari_id,aciklama=@aciklama,
            iadeislemturu_id=@iadeislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam,odeme_id=@odeme_id,
            odemeturu_id=@odemeturu_id where iade_id=@iade_id "

            kmt.Parameters.Add("@iadeno", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
            kmt.Parameters.Add("@iadetarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
            kmt.Parameters.Add("@iadesaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
            kmt.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = msk_dat_vadetarihi.Text
            kmt.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
            kmt.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
            kmt.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
            kmt.Parameters.Add("@iadeislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
            kmt.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
            kmt.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
            kmt.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
            kmt.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
            kmt.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
            kmt.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
            kmt.Parameters.Add("@odeme_id", SqlDbType.Int).Value = ddl_int_odeme.SelectedValue
            kmt.Parameters.Add("@odemeturu_id", SqlDbType.Int).Value = ddl_int_odemeturu.SelectedValue
            ' The key comes from the box as text; a non-numeric value fails at execution and is
            ' reported below.
            kmt.Parameters.Add("@iade_id", SqlDbType.Int).Value = txt_int_iade_id.Text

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

    ''' <summary>
    ''' Saves in a fixed order and leaves the form only when every step before the list opens
    ''' succeeded.
    ''' </summary>
    Private Sub btnfaturaguncelle_Click(sender As Object, e As EventArgs) Handles btnfaturaguncelle.Click
        ' For a new return this inserts the header and replaces -1 with the new key; for an
        ' existing one it already runs the full update.
        faturakaydet()
        ' An id still at -1 means the insert failed, so nothing more is written.
        If txt_int_iade_id.Text = -1 Then Exit Sub
        ' Runs the full update even after a fresh insert, which stores the payment fields that the
        ' insert leaves out.
        faturaguncelle()
        ' faturaguncelle clears the label first, so text here means its update failed and the
        ' movement lines are not written.
        If lbluyari.Text <> "" Then Exit Sub
        stokhareketguncelle()
        frmlstiade.baslikgoster()
        frmlstiade.Show()
        Me.Close()

    End Sub

    ''' <summary>
    ''' Looks up the selling rate for the currency shown in the currency list and stores it in
    ''' dolarkuru or eurokuru. "₺" only shows a fixed label and other symbols only a warning.
    ''' Callers that need the stored rate must await the task, since it is set only after the
    ''' download finishes.
    ''' </summary>
    Private Async Function GetRateAsync() As Task
        Try
            Dim currencyText As String = ddl_int_parabirimi_id.Text
            Dim currencyCode As String = ""

            Select Case currencyText
                Case "$"
                    currencyCode = "USD"
                Case "€"
                    currencyCode = "EUR"
                Case "₺"
                    lbldoviz.Text = "TL → 1 TL"
                    Return
                Case Else
                    lbluyari.Text = "Geçersiz para birimi"
                    Return
            End Select

            ' The source address comes from the application settings, so it can change without
            ' touching the code.
            Dim rateUrl As String = My.Settings.ExchangeRatesUrl
            Dim rateXml As String = ""

            Using client As New WebClient()
                client.Encoding = System.Text.Encoding.UTF8
                ' Setting Proxy to Nothing makes the request go straight to the server without a
                ' proxy.
                client.Proxy = Nothing
                client.Headers.Add("User-Agent", "VB.NET-App")
                ' Await continues this method on the UI thread, so the labels below can be written
                ' directly.
                rateXml = Await client.DownloadStringTaskAsync(rateUrl)
            End Using

            If String.IsNullOrWhiteSpace(rateXml) Then
                lbluyari.Text = "Veri alınamadı"
                Return
            End If

            Dim document As New XmlDocument()
            ' Malformed XML throws here and ends in the generic connection message in the catch.
            document.LoadXml(rateXml)

            ' For "USD" this builds //Currency[@Kod='USD']/ForexSelling, the selling rate of the
            ' first matching currency element.
            Dim xPathQuery As String = String.Format("//Currency[@Kod='{0}']/ForexSelling", currencyCode)
            Dim sellingNode As XmlNode = document.SelectSingleNode(xPathQuery)

            If sellingNode IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(sellingNode.InnerText) Then
                ' For "$" with node text " 30.1 " the label reads "$ → TRY : 30.1 TL" after
                ' trimming.
                lbldoviz.Text = String.Format("{0} → TRY : {1} TL", currencyText, sellingNode.InnerText.Trim())
                ' The rate file uses a dot as decimal separator, so the value is parsed with the
                ' invariant culture. For example, "32.5" becomes 32.5 in any culture.
                If currencyCode = "USD" Then
                    dolarkuru = Decimal.Parse(sellingNode.InnerText.Trim(), CultureInfo.InvariantCulture)
                Else
                    eurokuru = Decimal.Parse(sellingNode.InnerText.Trim(), CultureInfo.InvariantCulture)
                End If
            Else
                lbluyari.Text = "Kur bulunamadı"
            End If

        Catch ex As Exception
            ' Every failure, network, XML or number parsing alike, shows this single message, and
            ' no rate field is changed.
            lbluyari.Text = "Bağlantı hatası"
        End Try
    End Function

End Class
