Imports System.Data.SqlClient
''' <summary>
''' Records one stock item moving between two warehouses. Load fills both warehouse combos, and the
''' material-card button opens a stock list tagged "stokdepo" for picking an item. A stock id
''' written into the id box triggers a lookup of its name. Saving writes a header and its two
''' movement lines with one command on one open connection, and every failure is shown in lbluyari.
''' </summary>
Public Class frmhrkdepolararasiaktarimfisi
    Dim opr1 As New operator1
    Dim vtb As New veritabani
    Dim dt As DataTable

    Private Sub frmhrkdepolararasiaktarimfisi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        opr1.combo_doldur(ddl_int_depocikis_id, operator1.combotip.depo, 0, 0)
        opr1.combo_doldur(ddl_int_depogiris_id, operator1.combotip.depo, 0, 0)
    End Sub

    Private Sub btnmalzemekartiac_Click(sender As Object, e As EventArgs) Handles btnmalzemekartiac.Click
        Dim liste As New StockEntryListForm
        liste.secim.Text = "stokdepo"
        liste.Show()
    End Sub

    Private Sub txt_int_stok_id_TextChanged(sender As Object, e As EventArgs) Handles txt_int_stok_id.TextChanged
        Try
            dt = vtb.parametreliOku("select stokadi from view_stok where stok_id=@stok_id", New SqlParameter("@stok_id", SqlDbType.Int) With {.Value = txt_int_stok_id.Text})
            ' When the lookup returns no row, Rows(0) throws, the message goes to lbluyari, and
            ' the name box keeps its old text.
            txt_nva_stokadi.Text = dt.Rows(0)("stokadi")
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub btnkaydet_Click(sender As Object, e As EventArgs) Handles btnkaydet.Click
        ' The slip is a tbl_fis header of type 5 (Depo Transfer) with two lines: the exit (3) from
        ' the source warehouse and the entry (2) into the target warehouse.
        Try
            lbluyari.Text = ""
            Dim cmd As New SqlCommand
            cmd.Connection = vtb.bag()
            ' The slip number is the largest numeric fisno among type-5 slips plus 1, so 17
            ' becomes 18, and COALESCE starts at 1 when none exist. The trailing SELECT
            ' SCOPE_IDENTITY hands the new header id to ExecuteScalar.
            cmd.CommandText = "insert into tbl_fis(fisno,fistarihi,fissaati,depocikis_id,depogiris_id,fisislemturu_id,toplammiktar) select COALESCE(MAX(CONVERT(int,fisno)),0)+1,@fistarihi,@fissaati,@depocikis_id,@depogiris_id,5,@miktar from tbl_fis where fisislemturu_id=5 select SCOPE_IDENTITY()"
            cmd.Parameters.Add("@fistarihi", SqlDbType.Date).Value = Now.Date
            cmd.Parameters.Add("@fissaati", SqlDbType.Time).Value = Now.TimeOfDay
            cmd.Parameters.Add("@depocikis_id", SqlDbType.Int).Value = ddl_int_depocikis_id.SelectedValue
            cmd.Parameters.Add("@depogiris_id", SqlDbType.Int).Value = ddl_int_depogiris_id.SelectedValue
            cmd.Parameters.Add("@miktar", SqlDbType.Int).Value = txt_int_miktar.Text
            ' Every parameter is sent with each statement, so a stock id that is not a number stops
            ' the header insert as well.
            cmd.Parameters.Add("@stok_id", SqlDbType.Int).Value = txt_int_stok_id.Text
            cmd.Connection.Open()
            ' @fis_id is added only after the header insert returns its id. The command and its
            ' open connection are then reused, so both line inserts point at this header.
            cmd.Parameters.Add("@fis_id", SqlDbType.Int).Value = CInt(cmd.ExecuteScalar)
            cmd.CommandText = "insert into tbl_stokhareket(stok_id,depocikis_id,miktar,hareket_id,fis_id) values(@stok_id,@depocikis_id,@miktar,3,@fis_id) insert into tbl_stokhareket(stok_id,depocikis_id,miktar,hareket_id,fis_id) values(@stok_id,@depogiris_id,@miktar,2,@fis_id)"
            cmd.ExecuteNonQuery()
            cmd.Connection.Close()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
End Class
