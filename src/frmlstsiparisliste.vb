Imports System.Data.SqlClient

''' <summary>
''' Shows order headers in a grid and hands a chosen one, or a new one, to the matching order form.
''' baslikgoster runs on load and lists types 2 and 3; the number box re-queries by exact order
''' number with no type filter. Double-click and btnduzelt both go through stokhareketeaktar, which
''' re-reads the header by id, fills ReceivedOrderForm or ExchangeRateForm, shows it and closes this
''' list. The two new-order buttons show an empty form, preset its type, VAT, warehouse, quantity,
''' number, date, time and validity date, and close the list.
''' </summary>
Public Class frmlstsiparisliste
    ' The list's columns and order, read both unfiltered and by number.
    Const liste As String = "set dateformat dmy select s.siparisbaslik_id,s.siparisno,s.siparistarihi,s.siparissaati,t.siparisislemturu,c.cariadi,s.toplamaratoplam,s.toplamkdvtutari,s.geneltoplam,s.siparisislemturu_id from tbl_siparisbaslik s left join sbt_siparisislemturu t on t.siparisislemturu_id=s.siparisislemturu_id left join view_cari c on c.cari_id=s.cari_id"
    ''' <summary>
    ''' Has no leading space, so each caller adds one. Newest date comes first, and time orders
    ''' entries within one date.
    ''' </summary>
    Const sira As String = "order by s.siparistarihi desc,s.siparissaati desc"
    Dim vtb As New veritabani
    Dim dt As DataTable
    Dim dr As DataRow
    Dim sql As String

    ''' <summary>
    ''' Lists the received (2) and given (3) orders, newest first by date, then time.
    ''' </summary>
    Public Sub baslikgoster()
        Try
            ' No parameters are involved, so the plain read is used. The text becomes "... where
            ' s.siparisislemturu_id=2 or s.siparisislemturu_id=3 order by s.siparistarihi
            ' desc,s.siparissaati desc".
            sql = liste & " where s.siparisislemturu_id=2 or s.siparisislemturu_id=3 " & sira
            dt = vtb.oku_tabloya(sql)
            dgv_tbl_siparisliste.DataSource = dt
        Catch ex As Exception
            ' A failed read leaves the grid as it was; only lbluyari receives the database
            ' message.
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub frmsiparisliste_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        baslikgoster()
    End Sub

    ''' <summary>
    ''' Type 2 opens ReceivedOrderForm and type 3 ExchangeRateForm (the given order). The id is
    ''' written first, so the order form loads its lines; the combos are set after Show.
    ''' </summary>
    Sub stokhareketeaktar()
        Try
            ' An empty grid leaves CurrentRow as Nothing, which throws and shows in lbluyari. A
            ' null id takes the empty branch and the list stays open.
            If dgv_tbl_siparisliste.CurrentRow.Cells("siparisbaslik_id").Value Is Nothing Or IsDBNull(dgv_tbl_siparisliste.CurrentRow.Cells("siparisbaslik_id").Value) Then
            Else
                Dim id As Integer = dgv_tbl_siparisliste.CurrentRow.Cells("siparisbaslik_id").Value
                Dim islemturu As Integer = dgv_tbl_siparisliste.CurrentRow.Cells("siparisislemturu_id").Value
                ' Re-read by id from tbl_siparisbaslik for fields the grid lacks, such as validity
                ' date, status and warehouses. A missing row makes Rows(0) throw, and no form
                ' opens.
                dt = vtb.parametreliOku("select * from tbl_siparisbaslik where siparisbaslik_id=@siparisbaslik_id", New SqlParameter("@siparisbaslik_id", SqlDbType.Int) With {.Value = id})
                dr = dt.Rows(0)
                If islemturu = 2 Then
                    ReceivedOrderForm.txt_int_siparis_id.Text = id
                    ' Order columns go into the form's faturano, faturatarihi and faturasaati
                    ' boxes. A DBNull in any column except the time raises a cast error, leaving a
                    ' partly filled form that is not shown.
                    ReceivedOrderForm.txt_nva_faturano.Text = dr("siparisno")
                    ReceivedOrderForm.msk_dat_faturatarihi.Text = dr("siparistarihi")
                    vtb.tarihduzelt(ReceivedOrderForm.msk_dat_faturatarihi)
                    ReceivedOrderForm.msk_dat_faturasaati.Text = dr("siparissaati").ToString
                    ReceivedOrderForm.msk_dat_gecerliliktarihi.Text = dr("gecerliliktarihi")
                    vtb.tarihduzelt(ReceivedOrderForm.msk_dat_gecerliliktarihi)
                    ReceivedOrderForm.txt_nva_durumu.Text = dr("durumu")
                    ReceivedOrderForm.txt_nva_aciklama.Text = dr("aciklama")
                    ReceivedOrderForm.txt_int_toplammiktar.Text = dr("toplammiktar")
                    ReceivedOrderForm.txt_mny_toplamtutar.Text = dr("toplamtutar")
                    ReceivedOrderForm.txt_mny_toplamiskonto.Text = dr("toplamiskonto")
                    ReceivedOrderForm.txt_mny_toplamaratoplam.Text = dr("toplamaratoplam")
                    ReceivedOrderForm.txt_mny_toplamkdvtutari.Text = dr("toplamkdvtutari")
                    ReceivedOrderForm.txt_mny_geneltoplam.Text = dr("geneltoplam")
                    ReceivedOrderForm.Show()
                    ' Received orders restore depocikis_id, given orders depogiris_id. Neither
                    ' branch sets payment or movement combos, unlike the invoice list.
                    ReceivedOrderForm.ddl_int_depocikis_id.SelectedValue = dr("depocikis_id")
                    ReceivedOrderForm.txt_int_cari_id.Text = dr("cari_id")
                    ' The type combo is named for invoices but receives siparisislemturu_id.
                    ReceivedOrderForm.ddl_int_faturaislemturu_id.SelectedValue = dr("siparisislemturu_id")
                    ReceivedOrderForm.VatIncludedComboBox.SelectedValue = 2
                End If
                ' A separate If, but the types exclude each other. A type other than 2 or 3, which
                ' the number filter can list, opens nothing yet still closes the list.
                If islemturu = 3 Then
                    ExchangeRateForm.txt_int_siparis_id.Text = id
                    ExchangeRateForm.txt_nva_faturano.Text = dr("siparisno")
                    ExchangeRateForm.msk_dat_faturatarihi.Text = dr("siparistarihi")
                    vtb.tarihduzelt(ExchangeRateForm.msk_dat_faturatarihi)
                    ExchangeRateForm.msk_dat_faturasaati.Text = dr("siparissaati").ToString
                    ExchangeRateForm.msk_dat_gecerliliktarihi.Text = dr("gecerliliktarihi")
                    vtb.tarihduzelt(ExchangeRateForm.msk_dat_gecerliliktarihi)
                    ExchangeRateForm.txt_nva_durumu.Text = dr("durumu")
                    ExchangeRateForm.txt_nva_aciklama.Text = dr("aciklama")
                    ExchangeRateForm.txt_int_toplammiktar.Text = dr("toplammiktar")
                    ExchangeRateForm.txt_mny_toplamtutar.Text = dr("toplamtutar")
                    ExchangeRateForm.txt_mny_toplamiskonto.Text = dr("toplamiskonto")
                    ExchangeRateForm.txt_mny_toplamaratoplam.Text = dr("toplamaratoplam")
                    ExchangeRateForm.txt_mny_toplamkdvtutari.Text = dr("toplamkdvtutari")
                    ExchangeRateForm.txt_mny_geneltoplam.Text = dr("geneltoplam")
                    ExchangeRateForm.Show()
                    ExchangeRateForm.ddl_int_depogiris_id.SelectedValue = dr("depogiris_id")
                    ExchangeRateForm.txt_int_cari_id.Text = dr("cari_id")
                    ExchangeRateForm.ddl_int_faturaislemturu_id.SelectedValue = dr("siparisislemturu_id")
                    ExchangeRateForm.VatInclusiveDropDown.SelectedValue = 2
                End If
                ' Skipped when any step above throws, so the list stays open with the error.
                Me.Close()
            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Acts on CurrentRow, so a header double-click reopens the selected row.
    ''' </summary>
    Private Sub dgv_tbl_siparisliste_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_tbl_siparisliste.CellDoubleClick
        stokhareketeaktar()
    End Sub

    Private Sub btnduzelt_Click(sender As Object, e As EventArgs) Handles btnduzelt.Click
        stokhareketeaktar()
    End Sub

    ''' <summary>
    ''' The number must match exactly; an empty box lists every order.
    ''' </summary>
    Private Sub txt_nva_siparisno_TextChanged(sender As Object, e As EventArgs) Handles txt_nva_siparisno.TextChanged
        ' Fires on every keystroke. The empty Catch leaves the old grid in place and shows no
        ' message.
        Try
            sql = ""
            Dim prm As New List(Of SqlParameter)
            If Not txt_nva_siparisno.Text = "" Then
                sql &= " and s.siparisno = @siparisno"
                prm.Add(New SqlParameter("@siparisno", txt_nva_siparisno.Text))
            End If
            ' For the text 123 the query ends "where 1=1 and s.siparisno = @siparisno order by
            ' s.siparistarihi desc,s.siparissaati desc". The value travels only as a parameter,
            ' and no type filter applies.
            sql = liste & " where 1=1" & sql & " " & sira
            dt = vtb.parametreliOku(sql, prm.ToArray())
            dgv_tbl_siparisliste.DataSource = dt
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnalinansiparis_Click(sender As Object, e As EventArgs) Handles btnalinansiparis.Click
        ' Show comes first so the combos below apply to loaded lists. The number box is filled
        ' from the form's own faturanoolustur.
        ReceivedOrderForm.Show()
        ReceivedOrderForm.ddl_int_faturaislemturu_id.SelectedValue = 2
        ReceivedOrderForm.VatIncludedComboBox.SelectedValue = 2
        ReceivedOrderForm.ddl_int_depocikis_id.SelectedValue = 2
        ReceivedOrderForm.txt_int_miktar.Text = 1
        ReceivedOrderForm.txt_nva_faturano.Text = ReceivedOrderForm.faturanoolustur()
        ' Order date and validity date both start at today in the short date format, then pass
        ' through tarihduzelt. Orders have no shipment date.
        ReceivedOrderForm.msk_dat_faturatarihi.Text = Now.ToShortDateString
        ReceivedOrderForm.msk_dat_faturasaati.Text = Now.ToLongTimeString
        ReceivedOrderForm.msk_dat_gecerliliktarihi.Text = Now.ToShortDateString
        vtb.tarihduzelt(ReceivedOrderForm.msk_dat_faturatarihi)
        vtb.tarihduzelt(ReceivedOrderForm.msk_dat_gecerliliktarihi)
        Me.Close()
    End Sub

    Private Sub btnverilensiparis_Click(sender As Object, e As EventArgs) Handles btnverilensiparis.Click
        ' Given orders take type 3 and the entry warehouse combo, the mirror of the received-order
        ' button.
        ExchangeRateForm.Show()
        ExchangeRateForm.ddl_int_faturaislemturu_id.SelectedValue = 3
        ExchangeRateForm.VatInclusiveDropDown.SelectedValue = 2
        ExchangeRateForm.ddl_int_depogiris_id.SelectedValue = 2
        ExchangeRateForm.txt_int_miktar.Text = 1
        ExchangeRateForm.txt_nva_faturano.Text = ExchangeRateForm.faturanoolustur()
        ExchangeRateForm.msk_dat_faturatarihi.Text = Now.ToShortDateString
        ExchangeRateForm.msk_dat_faturasaati.Text = Now.ToLongTimeString
        ExchangeRateForm.msk_dat_gecerliliktarihi.Text = Now.ToShortDateString
        vtb.tarihduzelt(ExchangeRateForm.msk_dat_faturatarihi)
        vtb.tarihduzelt(ExchangeRateForm.msk_dat_gecerliliktarihi)
        Me.Close()
    End Sub
End Class
