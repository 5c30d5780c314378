Imports System.Data.SqlClient
Public Class frmtblkullanici
    ''' <summary>
    ''' opr1 is used both to fill the permission combo on load and, through komut_calistir, by yeni
    ''' when the form is reset.
    ''' </summary>
    Dim opr1 As New operator1
    Dim ddl_deg As Integer
    Dim dr As DataRow
    Dim vtb As New veritabani
    ''' <summary>
    ''' dt holds only the latest result table: sorgula, txtara_TextChanged and the grid click each
    ''' replace it with a new one.
    ''' </summary>
    Dim dt As DataTable
    Dim uyari As String
    ''' <summary>
    ''' sql is shared by sorgula and txtara_TextChanged, and each empties it before building its own
    ''' query. The grid click declares a local sql that hides it.
    ''' </summary>
    Dim sql As String, sr As String
    ''' <summary>
    ''' Resets the form for a new entry. It passes the kullanici_id name and the
    ''' pnl_tbl_kullanicionmuhasebe panel to opr1.komut_calistir, puts the permission combo back to
    ''' value 0 and moves focus to the code box.
    ''' </summary>
    Sub yeni()
        opr1.komut_calistir("temizle", 0, "kullanici_id", "", "", pnl_tbl_kullanicionmuhasebe)
        ddl_int_kullaniciyetki_id.SelectedValue = 0

        txt_nva_kullanicikod.Focus()


    End Sub

    Private Sub btnyeni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnyeni.Click
        yeni()

    End Sub

    ''' <summary>
    ''' Inserts one row built from the input boxes and the permission combo. After a successful
    ''' insert it calls yeni first and then sorgula, so the refreshed grid is filtered by the inputs
    ''' as yeni leaves them.
    ''' </summary>
    Private Sub btnkaydet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnkaydet.Click
        Try
            lbluyari.Text = ""

            Dim cmd As New SqlCommand
            cmd.Connection = vtb.CreateConnectionFromSettings()
            cmd.CommandText = "insert into tbl_kullanicionmuhasebe(kullanicikod,ad,soyad,kullanicisifre,kullaniciyetki_id,telefon,email,adres) values(@kod,@ad,@soyad,@sifre,@yetki_id,@telefon,@email,@adres)"
            cmd.Parameters.Add("@kod", SqlDbType.NVarChar).Value = txt_nva_kullanicikod.Text
            cmd.Parameters.Add("@ad", SqlDbType.NVarChar).Value = txt_nva_ad.Text
            cmd.Parameters.Add("@soyad", SqlDbType.NVarChar).Value = txt_nva_soyad.Text
            cmd.Parameters.Add("@sifre", SqlDbType.NVarChar).Value = txt_nva_kullanicisifre.Text
            ' If no permission was chosen after yeni, this saves 0, because yeni sets
            ' SelectedValue to 0.
            cmd.Parameters.Add("@yetki_id", SqlDbType.Int).Value = ddl_int_kullaniciyetki_id.SelectedValue
            cmd.Parameters.Add("@telefon", SqlDbType.NVarChar).Value = txt_nva_telefon.Text
            cmd.Parameters.Add("@email", SqlDbType.NVarChar).Value = txt_nva_email.Text
            cmd.Parameters.Add("@adres", SqlDbType.NVarChar).Value = txt_nva_adres.Text
            cmd.Connection.Open()
            cmd.ExecuteNonQuery()
            cmd.Connection.Close()
            yeni()
            sorgula()

            ' Runs only when nothing above threw, so the other form is refreshed only after a
            ' change has reached the database.
            CustomerListForm.caridoldur()
        Catch ex As Exception
            ' Errors are shown in lbluyari instead of being raised, so the form stays open with
            ' its inputs unchanged.
            lbluyari.Text = ex.Message
        End Try
    End Sub
    Sub sorgula()
        Try
            sql = ""
            ' The "%" appended to each typed value turns equality into a starts-with match.
            Dim devir As Char = "%"
            Dim cmd As New SqlCommand
            If txt_nva_kullanicikod.Text <> "" Then
                sql = sql + " and kullanicikod like @kullanicikod"
                cmd.Parameters.Add("@kullanicikod", SqlDbType.NVarChar).Value = txt_nva_kullanicikod.Text & devir
            End If

            If txt_nva_ad.Text <> "" Then
                sql = sql + " and ad like @ad"
                cmd.Parameters.Add("@ad", SqlDbType.NVarChar).Value = txt_nva_ad.Text & devir
            End If
            If txt_nva_soyad.Text <> "" Then
                sql = sql + " and soyad like @soyad"
                cmd.Parameters.Add("@soyad", SqlDbType.NVarChar).Value = txt_nva_soyad.Text & devir
            End If

            ' The fixed "where 1=1" lets every optional condition start with " and " without
            ' checking whether it is the first one.
            sql = "select *" & vbTab & " from view_kullanicionmuhasebe where 1=1" + sql

            cmd.Connection = vtb.CreateConnectionFromSettings()
            cmd.CommandText = sql
            dt = New DataTable
            ' The connection is never opened here, because SqlDataAdapter.Fill opens a closed
            ' connection itself and closes it afterwards.
            Dim da As New SqlDataAdapter(cmd)
            da.Fill(dt)
            dgv_tbl_carikart.DataSource = dt
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub
    ''' <summary>
    ''' The combo is filled before yeni runs, so that setting SelectedValue to 0 works on a
    ''' populated list. Any exception here is swallowed without a message.
    ''' </summary>
    Private Sub frmcari_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            opr1.combo_doldur(ddl_int_kullaniciyetki_id, operator1.combotip.kullaniciyetki, 0, 0)
            sorgula()

            yeni()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The order is the reverse of save: the search uses the values typed into the boxes, and only
    ''' then are the inputs reset.
    ''' </summary>
    Private Sub btnara_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnara.Click
        Try

            sorgula()
            yeni()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row selected in the grid, taking its id from the "kullanici_id" cell and not
    ''' from the id text box.
    ''' </summary>
    Private Sub btnsil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsil.Click
        Try
            Dim cmd As New SqlCommand
            cmd.Connection = vtb.CreateConnectionFromSettings()
            cmd.CommandText = "delete from tbl_kullanicionmuhasebe where kullanici_id=@kullanici_id"
            cmd.Parameters.Add("@kullanici_id", SqlDbType.Int).Value = Me.dgv_tbl_carikart.CurrentRow.Cells.Item("kullanici_id").Value
            cmd.Connection.Open()
            cmd.ExecuteNonQuery()
            cmd.Connection.Close()
            yeni()
            sorgula()
            CustomerListForm.caridoldur()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same parameters as the insert, plus the id of the grid's current row. That means
    ''' the grid selection, not txt_int_kullanici_id, decides which row is overwritten.
    ''' </summary>
    Private Sub btnguncelle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnguncelle.Click
        Try
            lbluyari.Text = ""
            Dim cmd As New SqlCommand
            cmd.Connection = vtb.CreateConnectionFromSettings()
            cmd.CommandText = "update tbl_kullanicionmuhasebe set kullanicikod=@kod,ad=@ad,soyad=@soyad,kullanicisifre=@sifre,kullaniciyetki_id=@yetki_id,telefon=@telefon,email=@email,adres=@adres where kullanici_id=@kullanici_id"
            cmd.Parameters.Add("@kod", SqlDbType.NVarChar).Value = txt_nva_kullanicikod.Text
            cmd.Parameters.Add("@ad", SqlDbType.NVarChar).Value = txt_nva_ad.Text
            cmd.Parameters.Add("@soyad", SqlDbType.NVarChar).Value = txt_nva_soyad.Text
            cmd.Parameters.Add("@sifre", SqlDbType.NVarChar).Value = txt_nva_kullanicisifre.Text
            cmd.Parameters.Add("@yetki_id", SqlDbType.Int).Value = ddl_int_kullaniciyetki_id.SelectedValue
            cmd.Parameters.Add("@telefon", SqlDbType.NVarChar).Value = txt_nva_telefon.Text
            cmd.Parameters.Add("@email", SqlDbType.NVarChar).Value = txt_nva_email.Text
            cmd.Parameters.Add("@adres", SqlDbType.NVarChar).Value = txt_nva_adres.Text
            cmd.Parameters.Add("@kullanici_id", SqlDbType.Int).Value = dgv_tbl_carikart.CurrentRow.Cells.Item("kullanici_id").Value.ToString()
            cmd.Connection.Open()
            cmd.ExecuteNonQuery()
            cmd.Connection.Close()
            yeni()
            sorgula()
            CustomerListForm.caridoldur()
        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try
    End Sub

    Private Sub txtara_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtara.TextChanged
        Try
            sql = ""
            Dim devir As String = "%"


            sql = "select * from view_kullanicionmuhasebe where kod like @ara or ad like @ara "

            Dim cmd As New SqlCommand(sql, vtb.CreateConnectionFromSettings())
            cmd.Parameters.Add("@ara", SqlDbType.NVarChar).Value = txtara.Text & devir
            dt = New DataTable
            Dim da As New SqlDataAdapter(cmd)
            da.Fill(dt)
            dgv_tbl_carikart.DataSource = dt

        Catch ex As Exception
            lbluyari.Text = ex.Message
        End Try

    End Sub

    ''' <summary>
    ''' Rows whose id cell is Nothing or DBNull are skipped. Any other row is read again from the
    ''' view by its id, and the result is copied into the inputs.
    ''' </summary>
    Private Sub dgv_tbl_carikart_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgv_tbl_carikart.CellClick
        Try

            If Not (dgv_tbl_carikart.CurrentRow.Cells.Item("kullanici_id").Value Is Nothing Or IsDBNull(dgv_tbl_carikart.CurrentRow.Cells.Item("kullanici_id").Value)) Then
                Dim id_ As Integer = CInt(dgv_tbl_carikart.CurrentRow.Cells.Item("kullanici_id").Value)
                Dim sql As String
                ' The id is concatenated into the SQL only after CInt has made it an Integer.
                sql = "select * from view_kullanicionmuhasebe where kullanici_id=" & id_


                dt = vtb.oku_tabloya(sql)
                ' If the view returns no row for that id, Rows(0) throws, and the Catch shows the
                ' message.
                dr = dt.Rows(0)

                For Each dr As DataRow In dt.Rows
                    txt_int_kullanici_id.Text = dr("kullanici_id").ToString()
                    txt_nva_kullanicikod.Text = dr("kullanicikod").ToString()
                    txt_nva_ad.Text = dr("ad").ToString()
                    txt_nva_soyad.Text = dr("soyad").ToString()
                    txt_nva_telefon.Text = dr("telefon").ToString()
                    txt_nva_kullanicisifre.Text = dr("kullanicisifre").ToString()

                    txt_nva_adres.Text = dr("adres").ToString()

                    txt_nva_email.Text = dr("email").ToString()
                    ' The combo is matched by value, so its selection follows the row's
                    ' kullaniciyetki_id.
                    ddl_int_kullaniciyetki_id.SelectedValue = dr("kullaniciyetki_id")

                Next

            End If
        Catch ex As Exception
            lbluyari.Text = ex.Message.ToString

        End Try
    End Sub
End Class
