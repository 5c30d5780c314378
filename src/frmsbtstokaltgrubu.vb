Imports System.Data.SqlClient
Public Class frmsbtstokaltgrubu
    Dim opr1 As New operator1
    Dim vtb As New veritabani

    ''' <summary>
    ''' Lists the sub-groups of the chosen group. While no group is chosen the query fails and
    ''' the list stays as it was.
    ''' </summary>
    Sub sorgula()
        Try
            Dim dt = vtb.parametreliOku("select stokgrubu_id,stokgrubu from sbt_stokgrubu where ust_id=@ust_id", New SqlParameter("@ust_id", SqlDbType.Int) With {.Value = ddl_int_stokgrubu_id.SelectedValue})
            dgv_sbt_stokgrubu.DataSource = dt
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs an insert, update or delete with the typed name, the chosen group and the id of the
    ''' selected row, then clears the name and refills the list.
    ''' </summary>
    Sub calistir(ByVal sql As String)
        Try
            lbluyari.Text = ""
            Dim cmd As New SqlCommand(sql, vtb.CreateConnectionFromSettings())
            cmd.Parameters.Add("@stokgrubu", SqlDbType.NVarChar).Value = txt_nva_stokgrubu.Text
            cmd.Parameters.Add("@ust_id", SqlDbType.Int).Value = ddl_int_stokgrubu_id.SelectedValue
            cmd.Parameters.Add("@stokgrubu_id", SqlDbType.Int).Value = If(dgv_sbt_stokgrubu.CurrentRow Is Nothing, 0, dgv_sbt_stokgrubu.CurrentRow.Cells("stokgrubu_id").Value)
            cmd.Connection.Open()
            cmd.ExecuteNonQuery()
            cmd.Connection.Close()
            txt_nva_stokgrubu.Text = ""
            sorgula()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub frmsbtstokaltgrubu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            opr1.combo_doldur(ddl_int_stokgrubu_id, operator1.combotip.stokgrubu, 0, 0)
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub ddl_int_stokgrubu_id_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddl_int_stokgrubu_id.SelectedIndexChanged
        sorgula()
    End Sub

    Private Sub dgv_sbt_stokgrubu_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_sbt_stokgrubu.CellClick
        If dgv_sbt_stokgrubu.CurrentRow IsNot Nothing Then txt_nva_stokgrubu.Text = dgv_sbt_stokgrubu.CurrentRow.Cells("stokgrubu").Value.ToString
    End Sub

    Private Sub btnkaydet_Click(sender As Object, e As EventArgs) Handles btnkaydet.Click
        calistir("insert into sbt_stokgrubu(stokgrubu,ust_id) values(@stokgrubu,@ust_id)")
    End Sub

    Private Sub btnguncelle_Click(sender As Object, e As EventArgs) Handles btnguncelle.Click
        calistir("update sbt_stokgrubu set stokgrubu=@stokgrubu where stokgrubu_id=@stokgrubu_id")
    End Sub

    Private Sub btnsil_Click(sender As Object, e As EventArgs) Handles btnsil.Click
        calistir("delete from sbt_stokgrubu where stokgrubu_id=@stokgrubu_id")
    End Sub
End Class
