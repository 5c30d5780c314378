' Edits one header row in tbl_fis together with its line rows in tbl_stokhareket, and recalculates
' the quantity and amount totals after each change. The add button checks the inputs and saves the
' header first, so that a fis_id exists. It then saves the current line against that id and saves
' the header again, so the header stores the fresh SUM totals, and finally reloads the grid. The
' hidden boxes txt_int_fis_id and txt_int_stokhareket_id hold the edit state: -1 means the next
' save inserts, and any other value means it updates that row. Any change to txt_int_fis_id also
' reloads the grid through its TextChanged handler. Prices in $ or € are converted to TL with
' dolarkuru or eurokuru, which GetRateAsync reads from an XML feed whenever the currency combo
' changes.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Net

Public Class frmhrkstokacilis
    ''' <summary>
    ''' Used only by combodoldur to fill the six combo boxes.
    ''' </summary>
    Dim opr1 As New operator1
    Dim vtb As New veritabani
    ''' <summary>
    ''' dt and dr are shared scratch fields that every query method overwrites, so their contents do
    ''' not outlive the next lookup. For example, temizle calls fisnoolustur, which replaces them.
    ''' </summary>
    Dim dt As DataTable
    Dim dr As DataRow
    Dim girissaat, islemtarihim As String
    Dim uyari As String
    Dim sql As String
    Dim taksitsayisi, stokmiktar, stokid, cariid, ddl_deg As Integer
    Dim fisno As Integer
    Dim birimfiyati, tutari, toplamtutar As Decimal
    Dim a As Integer = 1
    Dim str As String = "%"
    Dim odemetarih As Date
    Dim fisid As Integer = -1
    ''' <summary>
    ''' These stay 0 until GetRateAsync parses a rate for that currency. verikontrol refuses a $ or
    ''' € line while the matching rate is still 0.
    ''' </summary>
    Public dolarkuru As Decimal
    Public eurokuru As Decimal
    ''' <summary>
    ''' Keeps one StockEntryListForm, so that repeated clicks reactivate the same window instead of
    ''' opening new ones.
    ''' </summary>
    Private childForm As StockEntryListForm = Nothing
    ''' <summary>
    ''' Puts the screen back into insert mode: -1 in both id boxes makes the next stokfiskaydet and
    ''' stokfisdetayekle insert new rows, and the voucher number is taken from fisnoolustur.
    ''' </summary>
    Public Sub temizle()
        txt_int_fis_id.Text = -1
        txt_int_stokhareket_id.Text = -1
        txt_nva_fisno.Text = fisnoolustur()
        msk_dat_fistarihi.Text = Now.ToShortDateString
        vtb.tarihduzelt(msk_dat_fistarihi)
        msk_dat_fissaati.Text = Now.ToLongTimeString
        txt_nva_aciklama.Text = ""
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        txt_int_miktar.Text = 1
        txt_mny_tutar.Text = ""
        txt_mny_toplamtutar.Text = ""
        txt_mny_birimfiyat.Text = ""
        txt_int_toplammiktar.Text = ""
        ' A SelectedValue of 0 is what verikontrol treats as "not chosen" for the depot and
        ' section combos.
        ddl_int_birim_id.SelectedValue = 0
        ddl_int_depogiris_id.SelectedValue = 0
        ddl_int_bolum_id.SelectedValue = 0
        txt_nva_stokkodu.Focus()
    End Sub
    Private _dBNull As Boolean
    Private Property DBNull(index As Object) As Boolean
        Get
            Return _dBNull
        End Get
        Set(value As Boolean)
            _dBNull = value
        End Set
    End Property
    ''' <summary>
    ''' Runs a parameterised SELECT on its own connection. SqlDataAdapter.Fill opens and closes that
    ''' connection itself, so the method never opens it explicitly.
    ''' </summary>
    Private Function parametreliTabloyaOku(sorgu As String, ParamArray parametreler As SqlParameter()) As DataTable
        Using con As SqlConnection = vtb.CreateConnectionFromSettings()
            Using cmd As New SqlCommand(sorgu, con)
                cmd.Parameters.AddRange(parametreler)
                Dim tablo As New DataTable
                Using da As New SqlDataAdapter(cmd)
                    da.Fill(tablo)
                End Using
                ' A SqlParameter can belong to only one command's collection at a time, so
                ' clearing the collection frees the passed parameters before the command is
                ' disposed.
                cmd.Parameters.Clear()
                Return tablo
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Inserts the header when txt_int_fis_id is -1 and otherwise updates it. The insert leaves the
    ''' totals out, while the update writes txt_mny_toplamtutar and txt_int_toplammiktar, so those
    ''' boxes must already hold current sums. Errors are not thrown: they appear in lbluyari, and
    ''' callers check lbluyari or the id to stop.
    ''' </summary>
    Public Sub stokfiskaydet()
        Try
            If txt_int_fis_id.Text = -1 Then
                lbluyari.Text = ""
                Dim cmd As New SqlCommand
                cmd.Connection = vtb.CreateConnectionFromSettings()
                ' SCOPE_IDENTITY returns the identity created by this same batch, and
                ' ExecuteScalar reads it as the first column of the first row.
                cmd.CommandText = "set dateformat dmy insert into tbl_fis(fisno,fistarihi,fissaati,depogiris_id,bolum_id,aciklama,fisislemturu_id) values(@fisno,@fistarihi,@fissaati,@depogiris_id,@bolum_id,@aciklama,@fisislemturu_id) select SCOPE_IDENTITY() "
                cmd.Parameters.Add("@fisno", SqlDbType.NVarChar).Value = txt_nva_fisno.Text
                cmd.Parameters.Add("@fistarihi", SqlDbType.Date).Value = msk_dat_fistarihi.Text
                cmd.Parameters.Add("@fissaati", SqlDbType.Time).Value = msk_dat_fissaati.Text
                cmd.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                cmd.Parameters.Add("@bolum_id", SqlDbType.Int).Value = ddl_int_bolum_id.SelectedValue
                cmd.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                cmd.Parameters.Add("@fisislemturu_id", SqlDbType.Int).Value = ddl_int_fisislemturu_id.SelectedValue
                cmd.Connection.Open()
                ' Storing the new id ends insert mode for the header and, through
                ' txt_int_fis_id_TextChanged, reloads the grid for this header.
                txt_int_fis_id.Text = CInt(cmd.ExecuteScalar())
                cmd.Connection.Close()
            Else
                lbluyari.Text = ""
                Dim cmd As New SqlCommand
                cmd.Connection = vtb.CreateConnectionFromSettings()
                cmd.CommandText = "set dateformat dmy update tbl_fis set fisno=@fisno,fistarihi=@fistarihi,fissaati=@fissaati,depogiris_id=@depogiris_id,bolum_id=@bolum_id,aciklama=@aciklama,toplamtutar=@toplamtutar,toplammiktar=@toplammiktar,fisislemturu_id=@fisislemturu_id where fis_id=@fis_id"
                cmd.Parameters.Add("@fisno", SqlDbType.NVarChar).Value = txt_nva_fisno.Text
                cmd.Parameters.Add("@fistarihi", SqlDbType.Date).Value = msk_dat_fistarihi.Text
                cmd.Parameters.Add("@fissaati", SqlDbType.Time).Value = msk_dat_fissaati.Text
                cmd.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                cmd.Parameters.Add("@bolum_id", SqlDbType.Int).Value = ddl_int_bolum_id.SelectedValue
                cmd.Parameters.Add("@aciklama", SqlDbType.Text).Value = txt_nva_aciklama.Text
                ' If either total box is empty or not a number, the conversion fails when the
                ' command runs, and the message ends up in lbluyari.
                cmd.Parameters.Add("@toplamtutar", SqlDbType.Money).Value = txt_mny_toplamtutar.Text
                cmd.Parameters.Add("@toplammiktar", SqlDbType.Int).Value = txt_int_toplammiktar.Text
                cmd.Parameters.Add("@fisislemturu_id", SqlDbType.Int).Value = ddl_int_fisislemturu_id.SelectedValue
                cmd.Parameters.Add("@fis_id", SqlDbType.Int).Value = txt_int_fis_id.Text
                cmd.Connection.Open()
                cmd.ExecuteNonQuery()
                cmd.Connection.Close()
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Saves the current line. It inserts when txt_int_stokhareket_id is -1 and otherwise updates
    ''' that row, then shows the line amount and the header totals summed from the database.
    ''' tlbirimfiyat is the unit price in TL. For example, 10 units at 2,5 $ with dolarkuru 32 give
    ''' a tlbirimfiyat of 80 and a tutar of 800.
    ''' </summary>
    Public Sub stokfisdetayekle()
        Try
            If txt_int_stokhareket_id.Text = -1 Then
                Dim cmd As New SqlCommand
                cmd.Connection = vtb.CreateConnectionFromSettings()
                cmd.CommandText = "insert into tbl_stokhareket(stok_id,depocikis_id,miktar,birimfiyat,parabirimi_id,tlbirimfiyat,hareket_id,tutar,fis_id) values (@stok_id,@depocikis_id,@miktar,@birimfiyat,@parabirimi_id,@tlbirimfiyat,@hareket_id,@tutar,@fis_id)"
                cmd.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                ' The depocikis_id column is filled from the depot combo that the header also uses
                ' for depogiris_id.
                cmd.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                cmd.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                cmd.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                cmd.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue
                ' birimfiyati is a field, so if the currency text is none of the three symbols it
                ' keeps the value from the previous call.
                If ddl_int_parabirimi_id.Text = "$" Then birimfiyati = CDec(txt_mny_birimfiyat.Text) * dolarkuru
                If ddl_int_parabirimi_id.Text = "€" Then birimfiyati = CDec(txt_mny_birimfiyat.Text) * eurokuru
                If ddl_int_parabirimi_id.Text = "₺" Then birimfiyati = txt_mny_birimfiyat.Text
                cmd.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati
                cmd.Parameters.Add("@hareket_id", SqlDbType.Int).Value = ddl_int_hareket_id.SelectedValue
                cmd.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                cmd.Parameters.Add("@fis_id", SqlDbType.Int).Value = txt_int_fis_id.Text
                cmd.Connection.Open()
                cmd.ExecuteNonQuery()
                cmd.Connection.Close()
                ' Shown with two decimals, so 1312,5 becomes "1.312,50" in Turkish.
                txt_mny_tutar.Text = tutarihesapla().ToString("N2")
                ' These sums are read after the insert has run, so they include the new line.
                txt_mny_toplamtutar.Text = toplamtutarhesapla()
                txt_int_toplammiktar.Text = toplammiktarhesapla()
            Else
                lbluyari.Text = ""
                Dim cmd As New SqlCommand
                cmd.Connection = vtb.CreateConnectionFromSettings()
                ' The update leaves hareket_id and fis_id as they were stored.
                cmd.CommandText = "set dateformat dmy update tbl_stokhareket set stok_id=@stok_id,depocikis_id=@depocikis_id,miktar=@miktar,birimfiyat=@birimfiyat,parabirimi_id=@parabirimi_id,tlbirimfiyat=@tlbirimfiyat,tutar=@tutar where stokhareket_id=@stokhareket_id "
                cmd.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
                cmd.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
                cmd.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
                cmd.Parameters.Add("@birimfiyat", SqlDbType.Money).Value = txt_mny_birimfiyat.Text
                cmd.Parameters.Add("@parabirimi_id", SqlDbType.Money).Value = ddl_int_parabirimi_id.SelectedValue
                If ddl_int_parabirimi_id.Text = "$" Then birimfiyati = CDec(txt_mny_birimfiyat.Text) * dolarkuru
                If ddl_int_parabirimi_id.Text = "€" Then birimfiyati = CDec(txt_mny_birimfiyat.Text) * eurokuru
                If ddl_int_parabirimi_id.Text = "₺" Then birimfiyati = txt_mny_birimfiyat.Text
                cmd.Parameters.Add("@tlbirimfiyat", SqlDbType.Money).Value = birimfiyati
                cmd.Parameters.Add("@tutar", SqlDbType.Money).Value = tutarihesapla()
                cmd.Parameters.Add("@stokhareket_id", SqlDbType.Int).Value = txt_int_stokhareket_id.Text
                cmd.Connection.Open()
                cmd.ExecuteNonQuery()
                cmd.Connection.Close()
                txt_mny_tutar.Text = tutarihesapla()
                txt_mny_toplamtutar.Text = toplamtutarhesapla()
                txt_int_toplammiktar.Text = toplammiktarhesapla()
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the grid's current line by its stokhareket_id. When the grid has no current row, the
    ''' lookup throws and the message goes to lbluyari, which btnstokcikar_Click checks before going
    ''' on.
    ''' </summary>
    Public Sub stokfisdetaycikar()
        Try
            lbluyari.Text = ""
            Dim cmd As New SqlCommand
            cmd.Connection = vtb.CreateConnectionFromSettings()
            cmd.CommandText = "delete from tbl_stokhareket where stokhareket_id=@stokhareket_id"
            cmd.Parameters.Add("@stokhareket_id", SqlDbType.Int).Value = dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value
            cmd.Connection.Open()
            cmd.ExecuteNonQuery()
            cmd.Connection.Close()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the grid with this header's lines that have no fatura_id. filtre first holds only
    ''' the extra condition and is then wrapped into the full query, so "where 1=1" lets the
    ''' condition begin with "and".
    ''' </summary>
    Public Sub stokfisdetaygöster()
        Try
            lbluyari.Text = ""
            Dim filtre As String = ""
            filtre = filtre & " and fis_id=@fis_id"
            filtre = "select stokhareket_id,fis_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar from view_stokhareket where 1=1 and fatura_id is NULL " & filtre
            dgv_tbl_stokhareket.DataSource = parametreliTabloyaOku(filtre, New SqlParameter("@fis_id", SqlDbType.Int) With {.Value = txt_int_fis_id.Text})
            dgv_tbl_stokhareket.DataSource = parametreliTabloyaOku(filtre, New SqlParameter("@fis_id", SqlDbType.Int) With {.Value = txt_int_fis_id.Text})

            For Each column As DataGridViewColumn In dgv_tbl_stokhareket.Columns
                ' Any column whose name contains birimfiyat or tutar is shown with two decimals,
                ' Turkish separators and right alignment.
                If column.Name.Contains("birimfiyat") Or column.Name.Contains("tlbirimfiyat") Or column.Name.Contains("tutar") Then
                    column.DefaultCellStyle.Format = "N2"
                    column.DefaultCellStyle.FormatProvider = CultureInfo.GetCultureInfo("tr-TR")
                    column.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Copies the clicked line into the editor and then reloads its header. A real id in
    ''' txt_int_stokhareket_id makes the next add update this line. If the view returns no rows,
    ''' Rows(0) throws and the message appears in lbluyari.
    ''' </summary>
    Public Sub listebilgileriniaktar()
        Try
            ' Skips clicks on the grid's blank new row, whose id cell is Nothing or DBNull.
            If Not (dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value Is Nothing Or IsDBNull(dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value)) Then
                Dim id As Integer = dgv_tbl_stokhareket.CurrentRow.Cells("stokhareket_id").Value
                Dim sql As String = "select * from view_stokhareket where stokhareket_id=" & id
                dt = vtb.oku_tabloya(sql)
                dr = dt.Rows(0)
                For Each row As DataRow In dt.Rows
                    txt_int_stokhareket_id.Text = row("stokhareket_id").ToString
                    ' Setting the stock id fires txt_int_stok_id_TextChanged, which may fill in
                    ' the stock's purchase price. The later assignment from this row's birimfiyat
                    ' replaces that price.
                    txt_int_stok_id.Text = row("stok_id").ToString
                    ddl_int_hareket_id.SelectedValue = row("hareket_id")
                    txt_nva_stokkodu.Text = row("stokkodu")
                    txt_nva_stokadi.Text = row("stokadi")
                    txt_int_miktar.Text = row("miktar")
                    ddl_int_birim_id.SelectedValue = row("birim_id")
                    txt_mny_birimfiyat.Text = row("birimfiyat")
                    txt_mny_tutar.Text = row("tutar")
                    ddl_int_parabirimi_id.SelectedValue = row("parabirimi_id")
                Next
                ' dr still holds the line row here, so the header is fetched by that line's
                ' fis_id.
                sql = "select * from view_fis where fis_id=" & dr("fis_id").ToString
                dt = vtb.oku_tabloya(sql)
                dr = dt.Rows(0)
                For Each db As DataRow In dt.Rows
                    ' If the header id differs from the one shown, this fires the grid reload in
                    ' txt_int_fis_id_TextChanged.
                    txt_int_fis_id.Text = dr("fis_id")
                    ddl_int_fisislemturu_id.SelectedValue = dr("fisislemturu_id")
                    txt_nva_fisno.Text = dr("fisno")
                    msk_dat_fistarihi.Text = dr("fistarihi")
                    vtb.tarihduzelt(msk_dat_fistarihi)
                    ' A nine-character date has a one-digit day, so a leading zero is added to fit
                    ' the ten-character mask.
                    If msk_dat_fistarihi.Text.Length = 9 Then
                        msk_dat_fistarihi.Text = "0" + msk_dat_fistarihi.Text
                    End If
                    ddl_int_depogiris_id.SelectedValue = dr("depogiris_id")
                    ddl_int_bolum_id.SelectedValue = dr("bolum_id")
                    txt_nva_aciklama.Text = dr("aciklama")
                    txt_mny_toplamtutar.Text = dr("toplamtutar")
                    txt_int_toplammiktar.Text = dr("toplammiktar")
                Next
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' Load calls this before anything sets SelectedValue on these combos.
    ''' </summary>
    Public Sub combodoldur()
        opr1.combo_doldur(ddl_int_birim_id, operator1.combotip.birim, 0, 0)
        opr1.combo_doldur(ddl_int_bolum_id, operator1.combotip.bolum, 0, 0)
        opr1.combo_doldur(ddl_int_depogiris_id, operator1.combotip.depo, 0, 0)
        opr1.combo_doldur(ddl_int_fisislemturu_id, operator1.combotip.fisislemturu, 0, 0)
        opr1.combo_doldur(ddl_int_hareket_id, operator1.combotip.hareket, 0, 0)
        opr1.combo_doldur(ddl_int_parabirimi_id, operator1.combotip.parabirimi, 1, 0)
    End Sub
    ''' <summary>
    ''' Returns one more than the largest fisno, read as an integer, among headers with
    ''' fisislemturu_id 4: a maximum of 17 gives 18. When there are no such rows, MAX is NULL and
    ''' the result is 1. If the query fails, the message goes to lbluyari and the function returns
    ''' Nothing.
    ''' </summary>
    Public Function fisnoolustur()
        Try
            Dim fisno As Integer = 0
            Dim sql As String = "select MAX(CONVERT(int,fisno)) AS fisno from tbl_fis where fisislemturu_id=4"
            dt = vtb.oku_tabloya(sql)
            dr = dt.Rows(0)
            ' A DBNull value turns into an empty string through ToString, so this test catches the
            ' NULL maximum.
            If String.IsNullOrEmpty(dr("fisno").ToString) Then
                fisno = fisno + 1
            Else
                For Each row As DataRow In dt.Rows
                    fisno = CInt(row("fisno")) + 1
                Next
            End If
            Return fisno
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Function
    ''' <summary>
    ''' Multiplies quantity by the unit price converted to TL, with empty boxes counted as 0. For
    ''' example, 3 units at 10 € with eurokuru 35 give 1050. CDec reads the text in the current
    ''' culture, and an unknown currency symbol leaves the price unconverted.
    ''' </summary>
    Public Function tutarihesapla() As Decimal

        Dim yeni_miktar As Decimal = 0
        Dim yeni_birimfiyat As Decimal = 0
        If txt_int_miktar.Text <> "" Then
            yeni_miktar = CDec(txt_int_miktar.Text)
        End If
        If txt_mny_birimfiyat.Text <> "" Then
            yeni_birimfiyat = CDec(txt_mny_birimfiyat.Text)
            If ddl_int_parabirimi_id.Text = "$" Then yeni_birimfiyat = CDec(txt_mny_birimfiyat.Text) * dolarkuru
            If ddl_int_parabirimi_id.Text = "€" Then yeni_birimfiyat = CDec(txt_mny_birimfiyat.Text) * eurokuru
            If ddl_int_parabirimi_id.Text = "₺" Then yeni_birimfiyat = txt_mny_birimfiyat.Text
        End If
        ' The result is also kept in the tutari field.
        tutari = yeni_miktar * yeni_birimfiyat
        Return tutari
    End Function
    ''' <summary>
    ''' Sums the saved line amounts of this voucher. With no lines SUM is NULL, and 0 is returned.
    ''' </summary>
    Public Function toplamtutarhesapla() As Decimal
        Dim toplamtutar As Decimal
        sql = "SELECT SUM(tutar) AS ToplamTutar  FROM tbl_stokhareket WHERE fis_id=@fis_id"
        dt = parametreliTabloyaOku(sql, New SqlParameter("@fis_id", SqlDbType.Int) With {.Value = txt_int_fis_id.Text})
        dr = dt.Rows(0)
        If IsDBNull(dr("ToplamTutar")) Then
            toplamtutar = 0
        Else
            ' An aggregate query returns a single row, so this loop assigns once.
            For Each dr In dt.Rows
                toplamtutar = dr("ToplamTutar")
            Next
        End If
        Return toplamtutar
    End Function
    ''' <summary>
    ''' Works like toplamtutarhesapla but sums miktar into an Integer, and returns 0 when the header
    ''' has no lines.
    ''' </summary>
    Public Function toplammiktarhesapla()
        Dim toplammiktar As Integer
        sql = "SELECT SUM(miktar) AS ToplamMiktar  FROM tbl_stokhareket WHERE fis_id=@fis_id"
        dt = parametreliTabloyaOku(sql, New SqlParameter("@fis_id", SqlDbType.Int) With {.Value = txt_int_fis_id.Text})
        dr = dt.Rows(0)
        If IsDBNull(dr("ToplamMiktar")) Then
            toplammiktar = 0
        Else
            For Each dr In dt.Rows
                toplammiktar = dr("ToplamMiktar")
            Next
        End If
        Return toplammiktar
    End Function
    Private Sub btnyeni_Click(sender As Object, e As EventArgs) Handles btnyeni.Click
        temizle()
        lbluyari.Text = ""
    End Sub
    ''' <summary>
    ''' Checks the fields in order, shows a message box for the first one that fails, and returns
    ''' True only when every check passes. On any failure the function ends without a value, which
    ''' the caller's "= True" test does not accept. The text "  .  ." is the date mask when nothing
    ''' has been entered.
    ''' </summary>
    Public Function verikontrol()
        lbluyari.Text = ""
        Dim cevap As Boolean
        cevap = False
        Dim uyari As String = ""
        If msk_dat_fistarihi.Text = "  .  ." Then
            MessageBox.Show("Fiş Tarihini Seçiniz")
        ElseIf txt_nva_fisno.Text = "" Then
            MessageBox.Show("Fiş Noyu giriniz")
        ElseIf ddl_int_depogiris_id.SelectedValue = 0 Then
            MessageBox.Show("Depo seçiniz")
        ElseIf ddl_int_bolum_id.SelectedValue = 0 Then
            MessageBox.Show("Bölüm seçiniz")
        ElseIf txt_int_stok_id.Text = "" Then
            MessageBox.Show("Stok Seçiniz")
        ElseIf txt_int_miktar.Text = "" Then
            MessageBox.Show("Miktarı giriniz")
        ElseIf txt_mny_birimfiyat.Text = "" Then
            MessageBox.Show("Birim fiyatı giriniz")
        ElseIf (ddl_int_parabirimi_id.Text = "$" And dolarkuru = 0) Or (ddl_int_parabirimi_id.Text = "€" And eurokuru = 0) Then
            MessageBox.Show("Kur bulunamadı")
        Else
            If ddl_int_bolum_id.Text <> "" And ddl_int_depogiris_id.Text <> "" And txt_int_stok_id.Text <> "" And txt_int_miktar.Text <> "" And txt_mny_birimfiyat.Text <> "" Then
                cevap = True
                Return cevap
            End If
        End If
    End Function
    ''' <summary>
    ''' The order matters. The header is saved first so the line has a fis_id, and the run stops if
    ''' that insert did not produce an id. When an existing line was edited and an error was shown,
    ''' the run also stops. Otherwise the line box goes back to -1 for the next entry, and the
    ''' second header save, now an update, stores the totals that stokfisdetayekle just put in the
    ''' boxes.
    ''' </summary>
    Private Sub btnstokekle_Click(sender As Object, e As EventArgs) Handles btnstokekle.Click
        If verikontrol() = True Then
            stokfiskaydet()
            If txt_int_fis_id.Text = -1 Then Exit Sub
            stokfisdetayekle()
            If txt_int_stokhareket_id.Text <> -1 And lbluyari.Text <> "" Then Exit Sub
            txt_int_stokhareket_id.Text = -1
            stokfiskaydet()
            stokfisdetaygöster()
            ' Asks the list form to refresh its headers so the new totals appear there as well.
            frmlststokfisleri.baslikgoster()
        End If
    End Sub
    ''' <summary>
    ''' Refreshes the quantity total, the line amount and the amount total.
    ''' </summary>
    Public Sub fisaltbasliklariguncelle()
        txt_int_toplammiktar.Text = toplammiktarhesapla()
        txt_mny_tutar.Text = tutarihesapla()
        txt_mny_toplamtutar.Text = toplamtutarhesapla()
    End Sub
    Private Sub dgv_tbl_stokhareket_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_stokhareket.CellClick
        listebilgileriniaktar()
    End Sub
    ''' <summary>
    ''' Deletes the line and, unless an error was shown, refreshes the totals, returns to insert
    ''' mode and saves the header so it stores the reduced totals, then reloads the grid.
    ''' </summary>
    Private Sub btnstokcikar_Click(sender As Object, e As EventArgs) Handles btnstokcikar.Click
        stokfisdetaycikar()
        If lbluyari.Text <> "" Then Exit Sub
        fisaltbasliklariguncelle()
        txt_int_stokhareket_id.Text = -1
        stokfiskaydet()
        stokfisdetaygöster()
        frmlststokfisleri.baslikgoster()
    End Sub
    ''' <summary>
    ''' Fills the combos when the form loads, and shows any failure in lbluyari.
    ''' </summary>
    Private Sub frmstokgiris_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            combodoldur()
            lbluyari.Text = ""
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString
        End Try
    End Sub
    ''' <summary>
    ''' Opens the stock picker, or brings back the one already open, with secim set to "stokacilis".
    ''' It also clears the current stock fields, so a new pick fills them again through
    ''' txt_int_stok_id_TextChanged.
    ''' </summary>
    Private Sub btnmalzemekartiac_Click(sender As Object, e As EventArgs) Handles btnmalzemekartiac.Click
        If childForm Is Nothing OrElse childForm.IsDisposed Then
            childForm = New StockEntryListForm
            childForm.secim.Text = "stokacilis"
            childForm.Show()
        Else
            If childForm.WindowState = FormWindowState.Minimized Then
                childForm.WindowState = FormWindowState.Normal
            End If
            childForm.BringToFront()
            childForm.Focus()
        End If
        txt_int_stok_id.Text = ""
        txt_int_stok_id.Text = ""
        txt_nva_barkod.Text = ""
        txt_nva_stokkodu.Text = ""
        txt_nva_stokadi.Text = ""
        txt_int_miktar.Text = 1
        ddl_int_birim_id.SelectedValue = 0
        ' The unit price is reset to 0 rather than blank, so verikontrol's empty-price check
        ' passes until a stock is picked.
        txt_mny_birimfiyat.Text = 0
        txt_mny_tutar.Text = ""
    End Sub
    ''' <summary>
    ''' Opens the date picker modally, with a secim value that names this form's date field.
    ''' </summary>
    Private Sub btnfaturatarihsec_Click(sender As Object, e As EventArgs) Handles btnfaturatarihsec.Click
        DateTimeForm.secim.Text = "stokacilisfistarihi"
        DateTimeForm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Fills in the next free voucher number from fisnoolustur.
    ''' </summary>
    Private Sub btnfaturaolustur_Click(sender As Object, e As EventArgs) Handles btnfaturaolustur.Click
        txt_nva_fisno.Text = fisnoolustur()
    End Sub
    ''' <summary>
    ''' Looks up the stock by barcode and sets its id, which fires txt_int_stok_id_TextChanged to
    ''' fill the other stock fields. When nothing matches, Rows(0) throws and the id box is cleared.
    ''' When that handler writes the same barcode back, the text does not change, so this handler
    ''' does not run again.
    ''' </summary>
    Private Sub txt_nva_barkod_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_barkod.TextChanged
        Try
            Dim stoksql As String = "select * from view_stok where barkod=@barkod"
            dt = parametreliTabloyaOku(stoksql, New SqlParameter("@barkod", SqlDbType.NVarChar) With {.Value = txt_nva_barkod.Text})
            dr = dt.Rows(0)
            If dr("stok_id") IsNot Nothing Then
                For Each dr In dt.Rows
                    txt_int_stok_id.Text = dr("stok_id")
                Next
            End If
        Catch ex As Exception
            txt_int_stok_id.Text = ""
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the grid whenever the header id changes, including to -1. Errors here, such as a
    ''' blank id, are swallowed without a message.
    ''' </summary>
    Private Sub txt_int_fis_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_fis_id.TextChanged
        Try
            Dim sql As String = "select  stokhareket_id,fis_id,stok_id,birim_id,stokkodu,stokadi,miktar,birim,birimfiyat,parabirimi_id,parabirimi,tlbirimfiyat,tutar from view_stokhareket where fis_id=@fis_id"
            dgv_tbl_stokhareket.DataSource = parametreliTabloyaOku(sql, New SqlParameter("@fis_id", SqlDbType.Int) With {.Value = txt_int_fis_id.Text})
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Fills the barcode, code, name and unit of the chosen stock. With fisislemturu_id 4 it also
    ''' takes the purchase price and its currency. With 0 it blanks the price, and with other values
    ''' it leaves the price as it was. Setting the currency fires the rate download.
    ''' </summary>
    Private Sub txt_int_stok_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stok_id.TextChanged
        Try
            Dim stoksql As String = "select * from view_stok where stok_id=@stok_id"
            dt = parametreliTabloyaOku(stoksql, New SqlParameter("@stok_id", SqlDbType.Int) With {.Value = txt_int_stok_id.Text})
            dr = dt.Rows(0)
            If dr("stok_id") IsNot Nothing Then
                For Each dr In dt.Rows
                    txt_nva_barkod.Text = dr("barkod")
                    txt_nva_stokkodu.Text = dr("stokkodu")
                    txt_nva_stokadi.Text = dr("stokadi")
                    ddl_int_birim_id.SelectedValue = dr("birim_id")
                    Select Case ddl_int_fisislemturu_id.SelectedValue
                        Case 4
                            txt_mny_birimfiyat.Text = dr("alisfiyati")
                            ddl_int_parabirimi_id.SelectedValue = dr("alisparabirimi_id")
                        Case 0
                            txt_mny_birimfiyat.Text = ""
                    End Select
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Refreshes and shows the list form, then closes this form.
    ''' </summary>
    Private Sub btnfisliste_Click(sender As Object, e As EventArgs) Handles btnfisliste.Click
        frmlststokfisleri.baslikgoster()
        frmlststokfisleri.Show()
        Me.Close()
    End Sub
    ''' <summary>
    ''' The Async Sub lets the download run without freezing the form. After the Await, the code
    ''' resumes on the UI thread, so the labels can be set directly.
    ''' </summary>
    Private Async Sub ddl_int_parabirimi_id_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddl_int_parabirimi_id.SelectedIndexChanged
        Await GetRateAsync()
    End Sub
    ''' <summary>
    ''' Maps the currency symbol to USD or EUR and downloads the XML from the ExchangeRatesUrl
    ''' setting. It then reads that currency's ForexSelling value and stores it in dolarkuru or
    ''' eurokuru. TL needs no download. Any failure leaves the previous rate in place.
    ''' </summary>
    Private Async Function GetRateAsync() As Task
        Try
            If ddl_int_parabirimi_id.SelectedItem Is Nothing Then
                lbluyari.Text = "Para birimi seçiniz"
                Return
            End If

            Dim paraBirimi As String = ddl_int_parabirimi_id.Text
            Dim doviz As String = ""

            Select Case paraBirimi
                Case "$"
                    doviz = "USD"
                Case "€"
                    doviz = "EUR"
                Case "₺"
                    lbldoviz.Text = "TL → 1 TL"
                    Return
                Case Else
                    Return
            End Select

            Dim url As String = My.Settings.ExchangeRatesUrl
            Dim xml As String = ""

            Using wc As New WebClient()
                wc.Encoding = System.Text.Encoding.UTF8
                ' With Proxy set to Nothing, WebClient connects directly instead of going through
                ' the system proxy.
                wc.Proxy = Nothing
                wc.Headers.Add("User-Agent", "VB.NET-App")
                xml = Await wc.DownloadStringTaskAsync(url)
            End Using

            If String.IsNullOrWhiteSpace(xml) Then
                lbluyari.Text = "Veri alınamadı"
                Return
            End If

            Dim doc As New Xml.XmlDocument()
            doc.LoadXml(xml)

            ' doviz can only be USD or EUR at this point, so the XPath is built from fixed values.
            Dim nodePath As String = $"//Currency[@Kod='{doviz}']/ForexSelling"
            Dim node As Xml.XmlNode = doc.SelectSingleNode(nodePath)

            ' An empty or missing node leaves the rate unchanged and shows the "Kur bulunamadı"
            ' message.
            If node IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(node.InnerText) Then
                lbldoviz.Text = $"{paraBirimi} → TRY : {node.InnerText.Trim()} TL"
                ' The feed writes decimals with a dot, so the rate is read with the invariant culture.
                If doviz = "USD" Then
                    dolarkuru = Decimal.Parse(node.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                Else
                    eurokuru = Decimal.Parse(node.InnerText.Trim(), Globalization.CultureInfo.InvariantCulture)
                End If
            Else
                lbluyari.Text = "Kur bulunamadı"
            End If
        Catch ex As Exception
            ' Every failure, whether in the download, the XML or the number parsing, ends here
            ' with the same message, and the rates are left unchanged.
            lbluyari.Text = "Bağlantı hatası"
        End Try

    End Function
End Class
