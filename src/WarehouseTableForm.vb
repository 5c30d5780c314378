Imports System.Data.SqlClient
Public Class WarehouseTableForm
    Dim vtb As New veritabani

    Sub sorgula()
        dgv_sbt_depo.DataSource = vtb.oku_tabloya("select depo_id,depoadi from sbt_depo")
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
            cmd.Parameters.Add("@depoadi", SqlDbType.NVarChar).Value = txt_nva_depoadi.Text
            cmd.Parameters.Add("@depo_id", SqlDbType.Int).Value = If(dgv_sbt_depo.CurrentRow Is Nothing, 0, dgv_sbt_depo.CurrentRow.Cells("depo_id").Value)
            cmd.Connection.Open()
            cmd.ExecuteNonQuery()
            cmd.Connection.Close()
            txt_nva_depoadi.Text = ""
            sorgula()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub WarehouseTableForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            sorgula()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub dgv_sbt_depo_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_sbt_depo.CellClick
        If dgv_sbt_depo.CurrentRow IsNot Nothing Then txt_nva_depoadi.Text = dgv_sbt_depo.CurrentRow.Cells("depoadi").Value.ToString
    End Sub

    Private Sub btnkaydet_Click(sender As Object, e As EventArgs) Handles btnkaydet.Click
        calistir("insert into sbt_depo(depoadi) values(@depoadi)")
    End Sub

    Private Sub btnguncelle_Click(sender As Object, e As EventArgs) Handles btnguncelle.Click
        calistir("update sbt_depo set depoadi=@depoadi where depo_id=@depo_id")
    End Sub

    Private Sub btnsil_Click(sender As Object, e As EventArgs) Handles btnsil.Click
        calistir("delete from sbt_depo where depo_id=@depo_id")
    End Sub
End Class
