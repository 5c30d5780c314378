Imports System.Data.SqlClient

''' <summary>
''' Shows invoice headers in a grid and hands a chosen one, or a new one, to the matching invoice
''' form. On load, baslikgoster fills the grid with purchase and sales rows; typing in the number
''' box re-queries by exact number with no type filter. A double-click or btnduzelt sends the
''' current row through stokhareketeaktar, which re-reads the full header by id, copies it into
''' PurchaseInvoiceForm or SalesInvoiceForm, shows that form and closes this list. The three
''' new-invoice buttons instead show an empty form, preset its combos, quantity, number, dates and
''' time, and close the list. The query text and result fields are shared by these methods and
''' overwritten on each call.
''' </summary>
Public Class frmlstfaturaliste
    ' The list's columns and order, read both unfiltered and by number.
    Const liste As String = "set dateformat dmy select f.fatura_id,f.faturano,f.faturatarihi,f.faturasaati,t.faturaislemturu,c.cariadi,f.toplamaratoplam,f.toplamkdvtutari,f.geneltoplam,f.faturaislemturu_id from tbl_fatura f left join sbt_faturaislemturu t on t.faturaislemturu_id=f.faturaislemturu_id left join view_cari c on c.cari_id=f.cari_id"
    ''' <summary>
    ''' Starts without a space, so every caller puts one before it. Newest date comes first and time
    ''' orders invoices within one day. Both baslikgoster and the number filter append it, so a
    ''' change here reorders both views.
    ''' </summary>
    Const sira As String = "order by f.faturatarihi desc,f.faturasaati desc"
    ''' <summary>
    ''' One database helper per list form. oku_tabloya runs plain SQL and parametreliOku runs SQL
    ''' with parameters; the result of each is bound straight to the grid.
    ''' </summary>
    Dim vtb As New veritabani
    ''' <summary>
    ''' Shared by all methods and replaced by each query, so nothing read in one method survives
    ''' into the next.
    ''' </summary>
    Dim dt As DataTable
    Dim dr As DataRow
    Dim sql As String

    ''' <summary>
    ''' Lists the purchase (2) and sales (3) invoices, newest first by date, then time.
    ''' </summary>
    Public Sub baslikgoster()
        Try
            ' The type filter needs no parameters, so the plain read is used. The text becomes
            ' "... where f.faturaislemturu_id=2 or f.faturaislemturu_id=3 order by f.faturatarihi
            ' desc,f.faturasaati desc", with the space before sira coming from the literal.
            sql = liste & " where f.faturaislemturu_id=2 or f.faturaislemturu_id=3 " & sira
            dt = vtb.oku_tabloya(sql)
            ' Rebinding replaces the whole grid. The result must keep the fatura_id and
            ' faturaislemturu_id columns, because stokhareketeaktar reads those cells by name.
            dgv_tbl_faturaliste.DataSource = dt
        Catch ex As Exception
            ' A failed read leaves the previous grid contents and shows the database message in
            ' lbluyari.
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub frmfaturaliste_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        baslikgoster()
    End Sub

    ''' <summary>
    ''' Type 2 opens PurchaseInvoiceForm and type 3 SalesInvoiceForm. The id is written first, so
    ''' the invoice form loads its lines; the combos are set after Show, once they are filled.
    ''' </summary>
    Sub stokhareketeaktar()
        Try
            ' CurrentRow is Nothing when the grid has no rows; that throws here and the message
            ' ends in lbluyari. Or evaluates both tests, but IsDBNull of Nothing is False, so an
            ' empty id cell takes the do-nothing branch and the list stays open.
            If dgv_tbl_faturaliste.CurrentRow.Cells("fatura_id").Value Is Nothing Or IsDBNull(dgv_tbl_faturaliste.CurrentRow.Cells("fatura_id").Value) Then
            Else
                ' The cell value is converted to Integer implicitly. The type comes from the same
                ' grid row, so the target form is chosen without a second query.
                Dim id As Integer = dgv_tbl_faturaliste.CurrentRow.Cells("fatura_id").Value
                Dim islemturu As Integer = dgv_tbl_faturaliste.CurrentRow.Cells("faturaislemturu_id").Value
                ' The grid holds only the listed columns, so the full header is re-read from
                ' tbl_fatura by id. This supplies the due and shipment dates, payment, warehouse
                ' and totals.
                dt = vtb.parametreliOku("select * from tbl_fatura where fatura_id=@fatura_id", New SqlParameter("@fatura_id", SqlDbType.Int) With {.Value = id})
                ' If the invoice no longer exists, Rows(0) throws. The error shows in lbluyari and
                ' no form is opened.
                dr = dt.Rows(0)
                If islemturu = 2 Then
                    ' PurchaseInvoiceForm is used through its default instance, so if it is
                    ' already open with another invoice, these assignments overwrite its fields.
                    PurchaseInvoiceForm.txt_int_fatura_id.Text = id
                    ' Columns go straight into Text, and a DBNull in any of them raises a cast
                    ' error. The Catch below shows it, leaving the fields written so far on the
                    ' form and the form not shown. The time column goes through ToString, so a
                    ' null time just becomes empty.
                    PurchaseInvoiceForm.txt_nva_faturano.Text = dr("faturano")
                    PurchaseInvoiceForm.msk_dat_faturatarihi.Text = dr("faturatarihi")
                    vtb.tarihduzelt(PurchaseInvoiceForm.msk_dat_faturatarihi)
                    PurchaseInvoiceForm.msk_dat_faturasaati.Text = dr("faturasaati").ToString
                    PurchaseInvoiceForm.msk_dat_vadetarihi.Text = dr("vadetarihi")
                    vtb.tarihduzelt(PurchaseInvoiceForm.msk_dat_vadetarihi)
                    PurchaseInvoiceForm.msk_dat_fiilisevktarihi.Text = dr("sevktarihi")
                    vtb.tarihduzelt(PurchaseInvoiceForm.msk_dat_fiilisevktarihi)
                    PurchaseInvoiceForm.txt_nva_aciklama.Text = dr("aciklama")
                    PurchaseInvoiceForm.txt_int_toplammiktar.Text = dr("toplammiktar")
                    PurchaseInvoiceForm.txt_mny_toplamtutar.Text = dr("toplamtutar")
                    PurchaseInvoiceForm.txt_mny_toplamiskonto.Text = dr("toplamiskonto")
                    PurchaseInvoiceForm.txt_mny_toplamaratoplam.Text = dr("toplamaratoplam")
                    PurchaseInvoiceForm.txt_mny_toplamkdvtutari.Text = dr("toplamkdvtutari")
                    PurchaseInvoiceForm.txt_mny_geneltoplam.Text = dr("geneltoplam")
                    PurchaseInvoiceForm.Show()
                    PurchaseInvoiceForm.ddl_int_depogiris_id.SelectedValue = dr("depogiris_id")
                    PurchaseInvoiceForm.ddl_int_odeme.SelectedValue = dr("odeme_id")
                    PurchaseInvoiceForm.ddl_int_odemeturu.SelectedValue = dr("odemeturu_id")
                    PurchaseInvoiceForm.txt_int_cari_id.Text = dr("cari_id")
                    PurchaseInvoiceForm.ddl_int_faturaislemturu_id.SelectedValue = dr("faturaislemturu_id")
                    ' The movement and VAT combos are not read from the row. They get the same
                    ' fixed 2 that btnalisfaturasi sets for a new purchase invoice.
                    PurchaseInvoiceForm.ddl_int_hareket_id.SelectedValue = 2
                    PurchaseInvoiceForm.VatInclusionComboBox.SelectedValue = 2
                End If
                ' A second If rather than ElseIf, but the types exclude each other, so at most one
                ' branch runs. A row of another type, which the number filter can list, opens no
                ' form yet still closes the list.
                If islemturu = 3 Then
                    SalesInvoiceForm.txt_int_fatura_id.Text = id
                    SalesInvoiceForm.txt_nva_faturano.Text = dr("faturano")
                    SalesInvoiceForm.msk_dat_faturatarihi.Text = dr("faturatarihi")
                    vtb.tarihduzelt(SalesInvoiceForm.msk_dat_faturatarihi)
                    SalesInvoiceForm.msk_dat_faturasaati.Text = dr("faturasaati").ToString
                    SalesInvoiceForm.msk_dat_vadetarihi.Text = dr("vadetarihi")
                    vtb.tarihduzelt(SalesInvoiceForm.msk_dat_vadetarihi)
                    SalesInvoiceForm.msk_dat_fiilisevktarihi.Text = dr("sevktarihi")
                    vtb.tarihduzelt(SalesInvoiceForm.msk_dat_fiilisevktarihi)
                    SalesInvoiceForm.txt_nva_aciklama.Text = dr("aciklama")
                    SalesInvoiceForm.txt_int_toplammiktar.Text = dr("toplammiktar")
                    SalesInvoiceForm.txt_mny_toplamtutar.Text = dr("toplamtutar")
                    SalesInvoiceForm.txt_mny_toplamiskonto.Text = dr("toplamiskonto")
                    SalesInvoiceForm.txt_mny_toplamaratoplam.Text = dr("toplamaratoplam")
                    SalesInvoiceForm.txt_mny_toplamkdvtutari.Text = dr("toplamkdvtutari")
                    SalesInvoiceForm.txt_mny_geneltoplam.Text = dr("geneltoplam")
                    SalesInvoiceForm.Show()
                    ' The sales form takes depocikis_id where the purchase form takes
                    ' depogiris_id, and its VAT combo is ddl_int_kdvdahilharic_id. Movement is 3
                    ' here instead of 2.
                    SalesInvoiceForm.ddl_int_depocikis_id.SelectedValue = dr("depocikis_id")
                    SalesInvoiceForm.ddl_int_odeme.SelectedValue = dr("odeme_id")
                    SalesInvoiceForm.ddl_int_odemeturu.SelectedValue = dr("odemeturu_id")
                    SalesInvoiceForm.txt_int_cari_id.Text = dr("cari_id")
                    SalesInvoiceForm.ddl_int_faturaislemturu_id.SelectedValue = dr("faturaislemturu_id")
                    SalesInvoiceForm.ddl_int_hareket_id.SelectedValue = 3
                    SalesInvoiceForm.ddl_int_kdvdahilharic_id.SelectedValue = 2
                End If
                ' Reached only when nothing above threw, so a failed load keeps the list open with
                ' its message.
                Me.Close()
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Uses CurrentRow, not e.RowIndex, so a double-click on a header cell acts on whichever row is
    ''' selected.
    ''' </summary>
    Private Sub dgv_tbl_faturaliste_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_faturaliste.CellDoubleClick
        stokhareketeaktar()
    End Sub

    Private Sub btnduzelt_Click(sender As Object, e As EventArgs) Handles btnduzelt.Click
        stokhareketeaktar()
    End Sub

    ''' <summary>
    ''' The number must match exactly; an empty box lists every invoice.
    ''' </summary>
    Private Sub txt_nva_faturano_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_faturano.TextChanged
        ' Runs on every change to the box, one query per keystroke. The empty Catch keeps the
        ' previous grid on error and shows no message, unlike baslikgoster.
        Try
            sql = ""
            Dim prm As New List(Of SqlParameter)
            ' Only the exact empty string skips the filter. A single space still filters, and
            ' matches only a number equal to that text.
            If Not txt_nva_faturano.Text = "" Then
                sql &= " and f.faturano = @faturano"
                ' The typed value goes in only as a parameter, never into the SQL text. Its type
                ' is inferred from the String.
                prm.Add(New SqlParameter("@faturano", txt_nva_faturano.Text))
            End If
            ' The "where 1=1" lets the optional clause start with "and". Typing A1 gives "...
            ' where 1=1 and f.faturano = @faturano order by f.faturatarihi desc,f.faturasaati
            ' desc". Unlike the load query there is no type filter, so invoices of any type can
            ' appear.
            sql = liste & " where 1=1" & sql & " " & sira
            dt = vtb.parametreliOku(sql, prm.ToArray())
            dgv_tbl_faturaliste.DataSource = dt
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnalisfaturasi_Click(sender As Object, e As EventArgs) Handles btnalisfaturasi.Click
        ' The form is shown before its combos are set, the same order as the editing path. The
        ' movement and VAT combos get 2 alongside the payment defaults.
        PurchaseInvoiceForm.Show()
        PurchaseInvoiceForm.ddl_int_faturaislemturu_id.SelectedValue = 2
        PurchaseInvoiceForm.ddl_int_hareket_id.SelectedValue = 2
        PurchaseInvoiceForm.ddl_int_odeme.SelectedValue = 2 'odeme tipi secimi varsayilan acik fatura
        PurchaseInvoiceForm.ddl_int_odemeturu.SelectedValue = 2 'odeme turu secimi varsayilan acik fatura
        PurchaseInvoiceForm.VatInclusionComboBox.SelectedValue = 2
        PurchaseInvoiceForm.ddl_int_depogiris_id.SelectedValue = 2
        PurchaseInvoiceForm.txt_int_miktar.Text = 1
        ' The number comes from the purchase form's own faturanoolustur, called after Show.
        PurchaseInvoiceForm.txt_nva_faturano.Text = PurchaseInvoiceForm.faturanoolustur()
        ' Date and time are taken from Now in the machine's short date and long time formats. Due
        ' and shipment dates start at today as well, and each date box then passes through
        ' tarihduzelt.
        PurchaseInvoiceForm.msk_dat_faturatarihi.Text = Now.ToShortDateString
        PurchaseInvoiceForm.msk_dat_faturasaati.Text = Now.ToLongTimeString
        PurchaseInvoiceForm.msk_dat_vadetarihi.Text = Now.ToShortDateString
        PurchaseInvoiceForm.msk_dat_fiilisevktarihi.Text = Now.ToShortDateString
        vtb.tarihduzelt(PurchaseInvoiceForm.msk_dat_faturatarihi)
        vtb.tarihduzelt(PurchaseInvoiceForm.msk_dat_vadetarihi)
        vtb.tarihduzelt(PurchaseInvoiceForm.msk_dat_fiilisevktarihi)
        Me.Close()
    End Sub

    Private Sub btnsatisfaturasi_Click(sender As Object, e As EventArgs) Handles btnsatisfaturasi.Click
        SalesInvoiceForm.Show()
        SalesInvoiceForm.ddl_int_faturaislemturu_id.SelectedValue = 3
        SalesInvoiceForm.ddl_int_hareket_id.SelectedValue = 3
        SalesInvoiceForm.ddl_int_odeme.SelectedValue = 2 'odeme tipi secimi varsayilan acik fatura
        SalesInvoiceForm.ddl_int_odemeturu.SelectedValue = 2 'odeme turu secimi varsayilan acik fatura
        SalesInvoiceForm.ddl_int_kdvdahilharic_id.SelectedValue = 2
        ' Sales uses the exit warehouse combo and ddl_int_kdvdahilharic_id, and type and movement
        ' are 3.
        SalesInvoiceForm.ddl_int_depocikis_id.SelectedValue = 2
        SalesInvoiceForm.txt_int_miktar.Text = 1
        SalesInvoiceForm.txt_nva_faturano.Text = SalesInvoiceForm.faturanoolustur()
        SalesInvoiceForm.msk_dat_faturatarihi.Text = Now.ToShortDateString
        SalesInvoiceForm.msk_dat_faturasaati.Text = Now.ToLongTimeString
        SalesInvoiceForm.msk_dat_vadetarihi.Text = Now.ToShortDateString
        SalesInvoiceForm.msk_dat_fiilisevktarihi.Text = Now.ToShortDateString
        vtb.tarihduzelt(SalesInvoiceForm.msk_dat_faturatarihi)
        vtb.tarihduzelt(SalesInvoiceForm.msk_dat_vadetarihi)
        vtb.tarihduzelt(SalesInvoiceForm.msk_dat_fiilisevktarihi)
        Me.Close()
    End Sub

    ''' <summary>
    ''' RetailInvoiceForm gets type 3 and movement 3, like a sales invoice. No list row leads back
    ''' to it, since a type 3 row opens SalesInvoiceForm.
    ''' </summary>
    Private Sub btnhizlisatisfaturasi_Click(sender As Object, e As EventArgs) Handles btnhizlisatisfaturasi.Click
        RetailInvoiceForm.Show()
        RetailInvoiceForm.ddl_int_faturaislemturu_id.SelectedValue = 3
        RetailInvoiceForm.ddl_int_hareket_id.SelectedValue = 3
        RetailInvoiceForm.ddl_int_odeme.SelectedValue = 2 'odeme tipi secimi varsayilan acik fatura
        RetailInvoiceForm.ddl_int_odemeturu.SelectedValue = 2 'odeme turu secimi varsayilan acik fatura
        RetailInvoiceForm.VatIncludedComboBox.SelectedValue = 2
        RetailInvoiceForm.ddl_int_depocikis_id.SelectedValue = 2
        RetailInvoiceForm.txt_int_miktar.Text = 1
        RetailInvoiceForm.txt_nva_faturano.Text = RetailInvoiceForm.faturanoolustur()
        RetailInvoiceForm.msk_dat_faturatarihi.Text = Now.ToShortDateString
        RetailInvoiceForm.msk_dat_faturasaati.Text = Now.ToLongTimeString
        RetailInvoiceForm.msk_dat_vadetarihi.Text = Now.ToShortDateString
        RetailInvoiceForm.msk_dat_fiilisevktarihi.Text = Now.ToShortDateString
        vtb.tarihduzelt(RetailInvoiceForm.msk_dat_faturatarihi)
        vtb.tarihduzelt(RetailInvoiceForm.msk_dat_vadetarihi)
        vtb.tarihduzelt(RetailInvoiceForm.msk_dat_fiilisevktarihi)
        Me.Close()
    End Sub
End Class
