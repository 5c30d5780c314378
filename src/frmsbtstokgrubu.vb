Imports System.Data.SqlClient
''' <summary>
''' Top-level stock groups are the sbt_stokgrubu rows whose ust_id is 0; sub-groups share the table
''' and point at their group through ust_id.
''' </summary>
Public Class frmsbtstokgrubu
    Dim vtb As New veritabani

    Sub sorgula()
        dgv_sbt_stokgrubu.DataSource = vtb.oku_tabloya("select stokgrubu_id,stokgrubu from sbt_stokgrubu where ust_id=0")
    End Sub

    ''' <summary>
    ''' Runs an insert, update or delete with the typed name and the id of the selected row, then
    ''' clears the name and refills the list. A document form's combo shows the change the next
    ''' time it fills.
    ''' </summary>
    Sub calistir(ByVal sql As String)
        Try
            lbluyari.Text = ""
            Dim cmd As New SqlCommand(sql, vtb.CreateConnectionFromSettings())
            cmd.Parameters.Add("@stokgrubu", SqlDbType.NVarChar).Value = txt_nva_stokgrubu.Text
            ' With no selected row the id is 0, so update and delete touch only a row whose id is
            ' 0.
            cmd.Parameters.Add("@stokgrubu_id", SqlDbType.Int).Value = If(dgv_sbt_stokgrubu.CurrentRow Is Nothing, 0, dgv_sbt_stokgrubu.CurrentRow.Cells("stokgrubu_id").Value)
            cmd.Connection.Open()
            cmd.ExecuteNonQuery()
            cmd.Connection.Close()
            txt_nva_stokgrubu.Text = ""
            ' Reached only when the command succeeds, so a failed statement keeps the typed name
            ' for another try.
            sorgula()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub frmsbtstokgrubu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            sorgula()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub dgv_sbt_stokgrubu_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_sbt_stokgrubu.CellClick
        ' Copying the name lets the update button rename the clicked row, because calistir takes
        ' the id from the same current row.
        If dgv_sbt_stokgrubu.CurrentRow IsNot Nothing Then txt_nva_stokgrubu.Text = dgv_sbt_stokgrubu.CurrentRow.Cells("stokgrubu").Value.ToString
    End Sub

    Private Sub btnkaydet_Click(sender As Object, e As EventArgs) Handles btnkaydet.Click
        ' ust_id is written as 0 so the new group shows up in this list rather than as a
        ' sub-group.
        calistir("insert into sbt_stokgrubu(stokgrubu,ust_id) values(@stokgrubu,0)")
    End Sub

    Private Sub btnguncelle_Click(sender As Object, e As EventArgs) Handles btnguncelle.Click
        calistir("update sbt_stokgrubu set stokgrubu=@stokgrubu where stokgrubu_id=@stokgrubu_id")
    End Sub

    Private Sub btnsil_Click(sender As Object, e As EventArgs) Handles btnsil.Click
        ' Only this row is deleted; rows whose ust_id holds this id are left as they are.
        calistir("delete from sbt_stokgrubu where stokgrubu_id=@stokgrubu_id")
    End Sub
End Class
