' A stock-item entry form that checks the entered fields and then inserts, updates or deletes rows
' of tbl_stok, with a grid of view_stok rows that loads a record into the edit fields when one of
' its cells is clicked. On load it fills the lookup combo boxes, runs the first grid query and
' reads two exchange rates from an XML feed into dolarkuru and eurokuru. The save and update
' handlers use those rates to work out the lira purchase and sale prices. After each insert,
' update or delete, the grid is refreshed through sorgula and StockEntryListForm.doldur is called.
' A row is deleted only when no movement or order-detail row refers to it, and both label buttons
' hand the whole of view_stok to FastReport.
Imports System.Data.SqlClient
Imports FastReport
Public Class frmtblmalzemekayit
    ''' <summary>
    ''' Used by doldur and by the group SelectedIndexChanged handler, which pass it a combo box, a
    ''' combotip kind and two numbers.
    ''' </summary>
    Dim opr1 As New operator1

    ''' <summary>
    ''' Holds the selected stock group value, which is passed as the last argument when the subgroup
    ''' list is rebuilt.
    ''' </summary>
    Dim ddl_deg As Integer
    ''' <summary>
    ''' Set to the stok_id of the grid's current row by the cell-click handler and by sorgula1.
    ''' </summary>
    Dim id As Integer
    ''' <summary>
    ''' dr and dt are shared by several methods, and each query overwrites dt, so it holds only the
    ''' latest result.
    ''' </summary>
    Dim dr As DataRow
    Dim vtb As New veritabani
    Dim dt As DataTable
    Dim uyari As String
    ''' <summary>
    ''' sorgula, btnsil, txtara_TextChanged and sorgula1 all overwrite this shared sql string before
    ''' they use it.
    ''' </summary>
    Dim sql, sr As String
    Dim sqlkriter As String = ""
    Dim Str As String = "%"
    ''' <summary>
    ''' Both rates stay zero until the feed in the Load handler parses, and verikontrol blocks a
    ''' save that needs a zero rate.
    ''' </summary>
    Public dolarkuru As Decimal
    Public eurokuru As Decimal
    ''' <summary>
    ''' The lira prices are kept as strings between the currency checks and the parameters. If a
    ''' currency box shows none of the three symbols, the value left from the previous save or
    ''' update is used.
    ''' </summary>
    Private tlalisfiyati As String
    Private tlsatisfiyati As String
    ''' <summary>
    ''' Each button keeps one instance of its child form and creates a new one only after that form
    ''' has been disposed.
    ''' </summary>
    Private childForm As UnitForm = Nothing
    Private childForm1 As WarehouseTableForm = Nothing
    Private childFormstokgrubu As frmsbtstokgrubu = Nothing
    Private childFormstokaltgrubu As frmsbtstokaltgrubu = Nothing

    ''' <summary>
    ''' Resets the entry fields to blanks or zeros, clears the four lookup combos and shows the
    ''' placeholder picture. The feature text and both currency combos are left as they are.
    ''' </summary>
    Sub yeni()
        txtara.Text = ""
        ' Numeric boxes get 0 rather than empty text, so verikontrol's empty checks pass and the
        ' numeric parameters can be converted.
        txt_int_kdv.Text = 0
        txt_int_minumumseviye.Text = 0
        txt_mny_alisfiyati.Text = 0
        txt_mny_satisfiyati.Text = 0
        txt_mny_toptanalisfiyati.Text = 0
        txt_mny_toptansatisfiyati.Text = 0
        txt_nva_barkod.Text = ""
        txt_nva_goz.Text = ""
        txt_stok_id.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        txt_nva_ozelkod.Text = ""
        txt_nva_raf.Text = ""
        txt_stok_id.Text = ""
        ddl_int_depo_id.SelectedValue = 0
        ddl_int_stokgrubu_id.SelectedValue = 0
        ddl_int_stokaltgrubu_id.SelectedValue = 0
        ddl_int_birim_id.SelectedValue = 0
        ' Under Mono a value that no item holds only moves the list to its first item; choosing no
        ' item a second time empties the box.
        ddl_int_depo_id.SelectedIndex = -1
        ddl_int_stokgrubu_id.SelectedIndex = -1
        ddl_int_stokaltgrubu_id.SelectedIndex = -1
        ddl_int_birim_id.SelectedIndex = -1
        ' With the placeholder in place, btnkaydet always has an image to serialise into resim1.
        pcbxstok.Image = My.Resources.resimyok
        pcbxstok.SizeMode = PictureBoxSizeMode.Zoom
        txt_nva_barkod.Focus()
    End Sub

    Private Sub btnyeni_Click(sender As Object, e As EventArgs) Handles btnyeni.Click
        ' Also clears any warning left by an earlier operation.
        yeni()
        lbluyari.Text = ""
    End Sub

    ''' <summary>
    ''' Checks the fields in a fixed order and shows a message box only for the first failure. On
    ''' any failure it ends without a Return, so the Boolean result stays False. Only when every
    ''' check passes does it return True. Callers compare the result with Nothing, which for a
    ''' Boolean is False, so a failed check skips the write.
    ''' </summary>
    Function verikontrol() As Boolean
        lbluyari.Text = ""
        Dim verikontrolbilgi As Boolean
        Dim hata As Boolean = False
        Dim sql As String = ""
        If (txt_nva_barkod.Text = "") Then
            MessageBox.Show("barkodu giriniz")
        ElseIf (ddl_int_stokgrubu_id.SelectedValue = 0 Or ddl_int_stokgrubu_id.Text = "") Then
            MessageBox.Show("Stok grubu seçiniz")
        ElseIf (ddl_int_stokaltgrubu_id.SelectedValue = 0 Or ddl_int_stokaltgrubu_id.Text = "") Then
            MessageBox.Show("Stok alt grubu seçiniz")
        ElseIf (txt_nva_stokadi.Text = "") Then
            MessageBox.Show("Stok Adını giriniz")
        ElseIf (ddl_int_birim_id.SelectedValue = 0 Or ddl_int_birim_id.Text = "") Then
            MessageBox.Show("Birim seçiniz")
        ElseIf (ddl_int_depo_id.SelectedValue = 0 Or ddl_int_depo_id.Text = "") Then
            MessageBox.Show("Depo Seçiniz")
        ElseIf (txt_int_minumumseviye.Text = "") Then
            MessageBox.Show("Minumum Seviyeyi Giriniz")
        ElseIf (txt_mny_alisfiyati.Text = "") Then
            MessageBox.Show("Alış Fiyatını Giriniz")
        ElseIf (txt_mny_satisfiyati.Text = "") Then
            MessageBox.Show("Satış Fiyatını giriniz")
        ElseIf (txt_int_kdv.Text = "") Then
            MessageBox.Show("Kdv oranını giriniz")
        ElseIf ((ddl_int_alisparabirimi_id.Text = "$" Or ddl_int_satisparabirimi_id.Text = "$") And dolarkuru = 0) Or ((ddl_int_alisparabirimi_id.Text = "€" Or ddl_int_satisparabirimi_id.Text = "€") And eurokuru = 0) Then
            MessageBox.Show("Kur bulunamadı")
        Else
            ' Despite its name, True here means every check passed.
            hata = True
            Return hata
        End If
    End Function

    ''' <summary>
    ''' Adds a new tbl_stok row from the fields. The command does not include stok_id, so saving a
    ''' record loaded from the grid adds another row rather than changing that one.
    ''' </summary>
    Private Sub btnkaydet_Click(sender As Object, e As EventArgs) Handles btnkaydet.Click
        Try
            If verikontrol() = Nothing Then
            Else
                lbluyari.Text = ""
                Dim kmt As New SqlCommand
                Dim mstream As New System.IO.MemoryStream

                ' The picture is written in its own RawFormat, so a file chosen as PNG stays PNG
                ' in resim1.
                pcbxstok.Image.Save(mstream, pcbxstok.Image.RawFormat)
                kmt.Connection = vtb.CreateConnectionFromSettings()
                ' Most values are passed as text. SqlClient converts them to Int or Money when the
                ' command runs, so non-numeric text throws there and the Catch shows the message.
                kmt.CommandText = "insert into tbl_stok(barkod,stokkodu,stokadi,birim_id,ozelkod,stokgrubu_id,stokaltgrubu_id,raf,goz,depo_id,minumumseviye,alisfiyati,alisparabirimi_id,tlalisfiyati,toptanalisfiyati,satisfiyati,satisparabirimi_id,tlsatisfiyati,toptansatisfiyati,kdv,ozellikler,resim1) values(@barkod,@stokkodu,@stokadi,@birim_id,@ozelkod,@stokgrubu_id,@stokaltgrubu_id,@raf,@goz,@depo_id,@minumumseviye,@alisfiyati,@alisparabirimi_id,@tlalisfiyati,@toptanalisfiyati,@satisfiyati,@satisparabirimi_id,@tlsatisfiyati,@toptansatisfiyati,@kdv,@ozellikler,@resim1)"
                kmt.Parameters.Add("@barkod", SqlDbType.NVarChar).Value = txt_nva_barkod.Text
                kmt.Parameters.Add("@stokkodu", SqlDbType.NVarChar).Value = txt_nva_stokkodu.Text
                kmt.Parameters.Add("@stokadi", SqlDbType.NVarChar).Value = txt_nva_stokadi.Text
                kmt.Parameters.Add("@birim_id", SqlDbType.Int).Value = ddl_int_birim_id.SelectedValue
                kmt.Parameters.Add("@ozelkod", SqlDbType.NVarChar).Value = txt_nva_ozelkod.Text
                kmt.Parameters.Add("@stokgrubu_id", SqlDbType.Int).Value = ddl_int_stokgrubu_id.SelectedValue
                kmt.Parameters.Add("@stokaltgrubu_id", SqlDbType.Int).Value = ddl_int_stokaltgrubu_id.SelectedValue
                kmt.Parameters.Add("@raf", SqlDbType.NVarChar).Value = txt_nva_raf.Text
                kmt.Parameters.Add("@goz", SqlDbType.NVarChar).Value = txt_nva_goz.Text
                kmt.Parameters.Add("@depo_id", SqlDbType.Int).Value = ddl_int_depo_id.SelectedValue
                kmt.Parameters.Add("@minumumseviye", SqlDbType.Int).Value = txt_int_minumumseviye.Text
                kmt.Parameters.Add("@alisfiyati", SqlDbType.Money).Value = txt_mny_alisfiyati.Text
                kmt.Parameters.Add("@alisparabirimi_id", SqlDbType.Int).Value = ddl_int_alisparabirimi_id.SelectedValue
                kmt.Parameters.Add("@toptanalisfiyati", SqlDbType.Money).Value = txt_mny_toptanalisfiyati.Text
                kmt.Parameters.Add("@satisfiyati", SqlDbType.Money).Value = txt_mny_satisfiyati.Text
                kmt.Parameters.Add("@satisparabirimi_id", SqlDbType.Int).Value = ddl_int_satisparabirimi_id.SelectedValue
                kmt.Parameters.Add("@toptansatisfiyati", SqlDbType.Money).Value = txt_mny_toptansatisfiyati.Text
                ' The lira price is the entered price times the rate. With "12.5" and dolarkuru
                ' 32, VB converts the text to 12.5 using the current culture, giving 400, stored
                ' as "400". A "₺" price is copied unchanged.
                If ddl_int_alisparabirimi_id.Text = "$" Then
                    tlalisfiyati = txt_mny_alisfiyati.Text * CType(dolarkuru, Double)
                End If
                If ddl_int_satisparabirimi_id.Text = "$" Then
                    tlsatisfiyati = txt_mny_satisfiyati.Text * CType(dolarkuru, Double)
                End If
                If ddl_int_alisparabirimi_id.Text = "€" Then
                    tlalisfiyati = txt_mny_alisfiyati.Text * CType(eurokuru, Double)
                End If
                If ddl_int_satisparabirimi_id.Text = "€" Then
                    tlsatisfiyati = txt_mny_satisfiyati.Text * CType(eurokuru, Double)
                End If
                If ddl_int_alisparabirimi_id.Text = "₺" Then
                    tlalisfiyati = txt_mny_alisfiyati.Text
                End If
                If ddl_int_satisparabirimi_id.Text = "₺" Then
                    tlsatisfiyati = txt_mny_satisfiyati.Text
                End If
                kmt.Parameters.Add("@tlalisfiyati", SqlDbType.Money).Value = tlalisfiyati.ToString
                kmt.Parameters.Add("@tlsatisfiyati", SqlDbType.Money).Value = tlsatisfiyati.ToString
                kmt.Parameters.Add("@kdv", SqlDbType.Float).Value = txt_int_kdv.Text
                kmt.Parameters.Add("@resim1", SqlDbType.Image).Value = mstream.ToArray
                kmt.Parameters.Add("@ozellikler", SqlDbType.NVarChar).Value = txt_nva_ozellikler.Text
                ' The connection is opened just for this one command and closed right after it.
                kmt.Connection.Open()
                kmt.ExecuteNonQuery()
                kmt.Connection.Close()
                ' sorgula filters on the fields just saved, so the grid then shows rows that match
                ' the new item's group, depot, name, code and special code.
                sorgula()
                ' Calls doldur on the default instance of StockEntryListForm after the write.
                StockEntryListForm.doldur()
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Builds a WHERE clause from whichever filter fields hold text. Group and depot must match
    ''' exactly, while name, stock code and special code are prefix LIKE matches. Quotes are
    ''' doubled, so a name of Vida becomes " and stokadi like 'Vida%'". With every field empty, all
    ''' rows of view_stok are returned.
    ''' </summary>
    Sub sorgula()
        Try
            sql = ""
            ' This local Str hides the class field of the same name inside this method.
            Dim Str As Char = "%"c
            If ddl_int_stokgrubu_id.Text <> "" Then sql += " and stokgrubu = '" & ddl_int_stokgrubu_id.Text.Replace("'", "''") & "'"
            If ddl_int_depo_id.Text <> "" Then sql += " and depoadi = '" & ddl_int_depo_id.Text.Replace("'", "''") & "'"

            If txt_nva_stokadi.Text <> "" Then sql += " and stokadi like '" & txt_nva_stokadi.Text.Replace("'", "''") & Str & "'"
            If txt_nva_stokkodu.Text <> "" Then sql += " and stokkodu like '" & txt_nva_stokkodu.Text.Replace("'", "''") & Str & "'"
            If txt_nva_ozelkod.Text <> "" Then sql += " and ozelkod like '" & txt_nva_ozelkod.Text.Replace("'", "''") & Str & "'"
            ' Starting with "where 1=1" lets each optional condition begin with " and", with no
            ' check for which one comes first.
            sql = "select stok_id,stokgrubu_id,stokgrubu,stokaltgrubu,barkod,ozelkod,stokkodu,stokadi,birim_id,birim,alisfiyati,alisparabirimi_id,alisparabirimi,tlalisfiyati,toptanalisfiyati,satisfiyati,satisparabirimi_id,satisparabirimi,tlsatisfiyati,toptansatisfiyati,kdv,depoadi,depo_id,minumumseviye,raf,goz from view_stok where 1=1" & sql
            dt = vtb.oku_tabloya(sql)
            dgv_tbl_malzeme.DataSource = dt
            ' Price columns get two-decimal N2 formatting and left alignment. Because matching
            ' uses Contains, "alisfiyati" also catches tlalisfiyati and toptanalisfiyati.
            For Each Column As DataGridViewColumn In dgv_tbl_malzeme.Columns
                If Column.Name.Contains("alisfiyati") Or Column.Name.Contains("tlalisfiyat") Or Column.Name.Contains("toptanalisfiyati") Or Column.Name.Contains("satisfiyati") Or Column.Name.Contains("tlsatisfiyat") Or Column.Name.Contains("toptansatisfiyati") Then
                    Column.DefaultCellStyle.Format = "N2"
                    Column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End If
            Next
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Loads the group, unit, depot and both currency combos. Only the currency combos get 1 as the
    ''' third argument. The subgroup combo is not loaded here; it is rebuilt when a group is chosen.
    ''' </summary>
    Sub doldur()
        opr1.combo_doldur(ddl_int_stokgrubu_id, operator1.combotip.stokgrubu, 0, 0)
        opr1.combo_doldur(ddl_int_birim_id, operator1.combotip.birim, 0, 0)
        opr1.combo_doldur(ddl_int_depo_id, operator1.combotip.depo, 0, 0)
        opr1.combo_doldur(ddl_int_alisparabirimi_id, operator1.combotip.parabirimi, 1, 0)
        opr1.combo_doldur(ddl_int_satisparabirimi_id, operator1.combotip.parabirimi, 1, 0)

    End Sub

    ''' <summary>
    ''' The combos are filled before the group selection is cleared, so the first sorgula runs with
    ''' no group filter.
    ''' </summary>
    Private Sub frmmalzemekayit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            doldur()
            ddl_int_stokgrubu_id.SelectedIndex = -1
            sorgula()
            ' The rates are read after the grid query, so a feed failure leaves the grid filled
            ' but both rates at zero, and the message appears on the label.
            Dim xrdr As New Xml.XmlTextReader(My.Settings.ExchangeRatesUrl)
            ' With no resolver, the reader fetches no external DTDs or entities while it parses
            ' the feed.
            xrdr.XmlResolver = Nothing
            Dim ds1 As New DataSet()
            ds1.ReadXml(xrdr)
            xrdr.Close()
            ' ReadXml infers its tables from the element names, and the repeated Currency elements
            ' become the table used here.
            grddovizkuru.DataSource = ds1.Tables("Currency")
            ' The feed writes decimals with a dot, so the rates are read with the invariant culture.
            dolarkuru = Decimal.Parse(grddovizkuru.Rows(0).Cells(4).Value.ToString(), Globalization.CultureInfo.InvariantCulture)
            eurokuru = Decimal.Parse(grddovizkuru.Rows(3).Cells(4).Value.ToString(), Globalization.CultureInfo.InvariantCulture)
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try

    End Sub

    Private Sub btnara_Click(sender As Object, e As EventArgs) Handles btnara.Click
        Try
            ' sorgula already catches its own errors and shows them on the label.
            sorgula()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the grid's current item only when it has no rows in tbl_stokhareket or
    ''' tbl_siparisdetay; a match in either shows "Stok İşlem Görmüş". With no current row, the
    ''' NullReferenceException is shown on the label.
    ''' </summary>
    Private Sub btnsil_Click(sender As Object, e As EventArgs) Handles btnsil.Click
        Try
            Dim stok_id As Integer = dgv_tbl_malzeme.CurrentRow.Cells("stok_id").Value
            ' stok_id is an Integer, so only digits are joined into this query text.
            sql = "set dateformat dmy select stok_id from tbl_stokhareket where stok_id=" & stok_id.ToString & ""
            dt = vtb.oku_tabloya(sql)
            Dim sult As String = "set dateformat dmy select stok_id from tbl_siparisdetay where stok_id=" & stok_id.ToString & ""
            Dim dt1 As DataTable = vtb.oku_tabloya(sult)
            If dt.Rows.Count > 0 Then ' başka tabloda kayıtlı ise
                lbluyari.Text = "Stok İşlem Görmüş"
            ElseIf dt1.Rows.Count > 0 Then
                lbluyari.Text = "Stok İşlem Görmüş"
            Else
                lbluyari.Text = ""
                Dim kmt As New SqlCommand
                kmt.Connection = vtb.CreateConnectionFromSettings()
                kmt.CommandText = "delete from tbl_stok where stok_id=@stok_id"
                ' The value is read from the grid's current row again, which is the same row
                ' checked above unless the selection changed in between.
                kmt.Parameters.Add("@stok_id", SqlDbType.Int).Value = dgv_tbl_malzeme.CurrentRow.Cells("stok_id").Value
                kmt.Connection.Open()
                kmt.ExecuteNonQuery()
                kmt.Connection.Close()
                ' yeni runs before sorgula, which empties the filter fields, so after a delete the
                ' grid lists every row.
                yeni()
                sorgula()
                StockEntryListForm.doldur()
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' The next barcode is the highest numeric barkod plus one, for example 100000000057 gives
    ''' 100000000058. An empty table makes MAX return NULL, so the starting value is kept. A Double
    ''' holds whole numbers exactly up to 2^53, so twelve-digit codes stay exact.
    ''' </summary>
    Public Function barkodolustur()
        Dim barkod As Double = 100000000001.0#
        Try
            ' CONVERT to float throws on any barkod that isn't numeric. The Catch swallows that,
            ' the function returns Nothing, and the barcode box ends up empty.
            Dim ssql As String = "select MAX(CONVERT(float,barkod)) AS barkod from tbl_stok"
            dt = vtb.oku_tabloya(ssql)
            dr = dt.Rows(0)
            If Not IsDBNull(dr("barkod")) Then
                ' MAX returns exactly one row, so this loop runs once.
                For Each drr As DataRow In dt.Rows
                    barkod = CDbl(drr("barkod")) + 1
                Next
            End If
            Return barkod
        Catch ex As Exception

        End Try

    End Function

    Private Sub btnolustur_Click(sender As Object, e As EventArgs) Handles btnolustur.Click
        yeni()
        txt_stok_id.Text = ""
        ' A Double below 1E15 converts to plain digits, so 100000000002.0 appears as
        ' "100000000002".
        txt_nva_barkod.Text = barkodolustur()
        txt_nva_barkod.Focus()
    End Sub

    ''' <summary>
    ''' These KeyPress handlers hand vtb.altagecir the next control in the entry order: barcode,
    ''' group, special code, stock code, name, unit, shelf, compartment, depot, minimum level, then
    ''' purchase price.
    ''' </summary>
    Private Sub txt_nva_barkod_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_nva_barkod.KeyPress
        Call vtb.altagecir(ddl_int_stokgrubu_id, e)
    End Sub

    Private Sub ddl_int_malzemegrubu_id_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ddl_int_stokgrubu_id.KeyPress
        Call vtb.altagecir(txt_nva_ozelkod, e)
    End Sub

    Private Sub txt_nva_malzemekodu_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_nva_stokkodu.KeyPress
        Call vtb.altagecir(txt_nva_stokadi, e)
    End Sub

    Private Sub txt_nva_malzemeadi_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_nva_stokadi.KeyPress
        Call vtb.altagecir(ddl_int_birim_id, e)
    End Sub

    Private Sub txt_nva_raf_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_nva_raf.KeyPress
        Call vtb.altagecir(txt_nva_goz, e)
    End Sub

    Private Sub txt_nva_goz_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_nva_goz.KeyPress
        Call vtb.altagecir(ddl_int_depo_id, e)
    End Sub

    Private Sub ddl_int_birim_id_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ddl_int_birim_id.KeyPress
        Call vtb.altagecir(txt_nva_raf, e)
    End Sub

    Private Sub ddl_int_aktif_id_KeyPress(sender As Object, e As KeyPressEventArgs)
        Call vtb.altagecir(txt_nva_raf, e)
    End Sub

    Private Sub ddl_int_depo_id_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ddl_int_depo_id.KeyPress
        Call vtb.altagecir(txt_int_minumumseviye, e)
    End Sub

    Private Sub txt_nva_minumumseviye_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_int_minumumseviye.KeyPress
        Call vtb.altagecir(txt_mny_alisfiyati, e)
    End Sub

    Private Sub txt_mny_alisfiyati_KeyPress(sender As Object, e As KeyPressEventArgs)
        Call vtb.altagecir(txt_mny_satisfiyati, e)
        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
            e.Handled = True
        End If
        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If
    End Sub

    Private Sub txt_mny_satisfiyati_KeyPress(sender As Object, e As KeyPressEventArgs)
        Call vtb.altagecir(txt_int_kdv, e)
        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
            e.Handled = True
        End If
        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If
    End Sub

    Private Sub txt_int_kdv_KeyPress(sender As Object, e As KeyPressEventArgs)
        Call vtb.altagecir(txt_nva_barkod, e)
        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
            e.Handled = True
        End If
        If Asc(e.KeyChar) = 8 Then
            e.Handled = False
        End If
    End Sub

    ''' <summary>
    ''' Search as you type over name, special code, stock code and group as prefix matches, and over
    ''' features anywhere in the text. Typing "vi" gives "stokadi like 'vi%'" and "ozellikler like
    ''' '%vi%'". Any error leaves the grid as it was.
    ''' </summary>
    Private Sub txtara_TextChanged(sender As Object, e As EventArgs) Handles txtara.TextChanged
        Try
            sql = ""
            Dim str As String = "%"
            Dim aranan As String = Me.txtara.Text.Replace("'", "''")
            sql = "select stok_id,stokgrubu_id,stokgrubu,stokaltgrubu,barkod,ozelkod,stokkodu,stokadi,birim_id,birim,alisfiyati,alisparabirimi_id,alisparabirimi,tlalisfiyati,toptanalisfiyati,satisfiyati,satisparabirimi_id,satisparabirimi,tlsatisfiyati,toptansatisfiyati,kdv,depoadi,depo_id,minumumseviye,raf,goz from view_stok where  stokadi like '" & aranan & str & "' or ozelkod like '" & aranan & str & "' or stokkodu like '" & aranan & str & "' or stokgrubu like '" & aranan & str & "' or ozellikler like '" & str & aranan & str & "'"

            dt = vtb.oku_tabloya(sql)
            dgv_tbl_malzeme.DataSource = dt
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txt_nva_ozelkod_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_nva_ozelkod.KeyPress
        Call vtb.altagecir(txt_nva_stokkodu, e)
    End Sub

    ''' <summary>
    ''' Loads the clicked row's full view_stok record into the fields. The guard skips a current row
    ''' whose stok_id is empty or DBNull. If the record is gone, Rows(0) throws and the message is
    ''' shown.
    ''' </summary>
    Private Sub dgv_tbl_malzeme_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_malzeme.CellClick
        Try
            If Not (dgv_tbl_malzeme.CurrentRow.Cells("stok_id").Value Is Nothing Or IsDBNull(dgv_tbl_malzeme.CurrentRow.Cells("stok_id").Value)) Then
                id = CType(dgv_tbl_malzeme.CurrentRow.Cells("stok_id").Value, Integer)
                Dim sql As String = "select * from view_stok where stok_id=" & id
                dt = vtb.oku_tabloya(sql)
                dr = dt.Rows(0)

                For Each drr As DataRow In dt.Rows
                    txt_stok_id.Text = id
                    txt_nva_barkod.Text = drr("barkod").ToString
                    txt_nva_stokkodu.Text = drr("stokkodu").ToString
                    txt_nva_stokadi.Text = drr("stokadi").ToString
                    txt_nva_ozelkod.Text = drr("ozelkod").ToString
                    ' Setting the group fires its SelectedIndexChanged handler, which rebuilds the
                    ' subgroup list for that group before the next line picks the subgroup, so
                    ' this order matters.
                    ddl_int_stokgrubu_id.SelectedValue = drr("stokgrubu_id")
                    ddl_int_stokaltgrubu_id.SelectedValue = drr("stokaltgrubu_id")
                    ddl_int_birim_id.SelectedValue = drr("birim_id")
                    ddl_int_depo_id.SelectedValue = drr("depo_id")
                    txt_nva_raf.Text = drr("raf").ToString
                    txt_nva_goz.Text = drr("goz").ToString
                    txt_int_minumumseviye.Text = drr("minumumseviye").ToString
                    txt_mny_alisfiyati.Text = drr("alisfiyati").ToString
                    txt_mny_satisfiyati.Text = drr("satisfiyati").ToString
                    txt_mny_toptanalisfiyati.Text = drr("toptanalisfiyati").ToString
                    ' An empty wholesale price becomes 0, so a later update sends a number to the
                    ' Money parameter.
                    If txt_mny_toptanalisfiyati.Text = "" Then
                        txt_mny_toptanalisfiyati.Text = 0
                    End If
                    txt_mny_toptansatisfiyati.Text = drr("toptansatisfiyati").ToString
                    If txt_mny_toptansatisfiyati.Text = "" Then
                        txt_mny_toptansatisfiyati.Text = 0
                    End If
                    ddl_int_alisparabirimi_id.SelectedValue = drr("alisparabirimi_id")
                    ddl_int_satisparabirimi_id.SelectedValue = drr("satisparabirimi_id")
                    txt_int_kdv.Text = drr("kdv").ToString
                    txt_nva_ozellikler.Text = drr("ozellikler").ToString
                    ' The picture is loaded last, so a DBNull or unreadable resim1 throws only
                    ' after all the text fields are filled, and the box is left empty.
                    pcbxstok.Image = Nothing
                    Dim imagebyte(-1) As Byte
                    imagebyte = drr("resim1")
                    ' The stream stays open because an Image made by FromStream needs its stream
                    ' for as long as the image exists.
                    Dim m As New System.IO.MemoryStream(imagebyte)
                    pcbxstok.Image = System.Drawing.Image.FromStream(m)


                Next
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub

    ''' <summary>
    ''' Works like the insert handler but rewrites an existing row. The target is the grid's current
    ''' row, not txt_stok_id, so selecting another row before clicking changes that row instead.
    ''' </summary>
    Private Sub btnguncelle_Click(sender As Object, e As EventArgs) Handles btnguncelle.Click
        Try
            If verikontrol() = Nothing Then
            Else
                lbluyari.Text = ""
                Dim kmt As New SqlCommand
                Dim mstream As New System.IO.MemoryStream

                ' Unlike the insert, a missing picture is allowed here, and an empty byte array is
                ' then written to resim1.
                If pcbxstok.Image IsNot Nothing Then pcbxstok.Image.Save(mstream, pcbxstok.Image.RawFormat)
                kmt.Connection = vtb.CreateConnectionFromSettings()
                kmt.CommandText = "update tbl_stok set barkod=@barkod,stokkodu=@stokkodu,stokadi=@stokadi,birim_id=@birim_id,ozelkod=@ozelkod,stokgrubu_id=@stokgrubu_id,stokaltgrubu_id=@stokaltgrubu_id,raf=@raf,goz=@goz,depo_id=@depo_id,minumumseviye=@minumumseviye,alisfiyati=@alisfiyati,alisparabirimi_id=@alisparabirimi_id,tlalisfiyati=@tlalisfiyati,toptanalisfiyati=@toptanalisfiyati,satisfiyati=@satisfiyati,satisparabirimi_id=@satisparabirimi_id,tlsatisfiyati=@tlsatisfiyati,toptansatisfiyati=@toptansatisfiyati,kdv=@kdv,ozellikler=@ozellikler,resim1=@resim1 where stok_id=" & dgv_tbl_malzeme.CurrentRow.Cells("stok_id").Value.ToString & ""
                kmt.Parameters.Add("@barkod", SqlDbType.NVarChar).Value = txt_nva_barkod.Text
                kmt.Parameters.Add("@stokkodu", SqlDbType.NVarChar).Value = txt_nva_stokkodu.Text
                kmt.Parameters.Add("@stokadi", SqlDbType.NVarChar).Value = txt_nva_stokadi.Text
                kmt.Parameters.Add("@birim_id", SqlDbType.Int).Value = ddl_int_birim_id.SelectedValue
                kmt.Parameters.Add("@ozelkod", SqlDbType.NVarChar).Value = txt_nva_ozelkod.Text
                kmt.Parameters.Add("@stokgrubu_id", SqlDbType.Int).Value = ddl_int_stokgrubu_id.SelectedValue
                kmt.Parameters.Add("@stokaltgrubu_id", SqlDbType.Int).Value = ddl_int_stokaltgrubu_id.SelectedValue
                kmt.Parameters.Add("@raf", SqlDbType.NVarChar).Value = txt_nva_raf.Text
                kmt.Parameters.Add("@goz", SqlDbType.NVarChar).Value = txt_nva_goz.Text
                kmt.Parameters.Add("@depo_id", SqlDbType.Int).Value = ddl_int_depo_id.SelectedValue
                kmt.Parameters.Add("@minumumseviye", SqlDbType.Int).Value = txt_int_minumumseviye.Text
                kmt.Parameters.Add("@alisfiyati", SqlDbType.Money).Value = txt_mny_alisfiyati.Text
                kmt.Parameters.Add("@alisparabirimi_id", SqlDbType.Int).Value = ddl_int_alisparabirimi_id.SelectedValue
                kmt.Parameters.Add("@toptanalisfiyati", SqlDbType.Money).Value = txt_mny_toptanalisfiyati.Text
                kmt.Parameters.Add("@satisfiyati", SqlDbType.Money).Value = txt_mny_satisfiyati.Text
                kmt.Parameters.Add("@satisparabirimi_id", SqlDbType.Int).Value = ddl_int_satisparabirimi_id.SelectedValue
                kmt.Parameters.Add("@toptansatisfiyati", SqlDbType.Money).Value = txt_mny_toptansatisfiyati.Text
                ' The lira prices are worked out the same way as in btnkaydet, from the rates read
                ' at load.
                If ddl_int_alisparabirimi_id.Text = "$" Then
                    tlalisfiyati = txt_mny_alisfiyati.Text * CType(dolarkuru, Double)
                End If
                If ddl_int_satisparabirimi_id.Text = "$" Then
                    tlsatisfiyati = txt_mny_satisfiyati.Text * CType(dolarkuru, Double)
                End If
                If ddl_int_alisparabirimi_id.Text = "€" Then
                    tlalisfiyati = txt_mny_alisfiyati.Text * CType(eurokuru, Double)
                End If
                If ddl_int_satisparabirimi_id.Text = "€" Then
                    tlsatisfiyati = txt_mny_satisfiyati.Text * CType(eurokuru, Double)
                End If
                If ddl_int_alisparabirimi_id.Text = "₺" Then
                    tlalisfiyati = txt_mny_alisfiyati.Text
                End If
                If ddl_int_satisparabirimi_id.Text = "₺" Then
                    tlsatisfiyati = txt_mny_satisfiyati.Text
                End If
                kmt.Parameters.Add("@tlalisfiyati", SqlDbType.Money).Value = tlalisfiyati.ToString
                kmt.Parameters.Add("@tlsatisfiyati", SqlDbType.Money).Value = tlsatisfiyati.ToString
                kmt.Parameters.Add("@kdv", SqlDbType.Float).Value = txt_int_kdv.Text
                kmt.Parameters.Add("@resim1", SqlDbType.Image).Value = mstream.ToArray
                kmt.Parameters.Add("@ozellikler", SqlDbType.NVarChar).Value = txt_nva_ozellikler.Text
                kmt.Connection.Open()
                kmt.ExecuteNonQuery()
                kmt.Connection.Close()
                ' The grid refresh uses the updated field values as its filters.
                sorgula()
                StockEntryListForm.doldur()
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message

        End Try
    End Sub

    ''' <summary>
    ''' Stores the current row's stok_id in id and returns a query over all of view_stok, which is
    ''' not filtered by that id. With no current row, the exception is swallowed and Nothing is
    ''' returned, so the caller's Fill fails.
    ''' </summary>
    Function sorgula1()
        Try
            id = CType(dgv_tbl_malzeme.CurrentRow.Cells("stok_id").Value, Integer)
            sql = ""
            sql += "set dateformat dmy select * from view_stok "
            Return sql
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Opens the unit form, or restores and focuses the instance that is already open. The three
    ''' buttons below do the same for their own forms.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If childForm Is Nothing OrElse childForm.IsDisposed Then
            childForm = New UnitForm()
            childForm.Show()
        Else
            If childForm.WindowState = FormWindowState.Minimized Then
                childForm.WindowState = FormWindowState.Normal
            End If
            childForm.BringToFront()
            childForm.Focus()
        End If

    End Sub

    Private Sub btncarikartac_Click(sender As Object, e As EventArgs) Handles btncarikartac.Click
        If childForm1 Is Nothing OrElse childForm1.IsDisposed Then
            childForm1 = New WarehouseTableForm()
            childForm1.Show()
        Else
            If childForm1.WindowState = FormWindowState.Minimized Then
                childForm1.WindowState = FormWindowState.Normal
            End If
            childForm1.BringToFront()
            childForm1.Focus()
        End If

    End Sub

    Private Sub btnstokgrubu_Click(sender As Object, e As EventArgs) Handles btnstokgrubu.Click
        If childFormstokgrubu Is Nothing OrElse childFormstokgrubu.IsDisposed Then
            childFormstokgrubu = New frmsbtstokgrubu()
            childFormstokgrubu.Show()
        Else
            If childFormstokgrubu.WindowState = FormWindowState.Minimized Then
                childFormstokgrubu.WindowState = FormWindowState.Normal
            End If
            childFormstokgrubu.BringToFront()
            childFormstokgrubu.Focus()
        End If
    End Sub

    Private Sub btnstokaltgrubu_Click(sender As Object, e As EventArgs) Handles btnstokaltgrubu.Click
        If childFormstokaltgrubu Is Nothing OrElse childFormstokaltgrubu.IsDisposed Then
            childFormstokaltgrubu = New frmsbtstokaltgrubu()
            childFormstokaltgrubu.Show()
        Else
            If childFormstokaltgrubu.WindowState = FormWindowState.Minimized Then
                childFormstokaltgrubu.WindowState = FormWindowState.Normal
            End If
            childFormstokaltgrubu.BringToFront()
            childFormstokaltgrubu.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the subgroup list for the chosen group. SelectedIndex -1, as set by yeni and the
    ''' Load handler, skips the rebuild and leaves the old items. Errors are ignored.
    ''' </summary>
    Private Sub ddl_int_stokgrubu_id_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddl_int_stokgrubu_id.SelectedIndexChanged
        Try
            If ddl_int_stokgrubu_id.SelectedIndex = -1 Then
            Else
                ddl_deg = ddl_int_stokgrubu_id.SelectedValue
                opr1.combo_doldur(ddl_int_stokaltgrubu_id, operator1.combotip.stokaltgrubu, 0, ddl_deg)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Image.FromFile keeps the chosen file locked while the picture is shown. Its RawFormat is
    ''' what btnkaydet and btnguncelle later save.
    ''' </summary>
    Private Sub btnresimsec_Click(sender As Object, e As EventArgs) Handles btnresimsec.Click
        Dim file As New OpenFileDialog
        file.Filter = "Image Files|*.jpg;*.jpeg;*.png;*.gif"
        If file.ShowDialog = DialogResult.OK Then
            pcbxstok.Image = Image.FromFile(file.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Opens the FastReport designer with the view_stok data registered, so a barcode label can be
    ''' laid out. Failures close nothing and show their message on the label.
    ''' </summary>
    Sub tasarla()
        Try


            Dim da As New SqlDataAdapter(sorgula1, vtb.CreateConnectionFromSettings())
            Dim ds As New DataSet
            da.Fill(ds)

            Dim fsr As New FastReport.Report
            ' Fill with no table name creates a table called "Table", so the report sees its data
            ' under that name.
            fsr.RegisterData(ds)
            fsr.Design()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub btntasarla_Click(sender As Object, e As EventArgs) Handles btntasarla.Click
        tasarla()
    End Sub

    ''' <summary>
    ''' Loads the same full view_stok DataSet as tasarla, applies the saved label layout and opens
    ''' the preview. Any failure, including one from sorgula1, ends up on the label.
    ''' </summary>
    Private Sub btnrapor_Click(sender As Object, e As EventArgs) Handles btnrapor.Click
        Try
            Dim da As New SqlDataAdapter(sorgula1, vtb.CreateConnectionFromSettings())
            Dim ds As New DataSet
            da.Fill(ds)

            Dim fsr As New FastReport.Report
            fsr.RegisterData(ds)
            ' The label layout is read from the raporlar folder beside the program. A missing file throws here, and
            ' the Catch shows the message.
            fsr.Load(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "raporlar", "barkodlazer.frx"))

            fsr.AutoFillDataSet = True
            fsr.Show()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

End Class
