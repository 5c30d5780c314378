' Code behind a goods-receipt (irsaliye) entry form: it validates input, saves and updates the
' receipt header and its stock lines, and converts a receipt into a purchase invoice. It also
' builds the next receipt number for cash, bank and account movements, and opens lookup forms for
' stock, account, warehouse and unit. Helpers report failure by writing the exception message to
' lbluyari, and callers such as btnfisguncelle_Click and btnstokcikar_Click read a non-empty
' lbluyari as the signal to stop. Header saves follow each line change so the receipt totals stay
' in step with its lines.
Imports System.Data.SqlClient
Imports FastReport
Imports FastReport.Data
Imports System.Management

Partial Public Class frmhrkirsaliyegiris
    Inherits Form

    Function verikontrol()
        ' Clears the warning label first so a message from an earlier action does not block the
        ' caller's later checks.
        lbluyari.Text = ""
        ' Left untyped and unassigned, so the function returns True only when every check passes;
        ' on any failure it returns nothing.
        Dim sonuc
        Dim val As Boolean = False
        Dim msg As String = ""
        ' The checks run in order and only the first failing one shows a message. "  .  ." is what
        ' the date mask shows when nothing has been typed.
        If msk_dat_fistarihi.Text = "  .  ." Then
            MessageBox.Show("irsaliye Tarihini Seçiniz")
        ElseIf msk_dat_vadetarihi.Text = "  .  ." Then
            MessageBox.Show("irsaliye Vade Tarihini Seçiniz")
        ElseIf txt_nva_fisno.Text = "" Then
            MessageBox.Show("irsaliye Noyu giriniz")
        ElseIf ddl_int_depogiris_id.SelectedValue = 0 Then
            MessageBox.Show("Depo seçiniz")
        ElseIf txt_int_stok_id.Text = "" Then
            MessageBox.Show("Stok Seçiniz")
        ElseIf txt_int_cari_id.Text = "" Then
            MessageBox.Show("Cari Seçiniz")
        ElseIf txt_int_miktar.Text = "" Then
            MessageBox.Show("Miktarı giriniz")
        ElseIf txt_mny_birimfiyat.Text = "" Then
            MessageBox.Show("Birim fiyatı giriniz")
        ElseIf (ddl_int_parabirimi_id.Text = "$" And dolarkuru = 0) Or (ddl_int_parabirimi_id.Text = "€" And eurokuru = 0) Then
            MessageBox.Show("Kur bulunamadı")
        ElseIf ddl_int_depogiris_id.Text <> "" And txt_int_stok_id.Text <> "" And
            txt_int_miktar.Text <> "" And txt_mny_birimfiyat.Text <> "" Then
            val = True
            sonuc = val
        End If
        Return sonuc
    End Function

    Private Sub btnstokekle_Click(sender As Object, e As EventArgs) Handles btnstokekle.Click


        ' The order below matters: save the header, add the line, then save the header again. A
        ' txt_int_irsaliye_id still at -1 after the first save means there is no header id, so
        ' nothing is added.
        If verikontrol() = True Then
            stokfiskaydet()
            If txt_int_irsaliye_id.Text = -1 Then Exit Sub
            stokfisdetayekle()
            ' Stops when the line id is no longer -1 and a warning was written.
            If txt_int_stokhareket_id.Text <> -1 And lbluyari.Text <> "" Then Exit Sub
            ' Puts the line id back to -1, the "new line" marker that btnyenistok also sets,
            ' before the header is saved again and the grid and list form refresh.
            txt_int_stokhareket_id.Text = -1
            stokfiskaydet()
            stokfisdetaygöster()
            frmlstirsaliye.baslikgoster()
        End If
    End Sub
    ''' <summary>
    ''' Next cash receipt number, from the highest makbuzno among tbl_kasahareket rows with
    ''' kasaislemturu_id=3. MAX always returns one row, and it holds NULL when no such row exists,
    ''' so the result starts at 1. If the highest is 41 the result is 42. On an exception the
    ''' message goes to lbluyari and nothing is returned.
    ''' </summary>
    Function odememakbuznoolustur()
        Dim sonuc
        Dim sayı As Double = 1
        Try
            Dim sql As String = "select max(makbuzno) as makbuzno from tbl_kasahareket where kasaislemturu_id=3"
            _itemTable = _database.oku_tabloya(sql)
            _itemRow = _itemTable.Rows(0)

            If IsDBNull(_itemRow("makbuzno")) = False Then

                For Each Row As DataRow In _itemTable.Rows
                    sayı = CDbl(Row("makbuzno")) + 1
                Next
            End If
            sonuc = sayı
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
            If ex.Message = "Nesne başvurusu bir nesnenin örneğine ayarlanmadı." Then
            End If
        End Try
        Return sonuc
    End Function
    ''' <summary>
    ''' Same scheme as odememakbuznoolustur, but over tbl_bankahesaphareket rows with
    ''' bankaislemturu_id=3.
    ''' </summary>
    Function bankaodememakbuznoolustur()
        Dim sonuc
        Dim sayı As Double = 1
        Try
            Dim sql As String = "select max(makbuzno) as makbuzno from tbl_bankahesaphareket where bankaislemturu_id=3"
            _itemTable = _database.oku_tabloya(sql)
            _itemRow = _itemTable.Rows(0)

            If IsDBNull(_itemRow("makbuzno")) = False Then

                For Each Row As DataRow In _itemTable.Rows
                    sayı = CDbl(Row("makbuzno")) + 1
                Next
            End If
            sonuc = sayı
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
            If ex.Message = "Nesne başvurusu bir nesnenin örneğine ayarlanmadı." Then
            End If
        End Try
        Return sonuc
    End Function
    ''' <summary>
    ''' Same scheme as odememakbuznoolustur, but over tbl_carihareket rows with cariislemturu_id=3.
    ''' </summary>
    Function cariodememakbuznoolustur()
        Dim sonuc
        Dim sayı As Double = 1
        Try
            Dim sql As String = "select max(makbuzno) as makbuzno from tbl_carihareket where cariislemturu_id=3"
            _itemTable = _database.oku_tabloya(sql)
            _itemRow = _itemTable.Rows(0)

            If IsDBNull(_itemRow("makbuzno")) = False Then

                For Each Row As DataRow In _itemTable.Rows
                    sayı = CDbl(Row("makbuzno")) + 1
                Next
            End If
            sonuc = sayı
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
            If ex.Message = "Nesne başvurusu bir nesnenin örneğine ayarlanmadı." Then
            End If
        End Try
        Return sonuc
    End Function
    ''' <summary>
    ''' Opens PurchaseInvoiceForm for the receipt in the selected grid row, then marks that receipt
    ''' and any linked order with status "F". With no fatura_id on the row, a new invoice is
    ''' prepared from the receipt header, using today's dates and a fresh number. Otherwise the
    ''' saved invoice is loaded. Any exception, including having no selected row, ends up as text in
    ''' lbluyari.
    ''' </summary>
    Sub faturayaaktar()

        Try
            Dim irsaliyeID As Integer = dgv_tbl_stokhareket.CurrentRow.Cells("irsaliye_id").Value
            PurchaseInvoiceForm.Show()
            Dim faturaid As Integer


            If IsDBNull(dgv_tbl_stokhareket.CurrentRow.Cells("fatura_id").Value) Then
                ' The value -1 tells the invoice form this is an invoice that is not yet saved.
                faturaid = -1
                PurchaseInvoiceForm.msk_dat_faturatarihi.Text = Now.ToShortDateString
                _database.tarihduzelt(PurchaseInvoiceForm.msk_dat_faturatarihi)
                PurchaseInvoiceForm.msk_dat_faturasaati.Text = Now.ToLongTimeString
                PurchaseInvoiceForm.msk_dat_fiilisevktarihi.Text = Now.ToShortDateString
                _database.tarihduzelt(PurchaseInvoiceForm.msk_dat_fiilisevktarihi)
                PurchaseInvoiceForm.msk_dat_vadetarihi.Text = Now.ToShortDateString
                _database.tarihduzelt(PurchaseInvoiceForm.msk_dat_vadetarihi)

                sql = "select * from tbl_irsaliye where irsaliye_id=" & irsaliyeID.ToString
                _itemTable = _database.oku_tabloya(sql)
                _itemRow = _itemTable.Rows(0)


                PurchaseInvoiceForm.txt_int_irsaliye_id.Text = irsaliyeID
                PurchaseInvoiceForm.txt_int_fatura_id.Text = faturaid
                PurchaseInvoiceForm.txt_nva_faturano.Text = PurchaseInvoiceForm.faturanoolustur()
                PurchaseInvoiceForm.txt_int_cari_id.Text = _itemRow("cari_id")

                PurchaseInvoiceForm.txt_nva_aciklama.Text = _itemRow("aciklama")
                PurchaseInvoiceForm.txt_int_toplammiktar.Text = _itemRow("toplammiktar")
                PurchaseInvoiceForm.txt_mny_toplamtutar.Text = _itemRow("toplamtutar")
                PurchaseInvoiceForm.txt_mny_toplamiskonto.Text = _itemRow("toplamiskonto")
                PurchaseInvoiceForm.txt_mny_toplamaratoplam.Text = _itemRow("toplamaratoplam")
                PurchaseInvoiceForm.txt_mny_toplamkdvtutari.Text = _itemRow("toplamkdvtutari")
                PurchaseInvoiceForm.txt_mny_geneltoplam.Text = _itemRow("geneltoplam")
                ' A new invoice starts with both payment selections set to 2.
                PurchaseInvoiceForm.ddl_int_odeme.SelectedValue = 2
                PurchaseInvoiceForm.ddl_int_odemeturu.SelectedValue = 2
                PurchaseInvoiceForm.ddl_int_depogiris_id.SelectedValue = _itemRow("depogiris_id")
            Else
                faturaid = dgv_tbl_stokhareket.CurrentRow.Cells("fatura_id").Value
                sql = "select * from tbl_fatura where fatura_id=" & faturaid.ToString
                _itemTable = _database.oku_tabloya(sql)
                _itemRow = _itemTable.Rows(0)

                PurchaseInvoiceForm.txt_int_fatura_id.Text = faturaid
                PurchaseInvoiceForm.txt_int_irsaliye_id.Text = irsaliyeID
                PurchaseInvoiceForm.msk_dat_faturatarihi.Text = _itemRow("faturatarihi")
                _database.tarihduzelt(PurchaseInvoiceForm.msk_dat_faturatarihi)
                PurchaseInvoiceForm.msk_dat_faturasaati.Text = _itemRow("faturasaati").ToString
                PurchaseInvoiceForm.msk_dat_fiilisevktarihi.Text = _itemRow("sevktarihi")
                _database.tarihduzelt(PurchaseInvoiceForm.msk_dat_fiilisevktarihi)
                PurchaseInvoiceForm.msk_dat_vadetarihi.Text = _itemRow("vadetarihi")
                _database.tarihduzelt(PurchaseInvoiceForm.msk_dat_vadetarihi)
                PurchaseInvoiceForm.txt_nva_faturano.Text = _itemRow("faturano")
                PurchaseInvoiceForm.txt_int_cari_id.Text = _itemRow("cari_id")
                PurchaseInvoiceForm.txt_nva_aciklama.Text = _itemRow("aciklama")
                PurchaseInvoiceForm.txt_int_toplammiktar.Text = _itemRow("toplammiktar")
                PurchaseInvoiceForm.txt_mny_toplamtutar.Text = _itemRow("toplamtutar")
                PurchaseInvoiceForm.txt_mny_toplamiskonto.Text = _itemRow("toplamiskonto")
                PurchaseInvoiceForm.txt_mny_toplamaratoplam.Text = _itemRow("toplamaratoplam")
                PurchaseInvoiceForm.txt_mny_toplamkdvtutari.Text = _itemRow("toplamkdvtutari")
                PurchaseInvoiceForm.txt_mny_geneltoplam.Text = _itemRow("geneltoplam")
                PurchaseInvoiceForm.ddl_int_odeme.SelectedValue = _itemRow("odeme_id")

                PurchaseInvoiceForm.ddl_int_odemeturu.SelectedValue = _itemRow("odemeturu_id")
                PurchaseInvoiceForm.ddl_int_depogiris_id.SelectedValue = _itemRow("depogiris_id")

            End If

            ' _itemRow is the receipt row in the first branch and the invoice row in the second,
            ' so the "F" status read here comes from whichever was loaded. When it is "F", the
            ' invoice form cannot add stock.
            If _itemRow("durumu") = "F" Then
                PurchaseInvoiceForm.btnstokekle.Enabled = False
            End If

            lbluyari.Text = ""
            PurchaseInvoiceForm.txt_nva_durumu.Text = "İrs."
            PurchaseInvoiceForm.ddl_int_faturaislemturu_id.SelectedValue = 2
            PurchaseInvoiceForm.ddl_int_hareket_id.SelectedValue = 2
            Dim kmt As New SqlCommand
            kmt.Connection = _database.bag
            ' The receipt id comes from this form's txt_int_irsaliye_id, not from the grid row
            ' used above.
            kmt.CommandText = "set dateformat dmy update tbl_irsaliye set durumu=@durumu where irsaliye_id=@irsaliye_id"

            txt_nva_durumu.Text = "F"

            kmt.Parameters.Add("@durumu", SqlDbType.NVarChar).Value = txt_nva_durumu.Text
            kmt.Parameters.Add("@irsaliye_id", SqlDbType.Int).Value = txt_int_irsaliye_id.Text

            kmt.Connection.Open()
            kmt.ExecuteNonQuery()
            kmt.Connection.Close()

            ' Only the first stock line of the receipt is checked for a siparis_id. If it has one,
            ' that order header is marked "F" as well.
            sql = "set dateformat dmy " & "select siparis_id from tbl_stokhareket  where irsaliye_id=" & CInt(txt_int_irsaliye_id.Text)
            _itemTable = _database.oku_tabloya(sql)

            If _itemTable.Rows.Count > 0 Then
                _itemRow = _itemTable.Rows(0)

                If IsDBNull(_itemRow("siparis_id")) = False Then
                    Dim sbid As Integer = _itemRow("siparis_id")

                    ' The same command object is reused, so the @durumu and @irsaliye_id
                    ' parameters added earlier stay attached alongside @durumu1.
                    kmt.Connection = _database.bag
                    kmt.CommandText = "set dateformat dmy update tbl_siparisbaslik set durumu=@durumu1 where siparisbaslik_id=" & sbid
                    txt_nva_durumu.Text = "F"
                    kmt.Parameters.Add("@durumu1", SqlDbType.NVarChar).Value = txt_nva_durumu.Text

                    kmt.Connection.Open()
                    kmt.ExecuteNonQuery()
                    kmt.Connection.Close()
                End If

            End If

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try


    End Sub
    Private Sub btnfaturalandir_Click(sender As Object, e As EventArgs) Handles btnfaturalandir.Click
        lbluyari.Text = ""
        faturayaaktar()
        ' The form closes only when faturayaaktar succeeded, so any message it wrote to
        ' lbluyari stays visible.
        If lbluyari.Text = "" Then Me.Close()
    End Sub

    ''' <summary>
    ''' Writes every header field on the form to the tbl_irsaliye row for txt_int_irsaliye_id, then
    ''' calls fisaltbasliklariguncelle. Text values are handed to typed parameters, so text that
    ''' does not convert to its date, time, int or money type throws, and the message ends up in
    ''' lbluyari.
    ''' </summary>
    Sub stokfisguncelle()
        Try
            lbluyari.Text = ""
            Dim sekgun As New SqlCommand

            sekgun.Connection = _database.bag

            sekgun.CommandText = "set dateformat dmy update tbl_irsaliye set irsaliyeno=@irsaliyeno,irsaliyetarihi=@irsaliyetarihi,irsaliyesaati=@irsaliyesaati,vadetarihi=@vadetarihi,depogiris_id=@depogiris_id,cari_id=@cari_id,aciklama=@aciklama,
                irsaliyeislemturu_id=@irsaliyeislemturu_id,toplammiktar=@toplammiktar,toplamtutar=@toplamtutar,toplamiskonto=@toplamiskonto,toplamaratoplam=@toplamaratoplam,toplamkdvtutari=@toplamkdvtutari,geneltoplam=@geneltoplam
                where irsaliye_id=@irsaliye_id"
            sekgun.Parameters.Add("@irsaliyeno", SqlDbType.NVarChar).Value = txt_nva_fisno.Text
            sekgun.Parameters.Add("@irsaliyetarihi", SqlDbType.Date).Value = msk_dat_fistarihi.Text
            sekgun.Parameters.Add("@irsaliyesaati", SqlDbType.Time).Value = msk_dat_fissaati.Text
            sekgun.Parameters.Add("@vadetarihi", SqlDbType.Date).Value = msk_dat_vadetarihi.Text
            sekgun.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
            sekgun.Parameters.Add("@cari_id", SqlDbType.Int).Value = txt_int_cari_id.Text
            sekgun.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
            sekgun.Parameters.Add("@irsaliyeislemturu_id", SqlDbType.Int).Value = ddl_int_fisislemturu_id.SelectedValue
            sekgun.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
            sekgun.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
            sekgun.Parameters.Add("@toplamiskonto", SqlDbType.Money).Value = txt_mny_toplamiskonto.Text
            sekgun.Parameters.Add("@toplamaratoplam", SqlDbType.Money).Value = txt_mny_toplamaratoplam.Text
            sekgun.Parameters.Add("@toplamkdvtutari", SqlDbType.Money).Value = txt_mny_toplamkdvtutari.Text
            sekgun.Parameters.Add("@geneltoplam", SqlDbType.Money).Value = txt_mny_geneltoplam.Text
            sekgun.Parameters.Add("@irsaliye_id", SqlDbType.Int).Value = txt_int_irsaliye_id.Text

            ' The Finally block closes the shared connection even when the update throws. The
            ' outer Catch then records the error.
            sekgun.Connection.Open()
            Try
                sekgun.ExecuteNonQuery()
            Finally
                sekgun.Connection.Close()
            End Try
            ' Runs only after a successful update.
            fisaltbasliklariguncelle()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    Private Sub btnfisguncelle_Click(sender As Object, e As EventArgs) Handles btnfisguncelle.Click
        stokfisguncelle()
        ' A warning left by stokfisguncelle keeps the form open so the message can be read. Only a
        ' clean save refreshes the list and closes the form.
        If lbluyari.Text <> "" Then Exit Sub
        frmlstirsaliye.baslikgoster()
        frmlstirsaliye.Show()
        Me.Close()
    End Sub

    Private Sub btnfiilisevktarih_Click(sender As Object, e As EventArgs)
        ' The key in secim is set before the shared date picker opens modally. This handler
        ' carries no Handles clause, so no event is wired to it here.
        DateTimeForm.secim.Text = "irsaliyegirissevktarihi"
        DateTimeForm.ShowDialog()
    End Sub

    Private Sub txt_int_fatura_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_fatura_id.TextChanged
        Try
            ' Reloads the grid with the lines of this invoice on every text change. Text that CInt
            ' cannot convert, an empty box included, is reported in lbluyari and the grid keeps
            ' its old contents.
            Dim soal As String = "select  stokhareket_id,irsaliye_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_stokhareket where fatura_id=" & CInt(txt_int_fatura_id.Text)
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(soal)

        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnyenistok.Click
        ' -1 marks the line as new for btnstokekle_Click. The other fields are reset to blanks or
        ' zero, and focus moves to the barcode box.
        txt_int_stokhareket_id.Text = -1
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        txt_int_miktar.Text = 0
        ddl_int_birim_id.SelectedValue = 0
        txt_int_kdv.Text = 0
        txt_mny_birimfiyat.Text = 0
        txt_int_iskonto.Text = 0
        txt_nva_barkod.Focus()
    End Sub

    Private Sub txtara_TextChanged(sender As Object, e As EventArgs) Handles txtara.TextChanged
        Try
            Dim yüzde As String = "%"
            ' Prefix search on stock name within the current receipt. Single quotes are doubled so
            ' that a typed quote stays inside the literal, e.g. a'b becomes like 'a''b%'.
            Dim soal As String = "select  stokhareket_id,irsaliye_id,fatura_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar,indirimorani,indirimtutari,kdvorani,kdvtutari,geneltutar  from view_stokhareket where irsaliye_id=" & CInt(txt_int_irsaliye_id.Text) & " and stokadi like '" & txtara.Text.Replace("'", "''") & yüzde & "'"
            dgv_tbl_stokhareket.DataSource = _database.oku_tabloya(soal)

        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    Private Sub txt_int_miktar_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_int_miktar.KeyPress
        ' Hands the key event and the discount box to _database.altagecir.
        _database.altagecir(txt_int_iskonto, e)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Only one unit form is kept. A new one is made when none exists or the old one was closed
        ' (disposed). Otherwise the open one is restored if minimized and brought to the front.
        If childForm4 Is Nothing OrElse childForm4.IsDisposed Then
            childForm4 = New UnitForm()
            childForm4.Show()
        Else
            If childForm4.WindowState = FormWindowState.Minimized Then
                childForm4.WindowState = FormWindowState.Normal
            End If

            childForm4.BringToFront()
            childForm4.Focus()
        End If
    End Sub

    Private Sub dgv_tbl_stokhareket_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_stokhareket.CellClick
        ' Any cell click copies the selected line's data into the edit fields through
        ' listebilgileriniaktar.
        listebilgileriniaktar()
    End Sub

    Private Sub btndepo_Click(sender As Object, e As EventArgs) Handles btndepo.Click
        ' Same single-instance handling as Button2_Click, for the warehouse form.
        If childForm3 Is Nothing OrElse childForm3.IsDisposed Then
            childForm3 = New WarehouseTableForm()
            childForm3.Show()
        Else
            If childForm3.WindowState = FormWindowState.Minimized Then
                childForm3.WindowState = FormWindowState.Normal
            End If

            childForm3.BringToFront()
            childForm3.Focus()
        End If
    End Sub

    Private Sub btncarikartac_Click(sender As Object, e As EventArgs) Handles btncarikartac.Click
        ' Same single-instance handling for the account list. secim is set only when the form is
        ' created.
        If childForm1 Is Nothing OrElse childForm1.IsDisposed Then
            childForm1 = New CustomerListForm()
            childForm1.secim.Text = "irsaliyegiriscariliste"
            childForm1.Show()
        Else
            If childForm1.WindowState = FormWindowState.Minimized Then
                childForm1.WindowState = FormWindowState.Normal
            End If

            childForm1.BringToFront()
            childForm1.Focus()
        End If
        ' The account fields are cleared after the list opens. Clearing txt_int_cari_id raises its
        ' TextChanged handler, where CInt on empty text throws and the message lands in lbluyari.
        txt_int_cari_id.Text = ""
        txt_nva_carikodu.Text = ""
        txt_nva_cariadi.Text = ""
    End Sub

    Private Sub btnvadetarihi_Click(sender As Object, e As EventArgs) Handles btnvadetarihi.Click
        DateTimeForm.secim.Text = "irsaliyegirisvadetarihi"
        DateTimeForm.ShowDialog()
    End Sub

    Private Sub txt_int_cari_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_cari_id.TextChanged
        Try
            ' Fills the account code and name from view_cari. When no row matches, Rows(0) throws
            ' and the message goes to lbluyari, leaving the code and name unchanged.
            Dim sql As String = "select * from view_cari where cari_id=" & CInt(txt_int_cari_id.Text)
            dtcari = _database.oku_tabloya(sql)
            drcari = dtcari.Rows(0)

            If Not drcari("cari_id") Is Nothing Then

                For Each Row As DataRow In dtcari.Rows
                    drcari = Row
                    txt_nva_carikodu.Text = drcari("carikodu")
                    txt_nva_cariadi.Text = drcari("cariadi")
                Next

            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    Private Sub btnstokcikar_Click(sender As Object, e As EventArgs) Handles btnstokcikar.Click
        ' Removes the selected line and stops if that left a warning. Otherwise it refreshes the
        ' header totals, resets the line id to -1, saves the header, redraws the grid and
        ' refreshes the receipt list, in the same order as btnstokekle_Click.
        stokfisdetaycikar()
        If lbluyari.Text <> "" Then Exit Sub
        fisaltbasliklariguncelle()
        txt_int_stokhareket_id.Text = -1
        stokfiskaydet()
        stokfisdetaygöster()
        frmlstirsaliye.baslikgoster()
    End Sub


    Private Sub frmstokgiris_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The combo boxes are filled before the warning is cleared, so a fill error that
            ' raises an exception is shown instead of being wiped.
            combodoldur()
            lbluyari.Text = ""
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    Private Sub btnmalzemekartiac_Click(sender As Object, e As EventArgs) Handles btnmalzemekartiac.Click
        ' Same single-instance handling for the stock list, which gets its secim key only when
        ' created.
        If childForm Is Nothing OrElse childForm.IsDisposed Then
            childForm = New StockEntryListForm()
            childForm.secim.Text = "irsaliyegirisstokliste"
            childForm.Show()

        Else
            If childForm.WindowState = FormWindowState.Minimized Then
                childForm.WindowState = FormWindowState.Normal
            End If

            childForm.BringToFront()
            childForm.Focus()

        End If
        ' Resets the line fields so the next stock picked starts clean: quantity 1, zero VAT,
        ' price and discount, and the included/excluded-VAT choice set to 2.
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""

        ddl_int_birim_id.SelectedValue = 0

        txt_int_kdv.Text = 0
        txt_mny_birimfiyat.Text = 0
        txt_int_iskonto.Text = 0
        txt_mny_tutar.Text = ""
        ddl_int_kdvdahilharic_id.SelectedValue = 2
        txt_int_miktar.Text = 1
    End Sub
End Class
