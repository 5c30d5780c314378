' Lists return slips of operation types 2 and 3 in a grid, lets the user narrow the list with
' several filter controls, and opens a chosen slip in one of two editing forms picked by its
' operation type. Each filter handler rebuilds the shared sql field from scratch and runs it
' through parametreliOku, while baslikgoster and the numbering and delete routines go through vtb.
' The grid's current row is the shared input for editing, deleting and reporting, since
' stokhareketeaktar, faturabaslikcikar and sorgula each read its iade_id cell. New slips get their
' number from faturanoolustur before the editing form is shown. The report preview and the report
' designer both use the query text that sorgula builds.
Imports System.Data.SqlClient

Imports System.Globalization

Public Class frmlstiade
    Dim opr1 As New operator1
    Dim ddl_deg As Integer
    ''' <summary>
    ''' Written by sorgula from the current grid row; stokhareketeaktar declares its own local id
    ''' instead.
    ''' </summary>
    Dim id As Integer
    ''' <summary>
    ''' Shared row holder that faturanoolustur and stokhareketeaktar overwrite on each call.
    ''' </summary>
    Dim dr As DataRow
    Dim vtb As New veritabani
    ''' <summary>
    ''' Shared result table that every loading method overwrites, so it only holds the latest
    ''' query's rows.
    ''' </summary>
    Dim dt As DataTable
    Dim uyari As String
    ''' <summary>
    ''' Scratch query text; each method that uses it resets or overwrites it before building its
    ''' query, so no value carries over between calls.
    ''' </summary>
    Dim sql As String
    Dim sr As String
    Dim sqlkriter As String = ""
    Dim Str As String = "%"

    ''' <summary>
    ''' Loads the unfiltered list of types 2 and 3, newest date first and newest time within a date;
    ''' on failure the grid keeps its old data and the message goes to lbluyari.
    ''' </summary>
    Sub baslikgoster()
        Try
            sql = "set dateformat dmy select  iade_id,iadeno,iadetarihi,iadesaati,iadeislemturu,depogiris,depocikis,cariadi,toplamaratoplam,toplamkdvtutari,geneltoplam,aciklama,odeme,odeme_id,iadeislemturu_id from view_iade where iadeislemturu_id=2 or  iadeislemturu_id=3 order by iadetarihi desc,iadesaati desc"
            dt = vtb.oku_tabloya(sql)
            dgv_tbl_faturaliste.DataSource = dt
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Runs a parameterised query on a new connection and returns the filled table.
    ''' SqlDataAdapter.Fill opens and closes the connection itself, and the Using blocks dispose the
    ''' command and connection even when Fill throws, which leaves the exception to the caller.
    ''' </summary>
    Private Function parametreliOku(ByVal sorgu As String, ByVal ParamArray parametreler() As SqlParameter) As DataTable
        Dim tablo As New DataTable
        Using baglanti As SqlConnection = vtb.CreateConnectionFromSettings()
            Using komut As New SqlCommand(sorgu, baglanti)
                ' An SqlParameter can belong to only one command's collection at a time, so every
                ' caller builds new parameter objects for each query.
                komut.Parameters.AddRange(parametreler)
                Using da As New SqlDataAdapter(komut)
                    da.Fill(tablo)
                End Using
            End Using
        End Using
        Return tablo
    End Function

    ''' <summary>
    ''' The combos are filled before the first list load, so the filter controls already hold their
    ''' choices when the grid first appears.
    ''' </summary>
    Private Sub frmstokfisleri_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        opr1.combo_doldur(ddl_int_depo_id, operator1.combotip.depo, 0, 0)
        opr1.combo_doldur(ddl_int_iadeislemturu_id, operator1.combotip.iadeislemturu, 0, 0)
        baslikgoster()

    End Sub

    ''' <summary>
    ''' Returns the next slip number for an operation type as the highest existing iadeno of that
    ''' type plus one. CONVERT(int,...) compares the numbers as integers, so stored numbers 9, 12
    ''' and 40 give 41, not 10. With no slip of that type, MAX is NULL and the result is 1.
    ''' </summary>
    Function faturanoolustur(ByVal faturaislemturu_id As Integer)
        Dim sefno As Integer = 0
        Try
            Dim sql As String = "select MAX(CONVERT(int,iadeno)) AS iadeno from tbl_iade where iadeislemturu_id=" & faturaislemturu_id.ToString
            dt = vtb.oku_tabloya(sql)
            dr = dt.Rows(0)
            ' An aggregate without GROUP BY returns exactly one row, so Rows(0) exists even when
            ' no slip of this type exists; the NULL then shows up here as empty text.
            If String.IsNullOrEmpty(dr("iadeno").ToString) Then
                sefno += 1
            Else
                ' The loop body runs once, over that single aggregate row.
                For Each r As DataRow In dt.Rows
                    sefno = CInt(r("iadeno")) + 1
                Next
            End If
            Return sefno
        Catch ex As Exception
            ' On any exception, such as an iadeno that SQL Server cannot convert to int, the
            ' message goes to lbluyari and the function ends without a return value, so callers
            ' get Nothing. The message comparison below does not change that outcome.
            lbluyari.Text = ex.Message.ToString
            If ex.Message = "Nesne başvurusu bir nesnenin örneğine ayarlanmadı." Then
                Exit Function
            End If
        End Try
    End Function

    Private Sub btnduzelt_Click(sender As Object, e As EventArgs) Handles btnduzelt.Click
        stokhareketeaktar()
    End Sub

    ''' <summary>
    ''' Deletes every tbl_stokhareket row linked to the slip in the current grid row, opening and
    ''' closing its own connection; with no current row the cell read throws and its message is
    ''' shown.
    ''' </summary>
    Sub faturadetaylaricikar()
        Try
            lbluyari.Text = ""
            Dim sorgu As New SqlClient.SqlCommand
            sorgu.Connection = vtb.CreateConnectionFromSettings()
            sorgu.CommandText = "delete from tbl_stokhareket where iade_id=@iade_id"
            sorgu.Parameters.Add("@iade_id", SqlDbType.Int).Value = dgv_tbl_faturaliste.CurrentRow.Cells("iade_id").Value
            sorgu.Connection.Open()
            sorgu.ExecuteNonQuery()
            sorgu.Connection.Close()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the current slip from tbl_iade only when tbl_stokhareket holds no row with its
    ''' iade_id. Otherwise it stops with a warning in lbluyari and deletes nothing. The check and
    ''' the delete run as separate statements.
    ''' </summary>
    Sub faturabaslikcikar()
        Try
            ' The id is converted to Integer before it is joined into the SQL text, so only a
            ' number reaches the check query.
            Dim stokhareketid As Integer = dgv_tbl_faturaliste.CurrentRow.Cells("iade_id").Value
            sql = "set dateformat dmy select iade_id from tbl_stokhareket where iade_id=" & stokhareketid.ToString & ""
            dt = vtb.oku_tabloya(sql)
            If dt.Rows.Count > 0 Then
                lbluyari.Text = "Fiş satırında İşlem Görmüş"
                Exit Sub
            End If
            lbluyari.Text = ""
            Dim sorgu As New SqlClient.SqlCommand
            sorgu.Connection = vtb.CreateConnectionFromSettings()
            sorgu.CommandText = "delete from tbl_iade where iade_id=@iade_id"
            sorgu.Parameters.Add("@iade_id", SqlDbType.Int).Value = dgv_tbl_faturaliste.CurrentRow.Cells("iade_id").Value
            sorgu.Connection.Open()
            sorgu.ExecuteNonQuery()
            sorgu.Connection.Close()
        Catch ex As Exception
            ' Any exception, including a missing current row, ends with lbluyari cleared, so the
            ' user sees no message.
            lbluyari.Text = ex.Message
            If Not lbluyari.Text = "" Then
                lbluyari.Text = ""
            End If
        End Try

    End Sub

    ''' <summary>
    ''' The list is reloaded unfiltered after each delete attempt, whether or not a row was removed,
    ''' even though the filter controls keep their contents.
    ''' </summary>
    Private Sub btnsil_Click(sender As Object, e As EventArgs) Handles btnsil.Click
        Try
            faturabaslikcikar()
            baslikgoster()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Opens the slip in the current grid row for editing. It rereads the full tbl_iade row by id,
    ''' then copies its fields into frmhrkiadealistan for type 2 or frmhrkiadesatistan for type 3.
    ''' Other types do nothing after the read. A NULL in a column copied without ToString makes the
    ''' cast throw, and the message goes to lbluyari.
    ''' </summary>
    Sub stokhareketeaktar()
        Try
            ' An empty or NULL id cell skips the whole method.
            If dgv_tbl_faturaliste.CurrentRow.Cells("iade_id").Value Is Nothing Or IsDBNull(dgv_tbl_faturaliste.CurrentRow.Cells("iade_id").Value) Then
            Else
                Dim id As Integer = dgv_tbl_faturaliste.CurrentRow.Cells("iade_id").Value
                Dim islemturu As Integer = dgv_tbl_faturaliste.CurrentRow.Cells("iadeislemturu_id").Value
                ' The list query does not select vadetarihi, toplammiktar, toplamtutar,
                ' toplamiskonto, cari_id or the depot and payment-type ids, so the base table row
                ' is read instead.
                sql = "select * from tbl_iade where iade_id=" & id.ToString
                dt = vtb.oku_tabloya(sql)
                ' If no tbl_iade row has this id, Rows(0) throws and the message is shown.
                dr = dt.Rows(0)
                If islemturu = 2 Then
                    frmhrkiadealistan.txt_int_iade_id.Text = id
                    frmhrkiadealistan.txt_nva_faturano.Text = dr("iadeno")
                    frmhrkiadealistan.msk_dat_faturatarihi.Text = dr("iadetarihi")
                    vtb.tarihduzelt(frmhrkiadealistan.msk_dat_faturatarihi)
                    frmhrkiadealistan.msk_dat_vadetarihi.Text = dr("vadetarihi")
                    vtb.tarihduzelt(frmhrkiadealistan.msk_dat_vadetarihi)
                    frmhrkiadealistan.msk_dat_faturasaati.Text = dr("iadesaati").ToString
                    frmhrkiadealistan.txt_nva_aciklama.Text = dr("aciklama")
                    frmhrkiadealistan.txt_int_toplammiktar.Text = dr("toplammiktar")
                    frmhrkiadealistan.txt_mny_toplamtutar.Text = dr("toplamtutar")
                    frmhrkiadealistan.txt_mny_toplamiskonto.Text = dr("toplamiskonto")
                    frmhrkiadealistan.txt_mny_toplamaratoplam.Text = dr("toplamaratoplam")
                    frmhrkiadealistan.txt_mny_toplamkdvtutari.Text = dr("toplamkdvtutari")
                    frmhrkiadealistan.txt_mny_geneltoplam.Text = dr("geneltoplam")
                    ' This list is closed before the editing form opens. The lines after Close
                    ' still run, because Close does not end the current method.
                    Me.Close()
                    frmhrkiadealistan.Show()
                    ' The combo selections are set after Show, which raises the target form's Load
                    ' event the first time it is shown, so they are assigned after that handler
                    ' has run.
                    frmhrkiadealistan.ddl_int_depocikis_id.SelectedValue = dr("depocikis_id")
                    frmhrkiadealistan.ddl_int_odeme.SelectedValue = dr("odeme_id")
                    frmhrkiadealistan.ddl_int_odemeturu.SelectedValue = dr("odemeturu_id")
                    frmhrkiadealistan.txt_int_cari_id.Text = dr("cari_id")
                    frmhrkiadealistan.ddl_int_faturaislemturu_id.SelectedValue = dr("iadeislemturu_id")
                    frmhrkiadealistan.ddl_int_hareket_id.SelectedValue = 3
                    frmhrkiadealistan.VatInclusionComboBox.SelectedValue = 2
                End If
                ' Mirrors the type 2 branch but targets frmhrkiadesatistan. It sets depogiris_id
                ' instead of depocikis_id and hareket 2 instead of 3, and uses
                ' ddl_int_kdvdahilharic_id where type 2 uses VatInclusionComboBox.
                If islemturu = 3 Then
                    frmhrkiadesatistan.txt_int_iade_id.Text = id
                    frmhrkiadesatistan.txt_nva_faturano.Text = dr("iadeno")
                    frmhrkiadesatistan.msk_dat_faturatarihi.Text = dr("iadetarihi")
                    vtb.tarihduzelt(frmhrkiadesatistan.msk_dat_faturatarihi)
                    frmhrkiadesatistan.msk_dat_vadetarihi.Text = dr("vadetarihi")
                    vtb.tarihduzelt(frmhrkiadesatistan.msk_dat_vadetarihi)
                    frmhrkiadesatistan.msk_dat_faturasaati.Text = dr("iadesaati").ToString
                    frmhrkiadesatistan.txt_nva_aciklama.Text = dr("aciklama")
                    frmhrkiadesatistan.txt_int_toplammiktar.Text = dr("toplammiktar")
                    frmhrkiadesatistan.txt_mny_toplamtutar.Text = dr("toplamtutar")
                    frmhrkiadesatistan.txt_mny_toplamiskonto.Text = dr("toplamiskonto")
                    frmhrkiadesatistan.txt_mny_toplamaratoplam.Text = dr("toplamaratoplam")
                    frmhrkiadesatistan.txt_mny_toplamkdvtutari.Text = dr("toplamkdvtutari")
                    frmhrkiadesatistan.txt_mny_geneltoplam.Text = dr("geneltoplam")
                    Me.Close()
                    frmhrkiadesatistan.Show()
                    frmhrkiadesatistan.ddl_int_depogiris_id.SelectedValue = dr("depogiris_id")
                    frmhrkiadesatistan.ddl_int_odeme.SelectedValue = dr("odeme_id")
                    frmhrkiadesatistan.ddl_int_odemeturu.SelectedValue = dr("odemeturu_id")
                    frmhrkiadesatistan.txt_int_cari_id.Text = dr("cari_id")
                    frmhrkiadesatistan.ddl_int_faturaislemturu_id.SelectedValue = dr("iadeislemturu_id")
                    frmhrkiadesatistan.ddl_int_hareket_id.SelectedValue = 2
                    frmhrkiadesatistan.ddl_int_kdvdahilharic_id.SelectedValue = 2
                End If
            End If

        Catch ex As Exception

            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Shows type 2 and 3 slips that have at least one stock line whose stokadi starts with the
    ''' typed text. With the % appended, "ab" matches "abc". An empty box lists both types
    ''' unfiltered, and any error leaves the grid as it was.
    ''' </summary>
    Private Sub txt_nva_malzemeadi_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_malzemeadi.TextChanged
        Try
            sql = ""
            Dim joker As String = "%"
            Dim prm As New List(Of SqlParameter)
            If Not txt_nva_malzemeadi.Text = "" Then
                sql &= " and view_iade.iade_id in (select view_stokhareket.iade_id from view_stokhareket where stokadi like @stokadi)"
                prm.Add(New SqlParameter("@stokadi", txt_nva_malzemeadi.Text & joker))
            End If
            ' The condition is placed on both sides of the OR. Because AND binds tighter than OR,
            ' the WHERE reads (type 2 and condition) or (type 3 and condition); with an empty box
            ' it is just type 2 or type 3. @stokadi appears twice in the text but is added once,
            ' which SQL Server accepts.
            sql = sql & " or iadeislemturu_id=3 " & sql
            sql = "set dateformat dmy select iade_id,iadeno,iadetarihi,iadesaati,iadeislemturu,depogiris,depocikis,cariadi,toplamaratoplam,toplamkdvtutari,geneltoplam,aciklama,odeme,odeme_id,iadeislemturu_id from view_iade where 1=1 and iadeislemturu_id=2" & sql & " order by iadetarihi desc,iadesaati desc"
            dt = parametreliOku(sql, prm.ToArray())
            dgv_tbl_faturaliste.DataSource = dt
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnfaturatarihsec_Click(sender As Object, e As EventArgs) Handles btnfaturatarihsec.Click
        DateTimeForm.secim.Text = "iadelistesiiadetarihi"
        DateTimeForm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Filters by the depot name shown in the combo (its Text, not SelectedValue), compared against
    ''' both the depocikis and depogiris columns.
    ''' </summary>
    Private Sub ddl_int_depo_id_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddl_int_depo_id.SelectedIndexChanged
        Try
            sql = ""
            Dim prm As New List(Of SqlParameter)
            If Not ddl_int_depo_id.Text = "" Then
                sql = sql & " and depocikis=@depo"
                prm.Add(New SqlParameter("@depo", ddl_int_depo_id.Text))
            End If
            If Not ddl_int_depo_id.Text = "" Then
                sql = sql & " or depogiris=@depo"
            End If
            ' With a depot chosen, the WHERE becomes 1=1 and type 2 and depocikis=@depo or
            ' depogiris=@depo or type 3 and depocikis=@depo or depogiris=@depo. By AND-before-OR
            ' precedence, that returns type 2 or type 3 slips leaving the depot plus a slip of any
            ' type entering it. With empty text it is type 2 or type 3.
            sql = sql & " or  iadeislemturu_id=3 " & sql
            sql = "set dateformat dmy select iade_id,iadeno,iadetarihi,iadesaati,iadeislemturu,depogiris,depocikis,cariadi,toplamaratoplam,toplamkdvtutari,geneltoplam,aciklama,odeme,odeme_id,iadeislemturu_id from view_iade where 1=1 and iadeislemturu_id=2" & sql & " order by iadetarihi desc,iadesaati desc"
            dt = parametreliOku(sql, prm.ToArray())
            dgv_tbl_faturaliste.DataSource = dt
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Prefix match on cariadi, using the same two-sided OR layout as the material filter, so types
    ''' 2 and 3 are each narrowed by the name.
    ''' </summary>
    Private Sub txt_nva_firmaadi_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_firmaadi.TextChanged
        Try
            sql = ""
            Dim joker As String = "%"
            Dim prm As New List(Of SqlParameter)
            If Not txt_nva_firmaadi.Text = "" Then
                sql &= " and cariadi like @cariadi"
                prm.Add(New SqlParameter("@cariadi", txt_nva_firmaadi.Text & joker))
            End If
            sql = sql & " or  iadeislemturu_id=3 " & sql
            sql = "set dateformat dmy select iade_id,iadeno,iadetarihi,iadesaati,iadeislemturu,depogiris,depocikis,cariadi,toplamaratoplam,toplamkdvtutari,geneltoplam,aciklama,odeme,odeme_id,iadeislemturu_id from view_iade where 1=1 and iadeislemturu_id=2" & sql & " order by iadetarihi desc,iadesaati desc"
            dt = parametreliOku(sql, prm.ToArray())
            dgv_tbl_faturaliste.DataSource = dt
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmhrkiadesatistan as a new type 3 slip with fixed default selections, quantity 1, the
    ''' next type 3 number and the current date and time, then closes this list. If faturanoolustur
    ''' yields Nothing, the number box is left empty.
    ''' </summary>
    Private Sub btnalisfaturasi_Click(sender As Object, e As EventArgs) Handles btnalisfaturasi.Click
        frmhrkiadesatistan.Show()
        frmhrkiadesatistan.ddl_int_faturaislemturu_id.SelectedValue = 3
        frmhrkiadesatistan.ddl_int_hareket_id.SelectedValue = 2
        frmhrkiadesatistan.ddl_int_odeme.SelectedValue = 2 'odeme tipi secimi varsayilan acik fatura
        frmhrkiadesatistan.ddl_int_odemeturu.SelectedValue = 2 'odeme turu secimi varsayilan acik fatura
        frmhrkiadesatistan.ddl_int_kdvdahilharic_id.SelectedValue = 2
        frmhrkiadesatistan.ddl_int_depogiris_id.SelectedValue = 2
        frmhrkiadesatistan.txt_int_miktar.Text = 1
        frmhrkiadesatistan.txt_nva_faturano.Text = faturanoolustur(3)
        ' Date and time text follow the current culture's formats before tarihduzelt receives the
        ' masked boxes.
        frmhrkiadesatistan.msk_dat_faturatarihi.Text = Now.ToShortDateString
        frmhrkiadesatistan.msk_dat_faturasaati.Text = Now.ToLongTimeString
        frmhrkiadesatistan.msk_dat_vadetarihi.Text = Now.ToShortDateString
        vtb.tarihduzelt(frmhrkiadesatistan.msk_dat_faturatarihi)
        vtb.tarihduzelt(frmhrkiadesatistan.msk_dat_vadetarihi)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Type 2 counterpart that opens frmhrkiadealistan; unlike the type 3 button, it leaves this
    ''' list open.
    ''' </summary>
    Private Sub btnsatisfaturasi_Click(sender As Object, e As EventArgs) Handles btnsatisfaturasi.Click
        frmhrkiadealistan.Show()
        frmhrkiadealistan.ddl_int_faturaislemturu_id.SelectedValue = 2
        frmhrkiadealistan.ddl_int_hareket_id.SelectedValue = 3
        frmhrkiadealistan.ddl_int_odeme.SelectedValue = 2 'odeme tipi secimi varsayilan acik fatura
        frmhrkiadealistan.VatInclusionComboBox.SelectedValue = 2
        frmhrkiadealistan.ddl_int_depocikis_id.SelectedValue = 2
        frmhrkiadealistan.txt_int_miktar.Text = 1
        frmhrkiadealistan.ddl_int_odemeturu.SelectedValue = 2 'odeme turu secimi varsayilan acik fatura
        frmhrkiadealistan.txt_nva_faturano.Text = faturanoolustur(2)
        frmhrkiadealistan.msk_dat_faturatarihi.Text = Now.ToShortDateString
        frmhrkiadealistan.msk_dat_faturasaati.Text = Now.ToLongTimeString
        frmhrkiadealistan.msk_dat_vadetarihi.Text = Now.ToShortDateString
        vtb.tarihduzelt(frmhrkiadealistan.msk_dat_faturatarihi)
        vtb.tarihduzelt(frmhrkiadealistan.msk_dat_vadetarihi)
    End Sub
    ''' <summary>
    ''' Fills a DataSet from the sorgula query for the current slip, registers it with a new
    ''' FastReport report and opens the report designer on that data. Any failure ends with no
    ''' message.
    ''' </summary>
    Sub tasarla()
        Try
            Dim da As SqlDataAdapter
            Dim ds As DataSet
            da = New SqlDataAdapter(sorgula(), vtb.CreateConnectionFromSettings())
            ds = New DataSet
            da.Fill(ds)
            Dim rapor As New FastReport.Report
            rapor.RegisterData(ds)
            rapor.Design()
        Catch ex As Exception

        End Try
    End Sub


    Private Sub dgv_tbl_faturaliste_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_faturaliste.CellDoubleClick
        stokhareketeaktar()
    End Sub

    ''' <summary>
    ''' Filters by the date typed into the mask, using the same two-sided OR layout as the other
    ''' filters.
    ''' </summary>
    Private Sub msk_dat_faturatarihi_TextChanged(sender As Object, e As EventArgs) Handles msk_dat_faturatarihi.TextChanged
        Try
            sql = ""
            Dim prm As New List(Of SqlParameter)
            ' A mask holding only its literals, "  .  .", counts as empty and adds no date
            ' condition.
            If Not msk_dat_faturatarihi.Text = "  .  ." Then
                sql &= " and iadetarihi=@iadetarihi"
                ' The text goes in as a string parameter; set dateformat dmy makes SQL Server read
                ' it day first, then month, when comparing with iadetarihi.
                prm.Add(New SqlParameter("@iadetarihi", msk_dat_faturatarihi.Text))
            End If
            sql = sql & " or  iadeislemturu_id=3 " & sql
            sql = "set dateformat dmy select iade_id,iadeno,iadetarihi,iadesaati,iadeislemturu,depogiris,depocikis,cariadi,toplamaratoplam,toplamkdvtutari,geneltoplam,aciklama,odeme,odeme_id,iadeislemturu_id from view_iade where 1=1 and iadeislemturu_id=2" & sql & " order by iadetarihi desc,iadesaati desc"
            dt = parametreliOku(sql, prm.ToArray())
            dgv_tbl_faturaliste.DataSource = dt
        Catch ex As Exception

        End Try
    End Sub

    Private Sub msk_dat_faturatarihi_MaskInputRejected(sender As Object, e As MaskInputRejectedEventArgs) Handles msk_dat_faturatarihi.MaskInputRejected

    End Sub

    Private Sub grbislem_Enter(sender As Object, e As EventArgs) Handles grbislem.Enter

    End Sub

    Private Sub dgv_tbl_faturaliste_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_faturaliste.CellContentClick

    End Sub

    ''' <summary>
    ''' Exact match on iadeno with no type restriction, so slips of any type can appear, and "4"
    ''' does not find "41".
    ''' </summary>
    Private Sub txt_nva_iadeno_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_iadeno.TextChanged
        Try
            sql = ""
            Dim joker As String = "%"
            Dim prm As New List(Of SqlParameter)
            If Not txt_nva_iadeno.Text = "" Then
                sql &= " and iadeno = @iadeno"
                prm.Add(New SqlParameter("@iadeno", txt_nva_iadeno.Text))
            End If
            sql = "set dateformat dmy select iade_id,iadeno,iadetarihi,iadesaati,iadeislemturu,depogiris,depocikis,cariadi,toplamaratoplam,toplamkdvtutari,geneltoplam,aciklama,odeme,odeme_id,iadeislemturu_id from view_iade where 1=1" & sql & " order by iadetarihi desc,iadesaati desc"
            dt = parametreliOku(sql, prm.ToArray())
            dgv_tbl_faturaliste.DataSource = dt
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Compares the combo's displayed text with the iadeislemturu name column and adds no type 2/3
    ''' limit; empty text lists every slip in view_iade.
    ''' </summary>
    Private Sub ddl_int_iadeislemturu_id_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddl_int_iadeislemturu_id.SelectedIndexChanged
        Try
            sql = ""
            Dim prm As New List(Of SqlParameter)

            If Not ddl_int_iadeislemturu_id.Text = "" Then
                sql = sql & " and iadeislemturu=@iadeislemturu"
                prm.Add(New SqlParameter("@iadeislemturu", ddl_int_iadeislemturu_id.Text))
            End If
            sql = "set dateformat dmy select iade_id,iadeno,iadetarihi,iadesaati,iadeislemturu,depogiris,depocikis,cariadi,toplamaratoplam,toplamkdvtutari,geneltoplam,aciklama,odeme,odeme_id,iadeislemturu_id from view_iade where 1=1" & sql & " order by iadetarihi desc,iadesaati desc"
            dt = parametreliOku(sql, prm.ToArray())
            dgv_tbl_faturaliste.DataSource = dt
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Resets all six filter controls. Each change can raise that control's filter handler, so the
    ''' grid ends up showing whichever of those queries ran last.
    ''' </summary>
    Private Sub btntemizle_Click(sender As Object, e As EventArgs) Handles btntemizle.Click
        txt_nva_iadeno.Text = ""
        txt_nva_firmaadi.Text = ""
        txt_nva_malzemeadi.Text = ""
        ' Setting the mask to its literals alone matches the empty test in the date filter.
        msk_dat_faturatarihi.Text = "  .  ."
        ddl_int_iadeislemturu_id.SelectedValue = 0
        ddl_int_depo_id.SelectedValue = 0
        txt_nva_iadeno.Focus()
    End Sub

    ''' <summary>
    ''' Shows the three money columns in Turkish number format with the lira sign, so 1234.5 becomes
    ''' 1.234,50 ₺. Contains matches any column whose name includes one of these names. NULL or
    ''' non-numeric values keep the grid's default formatting, because IsNumeric is false for
    ''' DBNull.
    ''' </summary>
    Private Sub dgv_tbl_faturaliste_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgv_tbl_faturaliste.CellFormatting
        Dim columnName As String = dgv_tbl_faturaliste.Columns(e.ColumnIndex).Name
        If columnName.Contains("toplamaratoplam") Or
       columnName.Contains("toplamkdvtutari") Or
       columnName.Contains("geneltoplam") Then

            If e.Value IsNot Nothing AndAlso IsNumeric(e.Value) Then
                Dim tr As New CultureInfo("tr-TR")
                Dim amount As Decimal = Convert.ToDecimal(e.Value)
                e.Value = amount.ToString("#,##0.00", tr) & " ₺"

                ' FormattingApplied marks the value as final, so the grid does not format it
                ' again.
                e.FormattingApplied = True
            End If
        End If

    End Sub
    ''' <summary>
    ''' Builds the report query for the current slip from view_iaderapor and stores the id in the
    ''' class field. The id passes through an Integer before it is joined into the text. With no
    ''' current row, the exception is swallowed and the function returns Nothing.
    ''' </summary>
    Public Function sorgula()
        Dim raporsorgu As String

        Try
            id = dgv_tbl_faturaliste.CurrentRow.Cells("iade_id").Value

            sql = ""
            sql &= "set dateformat dmy select * from view_iaderapor" &
                    " where iade_id=" & id

            raporsorgu = (sql)
            Return raporsorgu
        Catch ex As Exception

        End Try
    End Function
    Private Sub btntasarla_Click(sender As Object, e As EventArgs) Handles btntasarla.Click
        tasarla()
    End Sub

    ''' <summary>
    ''' Loads the current slip's report rows, then the iade.frx layout from the raporlar folder
    ''' under the application's base directory, and shows the report. A query failure or a missing
    ''' layout file puts its message in lbluyari.
    ''' </summary>
    Private Sub btnrapor_Click(sender As Object, e As EventArgs) Handles btnrapor.Click
        Try
            Dim da As SqlDataAdapter
            Dim ds As DataSet
            da = New SqlDataAdapter(sorgula(), vtb.CreateConnectionFromSettings())
            ds = New DataSet
            da.Fill(ds)
            Dim rapor As New FastReport.Report
            rapor.RegisterData(ds)
            rapor.Load(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "raporlar", "iade.frx"))
            rapor.AutoFillDataSet = True
            rapor.Show()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub


End Class
