' Runs the invoice form's update flow and its product-card picker. Changing the invoice id reloads
' the stock-movement grid. The update button saves the header through faturaguncelle, refreshes
' the movement rows, then shows the invoice report, and it resets the form only if no error
' message was left in lbluyari. VeritabanindanResimleriGetir builds one card per stock row, and
' each card's button calls SepeteEkle, which inserts a new movement line when
' txt_int_stokhareket_id holds -1 and updates that line otherwise. lbluyari serves as the error
' channel: handlers clear it first, and later steps read it to decide whether to go on.
Imports System.Data.SqlClient
Imports FastReport

Partial Public Class RetailInvoiceForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs on every change to the invoice id text, so the grid follows whatever id is typed. Text
    ''' that cannot convert to Int fails when the query executes, and the message lands in lbluyari
    ''' while the grid keeps its old rows.
    ''' </summary>
    Private Sub txt_int_fatura_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_fatura_id.TextChanged
        Try
            lbluyari.Text = ""
            Dim ek As String = ""
            ' The extra condition is always appended, so the query returns rows that match either
            ' the current receipt id or the current invoice id.
            ek += " or fatura_id=@fatura_id"
            Dim sorgu As String = "select stokhareket_id,fis_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar " +
            "from view_stokhareket " +
            "where 1=1 and fis_id=@fis_id" & ek
            ' The adapter opens the closed connection for Fill and closes it afterwards. The Using
            ' block only disposes the command.
            Using com As New SqlCommand(sorgu, _database.CreateConnectionFromSettings())
                com.Parameters.Add("@fis_id", SqlDbType.Int).Value = txt_int_fis_id.Text
                com.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
                Dim tablo As New DataTable
                Using da As New SqlDataAdapter(com)
                    da.Fill(tablo)
                End Using
                ' A new DataTable is bound on each call, replacing the previous grid contents
                ' rather than merging into them.
                dgv_tbl_stokhareket.DataSource = tablo
            End Using
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub dgv_tbl_stokhareket_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_stokhareket.CellClick
        ' Any cell click copies the selected row into the edit fields through
        ' listebilgileriniaktar, so the next save works on that row.
        listebilgileriniaktar()
    End Sub

    Private Sub btnfisliste_Click(sender As Object, e As EventArgs) Handles btnfisliste.Click
        ' The list form refreshes its headers before it is shown. This form then closes itself.
        frmlstfaturaliste.baslikgoster()
        frmlstfaturaliste.Show()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the header fields from the form's controls back to the tbl_fatura row chosen by
    ''' txt_int_fatura_id. Failures are reported only through lbluyari, which callers such as
    ''' btnfaturaguncelle_Click read afterwards to decide whether to continue.
    ''' </summary>
    Public Sub faturaguncelle()
        Try
            lbluyari.Text = ""
            Dim com As New SqlCommand
            com.Connection = _database.CreateConnectionFromSettings()
            com.CommandText = "set dateformat dmy update tbl_fatura set faturano=@faturano,faturatarihi=@faturatarihi,faturasaati=@faturasaati,vadetarihi=@vadetarihi,sevktarihi=@sevktarihi,depocikis_id=@depocikis_id,cari_id=@cari_id,aciklama=@aciklama,
            faturaislemturu_id=@faturaislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam,odeme_id=@odeme_id,
            odemeturu_id=@odemeturu_id where fatura_id=@fatura_id "
            ' String text is assigned to typed parameters, so conversion happens when the command
            ' executes. Empty or malformed text throws there and is caught below.
            com.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
            com.Parameters.Add("@faturano", SqlDbType.NVarChar).Value = txt_nva_faturano.Text
            com.Parameters.Add("@faturatarihi", SqlDbType.Date).Value = msk_dat_faturatarihi.Text
            com.Parameters.Add("@faturasaati", SqlDbType.Time).Value = msk_dat_faturasaati.Text
            com.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = msk_dat_vadetarihi.Text
            com.Parameters.Add("@sevktarihi", SqlDbType.Date).Value = msk_dat_fiilisevktarihi.Text
            com.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
            com.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
            com.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
            com.Parameters.Add("@faturaislemturu_id", SqlDbType.Int).Value = ddl_int_faturaislemturu_id.SelectedValue
            com.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
            com.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
            com.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
            com.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
            com.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
            com.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
            com.Parameters.Add("@odeme_id", SqlDbType.Int).Value = ddl_int_odeme.SelectedValue
            com.Parameters.Add("@odemeturu_id", SqlDbType.Int).Value = ddl_int_odemeturu.SelectedValue
            ' The inner Finally closes the connection even when ExecuteNonQuery throws, and the
            ' outer Catch then shows the message.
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

    ''' <summary>
    ''' Rebuilds the FlowLayoutPanel with one card per tbl_stok row. When txtara has text, the query
    ''' is filtered by a LIKE on stokadi, and otherwise every stock row is loaded.
    ''' </summary>
    Private Sub VeritabanindanResimleriGetir()


        ' The connection string here is assembled from My.Settings values instead of coming from
        ' _database.
        Dim baglantiadresi = "server=" & My.Settings.ServerName & ";database=" & My.Settings.DatabaseName & ";uid=" & My.Settings.DbUser & ";pwd=" & My.Settings.DbPassword & ";"
        sql = ""
        If txtara.Text <> "" Then
            sql = "Set dateformat dmy Select stok_id, stokadi, resim1 FROM tbl_stok where stokadi Like @ara "
        Else
            sql = "SELECT stok_id, stokadi, resim1 FROM tbl_stok "
        End If
        Using baglan As New SqlConnection(baglantiadresi)
            Using sorgu As New SqlCommand(sql, baglan)
                ' The search text is joined with str to form the LIKE pattern. The parameter is
                ' added in both branches, even though only the filtered query refers to it.
                sorgu.Parameters.AddWithValue("@ara", txtara.Text & str)
                baglan.Open()
                Dim oku = sorgu.ExecuteReader
                ' Disposing a control removes it from its parent, so Controls(0) moves on to the
                ' next card until the panel is empty. Images are disposed first because disposing
                ' a PictureBox does not dispose its Image.
                Do While FlowLayoutPanel1.Controls.Count > 0
                    Dim eski As Control = FlowLayoutPanel1.Controls(0)
                    For Each c As Control In eski.Controls
                        If TypeOf c Is PictureBox AndAlso CType(c, PictureBox).Image IsNot Nothing Then CType(c, PictureBox).Image.Dispose()
                    Next
                    eski.Dispose()
                Loop
                FlowLayoutPanel1.Controls.Clear() ' Önce mevcut kartları temizle

                ' Each card is a 150x220 panel holding an image at (10,10), a name label at y=120
                ' and an add button at y=180.
                Do While (oku.Read)
                    ' Her ürün için bir Panel (kart) oluştur
                    Dim kart As New Panel
                    kart.Width = 150
                    kart.Height = 220
                    kart.BorderStyle = BorderStyle.FixedSingle ' Sınır çizgisi


                    Dim pic As New PictureBox
                    Try
                        pic.Image = Nothing
                        ' A NULL resim1 makes the byte-array assignment throw. The empty Catch
                        ' then leaves the PictureBox without an image and at its default size and
                        ' position, but the card is still built.
                        Dim resimverisi(-1) As Byte
                        resimverisi = oku("resim1")
                        ' The stream is left open because an Image created from a stream needs
                        ' that stream for its whole lifetime.
                        Dim mstream As New IO.MemoryStream(resimverisi)
                        pic.Image = Image.FromStream(mstream)
                        pic.SizeMode = PictureBoxSizeMode.StretchImage
                        pic.Width = 100
                        pic.Height = 100
                        pic.Top = 10
                        pic.Left = 10
                    Catch ex As Exception
                    End Try
                    Dim lbl As New Label
                    lbl.Text = oku("stokadi").ToString
                    lbl.AutoSize = False
                    lbl.Top = 120
                    lbl.Left = 10
                    lbl.Width = 120

                    lbl.TextAlign = ContentAlignment.MiddleLeft ' Metni sola dayarlı yapar
                    lbl.AutoEllipsis = True
                    Dim btn As New Button
                    btn.Text = "Stok Ekle"
                    btn.Top = 180
                    btn.Left = 30
                    ' The stock id is stored as a string in Tag so that SepeteEkle can tell which
                    ' card's button was clicked.
                    btn.Tag = oku("stok_id").ToString ' Ürün ID'sini butonun "Tag" özelliğine atıyoruz
                    AddHandler btn.Click, AddressOf SepeteEkle ' Butona tıklama olayını ekle
                    kart.Controls.Add(pic)
                    kart.Controls.Add(lbl)
                    kart.Controls.Add(btn)
                    FlowLayoutPanel1.Controls.Add(kart)
                Loop
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Shared click handler for every card button. It reads the stock id from Tag, validates
    ''' through verikontrol2, calls faturakaydet, and then inserts or updates one tbl_stokhareket
    ''' line for the current invoice.
    ''' </summary>
    Private Sub SepeteEkle(sender As Object, e As EventArgs)
        Dim btn = CType(sender, Button)
        ' Tag holds a string, which is converted implicitly to Integer here.
        Dim stokid As Integer = btn.Tag
        txt_int_stok_id.Text = stokid

        Try

            If verikontrol2() = True Then
                faturakaydet()
                Try


                    ' -1 marks "no line selected": that case inserts a new row, and any other
                    ' value updates the row with that id.
                    If txt_int_stokhareket_id.Text = -1 Then
                        Dim com As New SqlCommand
                        com.Connection = _database.CreateConnectionFromSettings()
                        com.CommandText = "set dateformat dmy insert into tbl_stokhareket(stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,hareket_id,tutar,fatura_id,kdvdahilharic_id,kdvorani,indirimorani,kdvtutari,indirimtutari,aratoplamtutari,geneltutar) values 
                (@stok_id,@depocikis_id,@miktar,@birimfiyat,@parabirimi_id,@tlbirimfiyat,@hareket_id,@tutar,@fatura_id,@kdvdahilharic_id,@kdvorani,@indirimorani,@kdvtutari,@indirimtutari,@aratoplamtutari,@geneltutar)"

                        com.Parameters.Add("@stok_id", SqlDbType.Int).Value = stokid
                        com.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                        com.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                        com.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                        com.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue


                        ' The TL unit price is derived from the currency symbol shown. For
                        ' example, a unit price of 10 with "$" and a dolarkuru of 30 gives 300,
                        ' and with "₺" the entered price is used unchanged.
                        If ddl_int_parabirimi_id.Text = "$" Then
                            birimfiyati = CDec(txt_mny_birimfiyat.Text) * dolarkuru
                        End If
                        If ddl_int_parabirimi_id.Text = "€" Then
                            birimfiyati = CDec(txt_mny_birimfiyat.Text) * eurokuru
                        End If
                        If ddl_int_parabirimi_id.Text = "₺" Then
                            birimfiyati = txt_mny_birimfiyat.Text
                        End If

                        com.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati

                        com.Parameters.Add("@hareket_id", SqlDbType.Int).Value = ddl_int_hareket_id.SelectedValue

                        ' tutarihesapla and indirimhesapla are called again for each parameter, so
                        ' every amount is computed from the same form values.
                        com.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                        com.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
                        com.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = VatIncludedComboBox.SelectedValue
                        com.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                        com.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text
                        ' The VAT-included selection decides the VAT amount. Value 2 stores
                        ' kdvhesapla's result, and value 3 stores zero.
                        If VatIncludedComboBox.SelectedValue = 2 Then
                            com.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = kdvhesapla()
                        End If
                        If VatIncludedComboBox.SelectedValue = 3 Then
                            com.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                        End If
                        com.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                        com.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                        If VatIncludedComboBox.SelectedValue = 2 Then
                            ' For example, if tutarihesapla gives 100, indirimhesapla 10 and
                            ' kdvhesapla 18, value 2 stores 108. Value 3 below stores 90.
                            com.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla() + kdvhesapla()
                        End If
                        If VatIncludedComboBox.SelectedValue = 3 Then
                            com.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                        End If
                        com.Connection.Open()
                        Try
                            com.ExecuteNonQuery()
                        Finally
                            com.Connection.Close()
                        End Try
                        ' The invoice footer totals are recalculated right after the line is
                        ' written, so they include the new row.
                        faturaaltbasliklariguncelle()
                    Else
                        lbluyari.Text = ""
                        Dim com2 As New SqlCommand
                        com2.Connection = _database.CreateConnectionFromSettings()
                        com2.CommandText = "set dateformat dmy update tbl_stokhareket set stok_id=@stok_id,depocikis_id=@depocikis_id,miktar=@miktar,birimfiyat=@birimfiyat,parabirimi_id=@parabirimi_id,tlbirimfiyat=@tlbirimfiyat,hareket_id=@hareket_id,tutar=@tutar,fatura_id=@fatura_id,kdvdahilharic_id=@kdvdahilharic_id,kdvorani=@kdvorani,
                indirimorani=@indirimorani,kdvtutari=@kdvtutari,indirimtutari=@indirimtutari,aratoplamtutari=@aratoplamtutari,geneltutar=@geneltutar where stokhareket_id=@stokhareket_id "
                        ' The update is keyed on the selected line's id. The remaining parameters
                        ' mirror the insert branch.
                        com2.Parameters.Add("@stokhareket_id", SqlDbType.Int).Value = txt_int_stokhareket_id.Text

                        com2.Parameters.Add("@stok_id", SqlDbType.Int).Value = stokid
                        com2.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
                        com2.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                        com2.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                        com2.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue

                        ' Same currency conversion as the insert branch, applied to the edited
                        ' line.
                        If ddl_int_parabirimi_id.Text = "$" Then
                            birimfiyati = CDec(txt_mny_birimfiyat.Text) * dolarkuru
                        End If
                        If ddl_int_parabirimi_id.Text = "€" Then
                            birimfiyati = CDec(txt_mny_birimfiyat.Text) * eurokuru
                        End If
                        If ddl_int_parabirimi_id.Text = "₺" Then
                            birimfiyati = txt_mny_birimfiyat.Text
                        End If

                        com2.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati

                        com2.Parameters.Add("@hareket_id", SqlDbType.Int).Value = ddl_int_hareket_id.SelectedValue

                        com2.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                        com2.Parameters.Add("@fatura_id", SqlDbType.Int).Value = txt_int_fatura_id.Text
                        com2.Parameters.Add("@kdvdahilharic_id", SqlDbType.Int).Value = VatIncludedComboBox.SelectedValue
                        com2.Parameters.Add("@kdvorani", SqlDbType.Float).Value = txt_int_kdv.Text
                        com2.Parameters.Add("@indirimorani", SqlDbType.Float).Value = txt_int_iskonto.Text
                        If VatIncludedComboBox.SelectedValue = 2 Then
                            com2.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = kdvhesapla()
                        End If
                        If VatIncludedComboBox.SelectedValue = 3 Then
                            com2.Parameters.Add("@kdvtutari", SqlDbType.Float).Value = 0
                        End If
                        com2.Parameters.Add("@indirimtutari", SqlDbType.Float).Value = indirimhesapla()
                        com2.Parameters.Add("@aratoplamtutari", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()

                        If VatIncludedComboBox.SelectedValue = 2 Then
                            com2.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla() + kdvhesapla()
                        End If
                        If VatIncludedComboBox.SelectedValue = 3 Then
                            com2.Parameters.Add("@geneltutar", SqlDbType.Float).Value = tutarihesapla() - indirimhesapla()
                        End If
                        com2.Connection.Open()
                        Try
                            com2.ExecuteNonQuery()
                        Finally
                            com2.Connection.Close()
                        End Try
                        ' The footer totals are refreshed after the edit as well.
                        faturaaltbasliklariguncelle()
                    End If

                Catch ex As Exception
                    lbluyari.Text = ex.Message.ToString
                End Try
                ' A failed update keeps its line id and message, so the next click retries it.
                If txt_int_stokhareket_id.Text <> -1 And lbluyari.Text <> "" Then Exit Sub
                ' Resetting to -1 makes the next card click insert a new line instead of
                ' overwriting this one.
                txt_int_stokhareket_id.Text = -1
                faturakaydet()
                ' After a successful write, the invoice is saved again and the movement grid with
                ' VAT is redrawn.
                stokhareketgösterkdv()
            End If
            ' This runs even when verikontrol2 rejects the input, so the list form's headers are
            ' refreshed either way.
            frmlstfaturaliste.baslikgoster()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try


    End Sub

    ''' <summary>
    ''' Builds the report query for the current invoice. Converting the id to Integer first means
    ''' only numeric text reaches the concatenated SQL, while non-numeric text throws, sets lbluyari
    ''' and makes the function return Nothing.
    ''' </summary>
    Function sorgula()
        Try


            Dim deger As Integer
            deger = txt_int_fatura_id.Text
            sql = ""
            sql += "set dateformat dmy " &
            "select * from view_faturarapor where fatura_id=" & deger
            Return sql
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' The order matters here: faturakaydet runs before the header update, and the movement updates
    ''' follow. Delivery-note movements are updated only when an irsaliye id other than -1 is set.
    ''' Header and report errors are caught and shown, and the form is then left as it is.
    ''' </summary>
    Private Sub btnfaturaguncelle_Click(sender As Object, e As EventArgs) Handles btnfaturaguncelle.Click
        faturakaydet()
        faturaguncelle()
        ' Captures any header-save error before the later steps run, so an earlier failure still
        ' blocks the form reset at the end.
        Dim hata As String = lbluyari.Text
        If txt_int_irsaliye_id.Text <> -1 Then
            stokhareketirsaliyeguncelle()
        End If
        ' The invoice's own movement lines are updated whether or not an irsaliye is linked.
        stokhareketguncelle()
        frmlstfaturaliste.baslikgoster()
        Try
            ' The adapter opens and closes the connection itself while filling the DataSet for the
            ' report.
            Dim da As New SqlDataAdapter(sorgula, _database.CreateConnectionFromSettings())
            Dim ds As New DataSet
            da.Fill(ds)
            Dim rapor As New FastReport.Report
            ' The DataSet is registered before the layout loads so the report's data sources can
            ' bind to its tables.
            rapor.RegisterData(ds)
            ' The layout is loaded from the raporlar folder beside the program. A missing file throws into the catch below.
            rapor.Load(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "raporlar", "fatura.frx"))
            rapor.AutoFillDataSet = True
            rapor.Show()
        Catch ex As Exception
            lbluyari.Text = ex.Message
            hata = ex.Message
        End Try
        ' The form is kept as it is whenever the header save or the report failed, so the user can
        ' retry with the same data.
        If hata <> "" Then
            lbluyari.Text = hata
            Return
        End If
        temizle()
        ' After a clean run, the form is cleared, a fresh invoice number is generated and adding
        ' stock is enabled again.
        faturanoolustur()
        lbluyari.Text = ""
        btnstokekle.Enabled = True
    End Sub


    ''' <summary>
    ''' Async Sub, so the rate lookup is awaited without blocking the UI when the currency selection
    ''' changes.
    ''' </summary>
    Private Async Sub ddl_int_parabirimi_id_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddl_int_parabirimi_id.SelectedIndexChanged
        Await GetRateAsync()
    End Sub
End Class
