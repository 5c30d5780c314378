Imports System.Data.SqlClient

''' <summary>
''' Shows stock slip headers in a grid and opens a selected or new slip in the form for its type. On
''' load, baslikgoster lists entry, exit and opening slips; the number box re-queries by exact slip
''' number with no type filter. stokhareketeaktar, reached by double-click or btnguncelle, re-reads
''' the header by id, copies it into StockEntryForm, StockExitForm or frmhrkstokacilis, shows that
''' form and closes the list. The three new-slip buttons show an empty form, preset its combos,
''' quantity, number, date and time, and close the list. The query text and result fields are shared
''' and replaced by each call.
''' </summary>
Public Class frmlststokfisleri
    ' The list's columns and order, read both unfiltered and by number.
    Const liste As String = "set dateformat dmy select f.fis_id,f.fisno,f.fistarihi,f.fissaati,t.fisislemturu,c.cariadi,f.toplammiktar,f.toplamtutar,f.toplamkdvtutari,f.geneltoplam,f.fisislemturu_id from tbl_fis f left join sbt_fisislemturu t on t.fisislemturu_id=f.fisislemturu_id left join view_cari c on c.cari_id=f.cari_id"
    ''' <summary>
    ''' Appended after a space by both queries. Newest date comes first, and time orders slips
    ''' within one day.
    ''' </summary>
    Const sira As String = "order by f.fistarihi desc,f.fissaati desc"
    ''' <summary>
    ''' One helper per form. Its oku_tabloya and parametreliOku results are bound directly to the
    ''' grid.
    ''' </summary>
    Dim vtb As New veritabani
    Dim dt As DataTable
    Dim dr As DataRow
    Dim sql As String

    ''' <summary>
    ''' Lists the entry (2), exit (3) and opening (4) slips, newest first by date, then time.
    ''' </summary>
    Public Sub baslikgoster()
        Try
            ' Three types are listed here. The where text has no parameters, so the plain read is
            ' used.
            sql = liste & " where f.fisislemturu_id=2 or f.fisislemturu_id=3 or f.fisislemturu_id=4 " & sira
            dt = vtb.oku_tabloya(sql)
            dgv_tbl_stokfisliste.DataSource = dt
        Catch ex As Exception
            ' The grid keeps its previous rows; only the database message is shown.
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub frmstokfisleri_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        baslikgoster()
    End Sub

    ''' <summary>
    ''' Type 2 opens StockEntryForm, 3 StockExitForm and 4 frmhrkstokacilis. The id is written first,
    ''' so the slip form loads its lines; the combos are set after Show, once they are filled.
    ''' </summary>
    Sub stokhareketeaktar()
        Try
            ' With no rows, CurrentRow is Nothing and this line throws into lbluyari. A null
            ' fis_id takes the empty branch, leaving the list open.
            If dgv_tbl_stokfisliste.CurrentRow.Cells("fis_id").Value Is Nothing Or IsDBNull(dgv_tbl_stokfisliste.CurrentRow.Cells("fis_id").Value) Then
            Else
                Dim id As Integer = dgv_tbl_stokfisliste.CurrentRow.Cells("fis_id").Value
                ' Converted to Integer implicitly from the grid, so the type check needs no
                ' further query.
                Dim islemturu As Integer = dgv_tbl_stokfisliste.CurrentRow.Cells("fisislemturu_id").Value
                ' The grid lacks warehouse, section, payment and discount fields, so the full slip
                ' is re-read by id. A missing row makes Rows(0) throw, and no form opens.
                dt = vtb.parametreliOku("select * from tbl_fis where fis_id=@fis_id", New SqlParameter("@fis_id", SqlDbType.Int) With {.Value = id})
                dr = dt.Rows(0)
                If islemturu = 2 Then
                    StockEntryForm.txt_int_fis_id.Text = id
                    ' Each column goes straight into Text. A DBNull raises a cast error, caught
                    ' below, with the form partly filled and not shown. The time uses ToString, so
                    ' a null time becomes empty instead.
                    StockEntryForm.txt_nva_fisno.Text = dr("fisno")
                    StockEntryForm.msk_dat_fistarihi.Text = dr("fistarihi")
                    vtb.tarihduzelt(StockEntryForm.msk_dat_fistarihi)
                    StockEntryForm.msk_dat_fissaati.Text = dr("fissaati").ToString
                    StockEntryForm.txt_nva_aciklama.Text = dr("aciklama")
                    StockEntryForm.txt_int_toplammiktar.Text = dr("toplammiktar")
                    StockEntryForm.txt_mny_toplamtutar.Text = dr("toplamtutar")
                    StockEntryForm.txt_mny_toplamiskonto.Text = dr("toplamiskonto")
                    StockEntryForm.txt_mny_toplamaratoplam.Text = dr("toplamaratoplam")
                    StockEntryForm.txt_mny_toplamkdvtutari.Text = dr("toplamkdvtutari")
                    StockEntryForm.txt_mny_geneltoplam.Text = dr("geneltoplam")
                    StockEntryForm.Show()
                    StockEntryForm.ddl_int_depogiris_id.SelectedValue = dr("depogiris_id")
                    ' Slips also carry bolum_id, restored after Show together with the warehouse.
                    StockEntryForm.ddl_int_bolum_id.SelectedValue = dr("bolum_id")
                    StockEntryForm.ddl_int_odeme.SelectedValue = dr("odeme_id")
                    StockEntryForm.ddl_int_odemeturu.SelectedValue = dr("odemeturu_id")
                    StockEntryForm.txt_int_cari_id.Text = dr("cari_id")
                    StockEntryForm.ddl_int_fisislemturu_id.SelectedValue = dr("fisislemturu_id")
                    ' Movement and VAT combos get the fixed 2 that btngirisfisi sets, not values
                    ' from the row.
                    StockEntryForm.ddl_int_hareket_id.SelectedValue = 2
                    StockEntryForm.VatIncludedComboBox.SelectedValue = 2
                End If
                If islemturu = 3 Then
                    StockExitForm.txt_int_fis_id.Text = id
                    StockExitForm.txt_nva_fisno.Text = dr("fisno")
                    StockExitForm.msk_dat_fistarihi.Text = dr("fistarihi")
                    vtb.tarihduzelt(StockExitForm.msk_dat_fistarihi)
                    StockExitForm.msk_dat_fissaati.Text = dr("fissaati").ToString
                    StockExitForm.txt_nva_aciklama.Text = dr("aciklama")
                    StockExitForm.txt_int_toplammiktar.Text = dr("toplammiktar")
                    StockExitForm.txt_mny_toplamtutar.Text = dr("toplamtutar")
                    StockExitForm.txt_mny_toplamiskonto.Text = dr("toplamiskonto")
                    StockExitForm.txt_mny_toplamaratoplam.Text = dr("toplamaratoplam")
                    StockExitForm.txt_mny_toplamkdvtutari.Text = dr("toplamkdvtutari")
                    StockExitForm.txt_mny_geneltoplam.Text = dr("geneltoplam")
                    StockExitForm.Show()
                    ' Exit slips restore depocikis_id, use movement 3, and their VAT combo is
                    ' VatInclusiveComboBox.
                    StockExitForm.ddl_int_depocikis_id.SelectedValue = dr("depocikis_id")
                    StockExitForm.ddl_int_bolum_id.SelectedValue = dr("bolum_id")
                    StockExitForm.ddl_int_odeme.SelectedValue = dr("odeme_id")
                    StockExitForm.ddl_int_odemeturu.SelectedValue = dr("odemeturu_id")
                    StockExitForm.txt_int_cari_id.Text = dr("cari_id")
                    StockExitForm.ddl_int_fisislemturu_id.SelectedValue = dr("fisislemturu_id")
                    StockExitForm.ddl_int_hareket_id.SelectedValue = 3
                    StockExitForm.VatInclusiveComboBox.SelectedValue = 2
                End If
                ' Opening slips fill fewer fields: only the quantity and amount totals, with no
                ' discount, VAT, payment or cari_id. The movement is 2, the same as an entry slip.
                If islemturu = 4 Then
                    frmhrkstokacilis.txt_int_fis_id.Text = id
                    frmhrkstokacilis.txt_nva_fisno.Text = dr("fisno")
                    frmhrkstokacilis.msk_dat_fistarihi.Text = dr("fistarihi")
                    vtb.tarihduzelt(frmhrkstokacilis.msk_dat_fistarihi)
                    frmhrkstokacilis.msk_dat_fissaati.Text = dr("fissaati").ToString
                    frmhrkstokacilis.txt_nva_aciklama.Text = dr("aciklama")
                    frmhrkstokacilis.txt_int_toplammiktar.Text = dr("toplammiktar")
                    frmhrkstokacilis.txt_mny_toplamtutar.Text = dr("toplamtutar")
                    frmhrkstokacilis.Show()
                    frmhrkstokacilis.ddl_int_depogiris_id.SelectedValue = dr("depogiris_id")
                    frmhrkstokacilis.ddl_int_bolum_id.SelectedValue = dr("bolum_id")
                    frmhrkstokacilis.ddl_int_fisislemturu_id.SelectedValue = dr("fisislemturu_id")
                    frmhrkstokacilis.ddl_int_hareket_id.SelectedValue = 2
                End If
                ' Reached only without an exception. A row of a type other than 2, 3 or 4 opens
                ' nothing but still closes the list.
                Me.Close()
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Uses CurrentRow, so double-clicking a header cell acts on the selected row.
    ''' </summary>
    Private Sub dgv_tbl_stokfisliste_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_stokfisliste.CellDoubleClick
        stokhareketeaktar()
    End Sub

    Private Sub btnguncelle_Click(sender As Object, e As EventArgs) Handles btnguncelle.Click
        stokhareketeaktar()
    End Sub

    ''' <summary>
    ''' The number must match exactly; an empty box lists every slip.
    ''' </summary>
    Private Sub txt_nva_fisno_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_fisno.TextChanged
        ' Runs on each keystroke. The empty Catch keeps the old grid and shows nothing on error.
        Try
            sql = ""
            Dim prm As New List(Of SqlParameter)
            If Not txt_nva_fisno.Text = "" Then
                sql &= " and f.fisno = @fisno"
                prm.Add(New SqlParameter("@fisno", txt_nva_fisno.Text))
            End If
            ' For the text F7 the query ends "where 1=1 and f.fisno = @fisno order by f.fistarihi
            ' desc,f.fissaati desc". An empty box drops the clause, and no type filter applies
            ' either way.
            sql = liste & " where 1=1" & sql & " " & sira
            dt = vtb.parametreliOku(sql, prm.ToArray())
            dgv_tbl_stokfisliste.DataSource = dt
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btngirisfisi_Click(sender As Object, e As EventArgs) Handles btngirisfisi.Click
        ' Shown before its combos are set, matching the editing path. Type and movement are both
        ' 2, and the payment and VAT combos also start at 2.
        StockEntryForm.Show()
        StockEntryForm.ddl_int_fisislemturu_id.SelectedValue = 2
        StockEntryForm.ddl_int_hareket_id.SelectedValue = 2
        StockEntryForm.ddl_int_odeme.SelectedValue = 2 'odeme tipi secimi varsayilan acik fatura
        StockEntryForm.ddl_int_odemeturu.SelectedValue = 2 'odeme turu secimi varsayilan acik fatura
        StockEntryForm.VatIncludedComboBox.SelectedValue = 2
        StockEntryForm.ddl_int_depogiris_id.SelectedValue = 2
        StockEntryForm.txt_int_miktar.Text = 1
        ' The number comes from the entry form's own fisnoolustur, after Show.
        StockEntryForm.txt_nva_fisno.Text = StockEntryForm.fisnoolustur()
        ' The date comes from Now in the short date format and then passes through tarihduzelt.
        ' Slips have no due or shipment date.
        StockEntryForm.msk_dat_fistarihi.Text = Now.ToShortDateString
        vtb.tarihduzelt(StockEntryForm.msk_dat_fistarihi)
        StockEntryForm.msk_dat_fissaati.Text = Now.ToLongTimeString
        Me.Close()
    End Sub

    Private Sub btncikisfisi_Click(sender As Object, e As EventArgs) Handles btncikisfisi.Click
        StockExitForm.Show()
        StockExitForm.ddl_int_fisislemturu_id.SelectedValue = 3
        StockExitForm.ddl_int_hareket_id.SelectedValue = 3
        StockExitForm.ddl_int_odeme.SelectedValue = 2 'odeme tipi secimi varsayilan acik fatura
        StockExitForm.ddl_int_odemeturu.SelectedValue = 2 'odeme turu secimi varsayilan acik fatura
        StockExitForm.VatInclusiveComboBox.SelectedValue = 2
        ' Exit slips get type and movement 3 and the exit warehouse combo.
        StockExitForm.ddl_int_depocikis_id.SelectedValue = 2
        StockExitForm.txt_int_miktar.Text = 1
        StockExitForm.txt_nva_fisno.Text = StockExitForm.fisnoolustur()
        StockExitForm.msk_dat_fistarihi.Text = Now.ToShortDateString
        vtb.tarihduzelt(StockExitForm.msk_dat_fistarihi)
        StockExitForm.msk_dat_fissaati.Text = Now.ToLongTimeString
        Me.Close()
    End Sub

    Private Sub btnacilisfisi_Click(sender As Object, e As EventArgs) Handles btnacilisfisi.Click
        ' Opening slips get type 4 but movement 2 and an entry warehouse. No payment or VAT combo
        ' is set.
        frmhrkstokacilis.Show()
        frmhrkstokacilis.ddl_int_fisislemturu_id.SelectedValue = 4
        frmhrkstokacilis.ddl_int_hareket_id.SelectedValue = 2
        frmhrkstokacilis.ddl_int_depogiris_id.SelectedValue = 2
        frmhrkstokacilis.txt_int_miktar.Text = 1
        frmhrkstokacilis.txt_nva_fisno.Text = frmhrkstokacilis.fisnoolustur()
        frmhrkstokacilis.msk_dat_fistarihi.Text = Now.ToShortDateString
        vtb.tarihduzelt(frmhrkstokacilis.msk_dat_fistarihi)
        frmhrkstokacilis.msk_dat_fissaati.Text = Now.ToLongTimeString
        Me.Close()
    End Sub
End Class
