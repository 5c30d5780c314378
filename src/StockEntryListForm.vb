' Lets the user search stock items and pick one to pass to another form. The typed search text
' drives two parallel views: a grid of stock totals filled by StokDurumuOku, and a panel of
' picture cards built by VeritabanindanResimleriGetir from the stock table. Load fills both, and
' every keystroke refills both. Clicking a grid row or a card's button reads a stok_id and checks
' secim.Text to choose which form receives the id in its txt_int_stok_id box. That form is then
' shown and this one closed.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Data.OleDb
Public Class StockEntryListForm
    Dim opr1 As New operator1
    Dim ddl_deg As Integer
    Dim id As Integer
    Dim dr As DataRow
    Dim vtb As New veritabani
    Dim dt As DataTable
    Dim uyari As String
    Dim sql As String
    ''' <summary>
    ''' Holds the query text last built for the picture cards; the search handler also resets it.
    ''' </summary>
    Dim sr As String
    Dim sqlkriter As String = ""
    ''' <summary>
    ''' SQL LIKE wildcard; doldur places it on both sides of the search text so the name match
    ''' becomes a "contains" match.
    ''' </summary>
    Dim Str As String = "%"
    ''' <summary>
    ''' Fills the grid using the current search text. For "vid" it passes "%vid%" for the name and
    ''' "vid%" for code and group. A row matches when its name contains "vid" or its code or group
    ''' starts with it. Errors are shown in a message box, so callers never see them.
    ''' </summary>
    Public Sub doldur()
        Dim sqlekli As String = ""

        Try


            Dim dt = StokDurumuOku(Str & txtara.Text & Str, txtara.Text & Str)
            dgv_tbl_malzemeliste.DataSource = dt

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub
    Private Function StokDurumuOku(ByVal adiDeseni As String, ByVal aramaDeseni As String) As DataTable
        Dim baglantiCumlesi As String = "server=" & My.Settings.ServerName & ";database=" & My.Settings.DatabaseName & ";uid=" & My.Settings.DbUser & ";pwd=" & My.Settings.DbPassword & ";"
        ' "set dateformat dmy" runs in the same batch before the select and affects only this
        ' session's date parsing.
        Dim sorgu As String = "set dateformat dmy select distinct stokgrubu,stokgrubu_id,stok_id,birim_id,stokkodu,stokadi,birim,giris,cikis,kalan from view_stokdurumu where stokadi like @adi or  stokkodu like @ara OR stokgrubu like @ara "
        Dim tablo As New DataTable
        Using conn As New SqlConnection(baglantiCumlesi)
            Using cmd As New SqlCommand(sorgu, conn)
                cmd.Parameters.AddWithValue("@adi", adiDeseni)
                cmd.Parameters.AddWithValue("@ara", aramaDeseni)
                Using da As New SqlDataAdapter(cmd)
                    da.Fill(tablo)
                End Using
            End Using
        End Using
        Return tablo
    End Function
    ''' <summary>
    ''' Rebuilds the card panel from tbl_stok. Each row becomes a 220x280 panel holding the image,
    ''' the item name and a "Stok Ekle" button whose Tag carries stok_id. With text, only names
    ''' starting with it are listed (for example "vid" gives "vid%"). With an empty search box every
    ''' row is loaded.
    ''' </summary>
    Private Sub VeritabanindanResimleriGetir()
        Dim baglantiCumlesi As String = "server=" & My.Settings.ServerName & ";database=" & My.Settings.DatabaseName & ";uid=" & My.Settings.DbUser & ";pwd=" & My.Settings.DbPassword & ";"
        sql = ""
        If txtara.Text <> "" Then
            sql = "set dateformat dmy SELECT stok_id, stokadi, resim1 FROM tbl_stok where stokadi like @ara "
        Else
            ' No WHERE clause here, so the @ara parameter added below is sent but not referenced.
            sql = "SELECT stok_id, stokadi, resim1 FROM tbl_stok "
        End If

        Using conn As New SqlConnection(baglantiCumlesi)
            Using cmd As New SqlCommand(sql, conn)
                cmd.Parameters.AddWithValue("@ara", txtara.Text & Str)
                conn.Open()

                Dim reader As SqlDataReader = cmd.ExecuteReader()
                ' Walks backwards because disposing a control also removes it from its parent's
                ' Controls. A forward walk would skip every other panel. Images are disposed and
                ' button handlers detached before each old panel is disposed.
                For i As Integer = FlowLayoutPanel1.Controls.Count - 1 To 0 Step -1
                    Dim eski As Control = FlowLayoutPanel1.Controls(i)
                    For Each c As Control In eski.Controls
                        If TypeOf c Is PictureBox AndAlso DirectCast(c, PictureBox).Image IsNot Nothing Then DirectCast(c, PictureBox).Image.Dispose()
                        If TypeOf c Is Button Then RemoveHandler DirectCast(c, Button).Click, AddressOf SepeteEkle
                    Next
                    eski.Dispose()
                Next
                ' Clears anything left in the collection after the disposal loop, so new cards
                ' start from an empty panel.
                FlowLayoutPanel1.Controls.Clear()

                While reader.Read()

                    'Panel oluştur(Her bir ürün için bir panel açılacak)
                    Dim Panel As New Panel()
                    Panel.Width = 220
                    Panel.Height = 280
                    Panel.BorderStyle = BorderStyle.FixedSingle


                    'Ürün resmini PictureBox olarak yükle
                    Dim pic As New PictureBox
                    Try
                        pic.Image = Nothing
                        Dim resimDizisi() As Byte = {}
                        ' A NULL resim1 makes this cast throw. Bytes that are not an image make
                        ' FromStream throw. Either way the empty Catch keeps the card, but the
                        ' sizing lines below are skipped, so the picture box keeps its default
                        ' size and position.
                        resimDizisi = CType(reader("resim1"), Byte())
                        Dim stream As New IO.MemoryStream(resimDizisi)
                        pic.Image = Image.FromStream(stream)
                        pic.SizeMode = PictureBoxSizeMode.StretchImage
                        pic.Width = 200
                        pic.Height = 200
                        pic.Top = 10
                        pic.Left = 10
                    Catch ex As Exception

                    End Try


                    'Ürün Adını yaz
                    Dim lblAd As New Label()
                    lblAd.Text = reader("stokadi").ToString
                    lblAd.Top = 220
                    lblAd.Left = 10
                    lblAd.Width = 200
                    lblAd.TextAlign = ContentAlignment.MiddleCenter

                    'Sepete Ekle butonunu oluştur
                    Dim btnSepeteEkle As New Button()
                    btnSepeteEkle.Text = "Stok Ekle"
                    btnSepeteEkle.Top = 245
                    btnSepeteEkle.Left = 60
                    ' stok_id travels as text in Tag and is turned back into an Integer by
                    ' SepeteEkle.
                    btnSepeteEkle.Tag = reader("stok_id").ToString
                    AddHandler btnSepeteEkle.Click, AddressOf SepeteEkle

                    'Kontrolleri panel'e ekle
                    Panel.Controls.Add(pic)
                    Panel.Controls.Add(lblAd)
                    Panel.Controls.Add(btnSepeteEkle)

                    'Paneli FlowLayoutPanel'e ekle
                    FlowLayoutPanel1.Controls.Add(Panel)
                End While

            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Click handler for every card button. The id comes from the button's Tag, and secim.Text
    ''' selects the receiving form. It uses the same mapping as the grid's CellClick handler, so
    ''' both Select blocks must be changed together. "menu" and any unlisted value do nothing,
    ''' leaving this form open. A non-numeric Tag makes CInt throw, and this handler does not catch
    ''' it.
    ''' </summary>
    Private Sub SepeteEkle(sender As Object, e As EventArgs)
        Dim btn As Button = DirectCast(sender, Button)
        Dim urun_id As Integer = CInt(btn.Tag)

        Select Case secim.Text
            Case "stokacilis"
                frmhrkstokacilis.txt_int_stok_id.Text = urun_id
                frmhrkstokacilis.Show()
                Me.Close()
            Case "stokgiris"
                StockEntryForm.txt_int_stok_id.Text = urun_id
                StockEntryForm.Show()
                Me.Close()
            Case "stokcikis"
                StockExitForm.txt_int_stok_id.Text = urun_id
                StockExitForm.Show()
                Me.Close()
            Case "irsaliyegirisstokliste"
                frmhrkirsaliyegiris.txt_int_stok_id.Text = urun_id
                frmhrkirsaliyegiris.Show()
                Me.Close()
            Case "irsaliyecikisstokliste"
                frmhrkirsaliyecikis.txt_int_stok_id.Text = urun_id
                frmhrkirsaliyecikis.Show()
                Me.Close()
            Case "stokdepo"
                frmhrkdepolararasiaktarimfisi.txt_int_stok_id.Text = urun_id
                frmhrkdepolararasiaktarimfisi.Show()
                Me.Close()
            Case "alisfaturasistokliste"
                PurchaseInvoiceForm.txt_int_stok_id.Text = urun_id
                PurchaseInvoiceForm.Show()
                Me.Close()
            Case "satisfaturasistokliste"
                SalesInvoiceForm.txt_int_stok_id.Text = urun_id
                SalesInvoiceForm.Show()
                Me.Close()
            Case "alistaniadestokliste"
                frmhrkiadealistan.txt_int_stok_id.Text = urun_id
                frmhrkiadealistan.Show()
                Me.Close()
            Case "satistaniadestokliste"
                frmhrkiadesatistan.txt_int_stok_id.Text = urun_id
                frmhrkiadesatistan.Show()
                Me.Close()
            Case "alinansiparisstokliste"
                ReceivedOrderForm.txt_int_stok_id.Text = urun_id
                ReceivedOrderForm.Show()
                Me.Close()
            Case "verilensiparisstokliste"
                ExchangeRateForm.txt_int_stok_id.Text = urun_id
                ExchangeRateForm.Show()
                Me.Close()
            Case "verilenteklifstokliste"
                DeliveredOfferForm.txt_int_stok_id.Text = urun_id
                DeliveredOfferForm.Show()
                Me.Close()
            Case "alinanteklifstokliste"
                OrderInvoiceForm.txt_int_stok_id.Text = urun_id
                OrderInvoiceForm.Show()
                Me.Close()
            Case "hizlisatisfaturasistokliste"
                RetailInvoiceForm.txt_int_stok_id.Text = urun_id
                RetailInvoiceForm.Show()
                Me.Close()
            ' "menu" is matched on purpose but has no body, so the form stays open and nothing is
            ' passed.
            Case "menu"
            Case "stokhareketrapor"
                rpstokhareket.txt_int_stok_id.Text = urun_id
                rpstokhareket.Show()
                Me.Close()
            Case "stokmaliyet"
                rpmaliyetlistesi.txt_int_stok_id.Text = urun_id
                rpmaliyetlistesi.Show()
                Me.Close()
            Case "rpaylikalissatisrapor"
                rpaylikalissatis.txt_int_stok_id.Text = urun_id
                rpaylikalissatis.Show()
                Me.Close()
            Case Else

        End Select

    End Sub
    Private Sub frmlststokgirisliste_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try

            ' Both loads share one Try; the grid is filled first, so an error while building cards
            ' does not skip it.
            doldur()
            ' Any exception from building the cards reaches the Catch below and is shown in a
            ' message box.
            VeritabanindanResimleriGetir()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try


    End Sub

    Private Sub Label14_Click(sender As Object, e As EventArgs) Handles Label14.Click

    End Sub

    Private Sub dgv_tbl_malzemeliste_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_malzemeliste.CellContentClick

    End Sub

    ''' <summary>
    ''' Grid counterpart of SepeteEkle: the stok_id of the current row is sent to the form chosen by
    ''' secim.Text. Every exception is swallowed silently, including a missing stok_id column or no
    ''' current row. A click with no usable id simply does nothing.
    ''' </summary>
    Private Sub dgv_tbl_malzeme_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_malzemeliste.CellClick

        Try

            ' Or evaluates both sides, so this reads the cell value twice. Rows whose stok_id is
            ' Nothing or DBNull are skipped, leaving id unchanged.
            If Not (dgv_tbl_malzemeliste.CurrentRow.Cells("stok_id").Value Is Nothing Or IsDBNull(dgv_tbl_malzemeliste.CurrentRow.Cells("stok_id").Value)) Then

                ' Assigning the cell value to the Integer field converts it implicitly. The value
                ' is kept in the id field rather than a local.
                id = dgv_tbl_malzemeliste.CurrentRow.Cells("stok_id").Value

                Select Case secim.Text
                    Case "stokacilis"
                        frmhrkstokacilis.txt_int_stok_id.Text = id
                        frmhrkstokacilis.Show()
                        Me.Close()
                    Case "stokgiris"
                        StockEntryForm.txt_int_stok_id.Text = id
                        StockEntryForm.Show()
                        Me.Close()
                    Case "stokcikis"
                        StockExitForm.txt_int_stok_id.Text = id
                        StockExitForm.Show()
                        Me.Close()
                    Case "irsaliyegirisstokliste"
                        frmhrkirsaliyegiris.txt_int_stok_id.Text = id
                        frmhrkirsaliyegiris.Show()
                        Me.Close()
                    Case "irsaliyecikisstokliste"
                        frmhrkirsaliyecikis.txt_int_stok_id.Text = id
                        frmhrkirsaliyecikis.Show()
                        Me.Close()
                    Case "stokdepo"
                        frmhrkdepolararasiaktarimfisi.txt_int_stok_id.Text = id
                        frmhrkdepolararasiaktarimfisi.Show()
                        Me.Close()
                    Case "alisfaturasistokliste"
                        PurchaseInvoiceForm.txt_int_stok_id.Text = id
                        PurchaseInvoiceForm.Show()
                        Me.Close()
                    Case "satisfaturasistokliste"
                        SalesInvoiceForm.txt_int_stok_id.Text = id
                        SalesInvoiceForm.Show()
                        Me.Close()
                    Case "alistaniadestokliste"
                        frmhrkiadealistan.txt_int_stok_id.Text = id
                        frmhrkiadealistan.Show()
                        Me.Close()
                    Case "satistaniadestokliste"
                        frmhrkiadesatistan.txt_int_stok_id.Text = id
                        frmhrkiadesatistan.Show()
                        Me.Close()
                    Case "alinansiparisstokliste"
                        ReceivedOrderForm.txt_int_stok_id.Text = id
                        ReceivedOrderForm.Show()
                        Me.Close()
                    Case "verilensiparisstokliste"
                        ExchangeRateForm.txt_int_stok_id.Text = id
                        ExchangeRateForm.Show()
                        Me.Close()
                    Case "verilenteklifstokliste"
                        DeliveredOfferForm.txt_int_stok_id.Text = id
                        DeliveredOfferForm.Show()
                        Me.Close()
                    Case "alinanteklifstokliste"
                        OrderInvoiceForm.txt_int_stok_id.Text = id
                        OrderInvoiceForm.Show()
                        Me.Close()
                    Case "hizlisatisfaturasistokliste"
                        RetailInvoiceForm.txt_int_stok_id.Text = id
                        RetailInvoiceForm.Show()
                        Me.Close()
                    Case "menu"
                    Case "stokhareketrapor"
                        rpstokhareket.txt_int_stok_id.Text = id
                        rpstokhareket.Show()
                        Me.Close()
                    Case "stokmaliyet"
                        rpmaliyetlistesi.txt_int_stok_id.Text = id
                        rpmaliyetlistesi.Show()
                        Me.Close()
                    Case "rpaylikalissatisrapor"
                        rpaylikalissatis.txt_int_stok_id.Text = id
                        rpaylikalissatis.Show()
                        Me.Close()
                    Case Else
                End Select


            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Refreshes both the grid and the cards on each change of the search text. Unlike doldur, it
    ''' passes "text%" for the name as well, so typing gives a prefix match on name, code and group.
    ''' Loading the form gives a contains match on the name. The table is kept in the dt field.
    ''' Errors from either step go to one message box. If the grid query fails, the cards are not
    ''' rebuilt.
    ''' </summary>
    Private Sub txtara_TextChanged(sender As Object, e As EventArgs) Handles txtara.TextChanged
        Try


            sql = ""
            Dim metin = "%"
            dt = StokDurumuOku(txtara.Text & metin, txtara.Text & metin)
            dgv_tbl_malzemeliste.DataSource = dt
            VeritabanindanResimleriGetir()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the new-item form without waiting for it. This list is not refreshed afterwards; it
    ''' only updates on the next search text change.
    ''' </summary>
    Private Sub NewStockButton_Click(sender As Object, e As EventArgs) Handles NewStockButton.Click
        frmtblmalzemekayit.Show()
    End Sub
End Class
