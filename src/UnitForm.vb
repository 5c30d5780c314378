Imports System.Data.SqlClient
Public Class UnitForm
    Dim vtb As New veritabani

    Sub sorgula()
        dgv_sbt_birim.DataSource = vtb.oku_tabloya("select birim_id,birim from sbt_birim")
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
            cmd.Parameters.Add("@birim", SqlDbType.NVarChar).Value = txt_nva_birim.Text
            cmd.Parameters.Add("@birim_id", SqlDbType.Int).Value = If(dgv_sbt_birim.CurrentRow Is Nothing, 0, dgv_sbt_birim.CurrentRow.Cells("birim_id").Value)
            cmd.Connection.Open()
            cmd.ExecuteNonQuery()
            cmd.Connection.Close()
            txt_nva_birim.Text = ""
            sorgula()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub UnitForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            sorgula()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub dgv_sbt_birim_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgv_sbt_birim.CellClick
        If dgv_sbt_birim.CurrentRow IsNot Nothing Then txt_nva_birim.Text = dgv_sbt_birim.CurrentRow.Cells("birim").Value.ToString
    End Sub

    Private Sub btnkaydet_Click(sender As Object, e As EventArgs) Handles btnkaydet.Click
        calistir("insert into sbt_birim(birim) values(@birim)")
    End Sub

    Private Sub btnguncelle_Click(sender As Object, e As EventArgs) Handles btnguncelle.Click
        calistir("update sbt_birim set birim=@birim where birim_id=@birim_id")
    End Sub

    Private Sub btnsil_Click(sender As Object, e As EventArgs) Handles btnsil.Click
        calistir("delete from sbt_birim where birim_id=@birim_id")
    End Sub
End Class
