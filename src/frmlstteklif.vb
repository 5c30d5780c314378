Imports System.Data.SqlClient

''' <summary>
''' Offers are listed here, and opening one copies its header into the given-offer or received-offer
''' form and then closes this list. The two new-offer buttons instead open those forms blank, with
''' default values.
''' </summary>
Public Class frmlstteklif
    ' The list's columns and order, read both unfiltered and by number.
    Const liste As String = "set dateformat dmy select t.teklifbaslik_id,t.teklifno,t.tekliftarihi,t.teklifsaati,tt.teklifislemturu,c.cariadi,t.toplamaratoplam,t.toplamkdvtutari,t.geneltoplam,t.teklifislemturu_id from tbl_teklifbaslik t left join sbt_teklifislemturu tt on tt.teklifislemturu_id=t.teklifislemturu_id left join view_cari c on c.cari_id=t.cari_id"
    ''' <summary>
    ''' It has no leading space of its own, so each caller puts a space before it when joining it
    ''' after the where clause.
    ''' </summary>
    Const sira As String = "order by t.tekliftarihi desc,t.teklifsaati desc"
    Dim vtb As New veritabani
    ''' <summary>
    ''' dt and sql are shared by every method here. The grid keeps a reference to the table it was
    ''' bound to, so stokhareketeaktar reusing dt for the header row leaves the list unchanged.
    ''' </summary>
    Dim dt As DataTable
    Dim dr As DataRow
    Dim sql As String

    ''' <summary>
    ''' Lists the given (2) and received (3) offers, newest first by date, then time.
    ''' </summary>
    Public Sub baslikgoster()
        Try
            ' Only types 2 and 3 appear at load, but the number box below drops this filter, so
            ' other types can show up once it is used. On error the message goes to lbluyari and
            ' the grid keeps whatever it was bound to before.
            sql = liste & " where t.teklifislemturu_id=2 or t.teklifislemturu_id=3 " & sira
            dt = vtb.oku_tabloya(sql)
            dgv_tbl_teklifliste.DataSource = dt
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub frmteklif_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Runs once when the form loads; after that only the number box re-queries the list.
        baslikgoster()
    End Sub

    ''' <summary>
    ''' Type 2 opens DeliveredOfferForm and type 3 OrderInvoiceForm (the received offer). The id is
    ''' written first, so the offer form loads its lines; the combos are set after Show.
    ''' </summary>
    Sub stokhareketeaktar()
        Try
            ' Or evaluates both sides, so a Nothing value also reaches IsDBNull, which gives False
            ' for it. With no current row the property access throws and the Catch shows the
            ' message; a null id does nothing and leaves the list open.
            If dgv_tbl_teklifliste.CurrentRow.Cells("teklifbaslik_id").Value Is Nothing Or IsDBNull(dgv_tbl_teklifliste.CurrentRow.Cells("teklifbaslik_id").Value) Then
            Else
                Dim id As Integer = dgv_tbl_teklifliste.CurrentRow.Cells("teklifbaslik_id").Value
                ' Read straight from the cell. A type other than 2 or 3 matches neither branch
                ' below, so no form opens, yet the code still reaches Me.Close.
                Dim islemturu As Integer = dgv_tbl_teklifliste.CurrentRow.Cells("teklifislemturu_id").Value
                ' The list holds only some header columns, so the whole header row is fetched
                ' again by id. If the offer is gone since the list was filled, Rows(0) throws and
                ' the Catch shows the message with nothing opened.
                dt = vtb.parametreliOku("select * from tbl_teklifbaslik where teklifbaslik_id=@teklifbaslik_id", New SqlParameter("@teklifbaslik_id", SqlDbType.Int) With {.Value = id})
                dr = dt.Rows(0)
                If islemturu = 2 Then
                    DeliveredOfferForm.txt_int_teklifbaslik_id.Text = id
                    ' Each field goes through a late-bound conversion to text. A DBNull in any of
                    ' them, such as a null aciklama, throws, which stops the copy part-way, skips
                    ' Show and leaves this list open. Only the time uses ToString, so a null time
                    ' becomes an empty string.
                    DeliveredOfferForm.txt_nva_faturano.Text = dr("teklifno")
                    DeliveredOfferForm.msk_dat_faturatarihi.Text = dr("tekliftarihi")
                    vtb.tarihduzelt(DeliveredOfferForm.msk_dat_faturatarihi)
                    DeliveredOfferForm.msk_dat_faturasaati.Text = dr("teklifsaati").ToString
                    DeliveredOfferForm.msk_dat_teslimtarihi.Text = dr("teslimtarihi")
                    vtb.tarihduzelt(DeliveredOfferForm.msk_dat_teslimtarihi)
                    DeliveredOfferForm.txt_nva_durumu.Text = dr("durumu")
                    DeliveredOfferForm.txt_nva_aciklama.Text = dr("aciklama")
                    DeliveredOfferForm.txt_int_toplammiktar.Text = dr("toplammiktar")
                    DeliveredOfferForm.txt_mny_toplamtutar.Text = dr("toplamtutar")
                    DeliveredOfferForm.txt_mny_toplamiskonto.Text = dr("toplamiskonto")
                    DeliveredOfferForm.txt_mny_toplamaratoplam.Text = dr("toplamaratoplam")
                    DeliveredOfferForm.txt_mny_toplamkdvtutari.Text = dr("toplamkdvtutari")
                    DeliveredOfferForm.txt_mny_geneltoplam.Text = dr("geneltoplam")
                    DeliveredOfferForm.Show()
                    DeliveredOfferForm.ddl_int_depocikis_id.SelectedValue = dr("depocikis_id")
                    DeliveredOfferForm.txt_int_cari_id.Text = dr("cari_id")
                    DeliveredOfferForm.ddl_int_faturaislemturu_id.SelectedValue = dr("teklifislemturu_id")
                    ' The VAT setting is always 2 here and is not read from the stored offer; the
                    ' received branch sets its own combo the same way.
                    DeliveredOfferForm.VatInclusiveComboBox.SelectedValue = 2
                End If
                ' A separate If rather than ElseIf, but the type can match only one of the two, so
                ' at most one form opens.
                If islemturu = 3 Then
                    OrderInvoiceForm.txt_int_teklifbaslik_id.Text = id
                    OrderInvoiceForm.txt_nva_faturano.Text = dr("teklifno")
                    OrderInvoiceForm.msk_dat_faturatarihi.Text = dr("tekliftarihi")
                    vtb.tarihduzelt(OrderInvoiceForm.msk_dat_faturatarihi)
                    OrderInvoiceForm.msk_dat_faturasaati.Text = dr("teklifsaati").ToString
                    OrderInvoiceForm.msk_dat_teslimtarihi.Text = dr("teslimtarihi")
                    vtb.tarihduzelt(OrderInvoiceForm.msk_dat_teslimtarihi)
                    OrderInvoiceForm.txt_nva_durumu.Text = dr("durumu")
                    OrderInvoiceForm.txt_nva_aciklama.Text = dr("aciklama")
                    OrderInvoiceForm.txt_int_toplammiktar.Text = dr("toplammiktar")
                    OrderInvoiceForm.txt_mny_toplamtutar.Text = dr("toplamtutar")
                    OrderInvoiceForm.txt_mny_toplamiskonto.Text = dr("toplamiskonto")
                    OrderInvoiceForm.txt_mny_toplamaratoplam.Text = dr("toplamaratoplam")
                    OrderInvoiceForm.txt_mny_toplamkdvtutari.Text = dr("toplamkdvtutari")
                    OrderInvoiceForm.txt_mny_geneltoplam.Text = dr("geneltoplam")
                    OrderInvoiceForm.Show()
                    OrderInvoiceForm.ddl_int_depogiris_id.SelectedValue = dr("depogiris_id")
                    OrderInvoiceForm.txt_int_cari_id.Text = dr("cari_id")
                    OrderInvoiceForm.ddl_int_faturaislemturu_id.SelectedValue = dr("teklifislemturu_id")
                    OrderInvoiceForm.ddl_int_kdvdahilharic_id.SelectedValue = 2
                End If
                ' Reached after either branch and also when neither matched.
                Me.Close()
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' The double-click and the edit button share one path, so both act on the grid's current row,
    ''' not on the row index in e.
    ''' </summary>
    Private Sub dgv_tbl_teklifliste_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_teklifliste.CellDoubleClick
        stokhareketeaktar()
    End Sub

    Private Sub btnduzelt_Click(sender As Object, e As EventArgs) Handles btnduzelt.Click
        stokhareketeaktar()
    End Sub

    ''' <summary>
    ''' The number must match exactly; an empty box lists every offer.
    ''' </summary>
    Private Sub txt_nva_teklifno_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_teklifno.TextChanged
        ' Runs on every keystroke. Any error is dropped without a message, unlike the rest of this
        ' form, and the grid keeps its last list.
        Try
            ' Cleared first because sql is a shared field that may still hold the previous full
            ' query.
            sql = ""
            Dim prm As New List(Of SqlParameter)
            ' An empty box adds no condition, so offers of every type are listed, not just types 2
            ' and 3 as at load. For example, typing 1 and then 12 runs two queries: the first
            ' lists only an offer numbered exactly 1, the second only one numbered exactly 12.
            If Not txt_nva_teklifno.Text = "" Then
                sql &= " and t.teklifno = @teklifno"
                prm.Add(New SqlParameter("@teklifno", txt_nva_teklifno.Text))
            End If
            ' where 1=1 lets the optional and-clause be appended without checking whether it is
            ' the first condition. With 12 typed, the text ends "where 1=1 and t.teklifno =
            ' @teklifno order by …".
            sql = liste & " where 1=1" & sql & " " & sira
            dt = vtb.parametreliOku(sql, prm.ToArray())
            dgv_tbl_teklifliste.DataSource = dt
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens a blank given offer. Type 2, VAT setting 2 and warehouse 2 are fixed ids, the quantity
    ''' starts at 1, the number comes from the form's own faturanoolustur, and the current date
    ''' fills both the document and delivery dates. Show runs before any of these are set.
    ''' </summary>
    Private Sub btnverilenteklif_Click(sender As Object, e As EventArgs) Handles btnverilenteklif.Click
        DeliveredOfferForm.Show()
        DeliveredOfferForm.ddl_int_faturaislemturu_id.SelectedValue = 2
        DeliveredOfferForm.VatInclusiveComboBox.SelectedValue = 2
        DeliveredOfferForm.ddl_int_depocikis_id.SelectedValue = 2
        DeliveredOfferForm.txt_int_miktar.Text = 1
        DeliveredOfferForm.txt_nva_faturano.Text = DeliveredOfferForm.faturanoolustur()
        ' ToShortDateString follows the current culture; tarihduzelt is then run on both date
        ' boxes, as in the copy path.
        DeliveredOfferForm.msk_dat_faturatarihi.Text = Now.ToShortDateString
        DeliveredOfferForm.msk_dat_faturasaati.Text = Now.ToLongTimeString
        DeliveredOfferForm.msk_dat_teslimtarihi.Text = Now.ToShortDateString
        vtb.tarihduzelt(DeliveredOfferForm.msk_dat_faturatarihi)
        vtb.tarihduzelt(DeliveredOfferForm.msk_dat_teslimtarihi)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Mirrors the given-offer button for a received offer: type 3 and the entry warehouse combo
    ''' take the fixed values, and the VAT combo is again 2.
    ''' </summary>
    Private Sub btnalinanteklif_Click(sender As Object, e As EventArgs) Handles btnalinanteklif.Click
        OrderInvoiceForm.Show()
        OrderInvoiceForm.ddl_int_faturaislemturu_id.SelectedValue = 3
        OrderInvoiceForm.ddl_int_kdvdahilharic_id.SelectedValue = 2
        OrderInvoiceForm.ddl_int_depogiris_id.SelectedValue = 2
        OrderInvoiceForm.txt_int_miktar.Text = 1
        OrderInvoiceForm.txt_nva_faturano.Text = OrderInvoiceForm.faturanoolustur()
        OrderInvoiceForm.msk_dat_faturatarihi.Text = Now.ToShortDateString
        OrderInvoiceForm.msk_dat_faturasaati.Text = Now.ToLongTimeString
        OrderInvoiceForm.msk_dat_teslimtarihi.Text = Now.ToShortDateString
        vtb.tarihduzelt(OrderInvoiceForm.msk_dat_faturatarihi)
        vtb.tarihduzelt(OrderInvoiceForm.msk_dat_teslimtarihi)
        Me.Close()
    End Sub
End Class
