Imports System.Data.SqlClient
Imports System.Management
''' <summary>
''' Lets a user test SQL Server connection details and then sign in with a user code and password,
''' opening the main onmuhasebe form on success. The login handler opens a connection first and only
''' if that succeeds saves the details to My.Settings, runs three row-count limits and queries
''' view_kullanicionmuhasebe. A separate handler reads the processor id through WMI and writes it
''' into a tbl_lisans row, reached through oku_tabloya1 and CreateRemoteConnection. The sql, dt, dr,
''' dt2 and dr2 fields are shared scratch state that each handler overwrites.
''' </summary>
Public Class frmtblgiris

    Dim opr1 As New operator1
    Dim ddl_deg As Integer
    Dim dr As DataRow
    Dim dr2 As DataRow
    Dim vtb As New veritabani
    Dim dt As DataTable
    Dim dt2 As DataTable
    Dim uyari As String
    Dim sql As String
    Dim sr As String
    ''' <summary>
    ''' Together with the code box handler below, key presses move along the chain code box,
    ''' password box, login button via vtb.altagecir.
    ''' </summary>
    Private Sub txt_nva_sifre_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_nva_sifre.KeyPress
        vtb.altagecir(btngiris, e)
    End Sub
   
    Private Sub btntest_Click(sender As Object, e As EventArgs) Handles btntest.Click
        Try
            ' The connection is only opened and disposed here; unlike the login button, nothing is
            ' saved on success.
            Dim cs As String = "Server=" & txtserver.Text & ";Database=" & txtdatabase.Text & ";User Id=" & txtuser.Text & ";Password=" & txtpassword.Text & ";"
            Using baglanti As New SqlClient.SqlConnection(cs)
                baglanti.Open()
                MessageBox.Show("Bağlantı başarılı ✅")
            End Using
        Catch ex As Exception
            MessageBox.Show("Bağlantı hatası ❌" & vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub txt_nva_kod_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_nva_kod.KeyPress
        vtb.altagecir(txt_nva_sifre, e)
    End Sub

    Private Sub btngiris_Click(sender As Object, e As EventArgs) Handles btngiris.Click
        Dim server = txtserver.Text
        Dim database = txtdatabase.Text
        Dim user = txtuser.Text
        Dim password = txtpassword.Text
        Dim cs As String = String.Format("Server={0};Database={1};User Id={2};Password={3};",
                                        server, database, user, password)

        ' Stays False when Open throws, so the block below, including the settings write, runs
        ' only after a successful open.
        Dim isConnected As Boolean = False
        Try
            Using conn As New SqlClient.SqlConnection(cs)
                conn.Open() ' Bağlantıyı test et
                isConnected = True
            End Using
        Catch ex As Exception
            isConnected = False
            MessageBox.Show("Bağlantı başarısız ❌" & vbCrLf & ex.Message)
        End Try

        If isConnected Then
            ' Settings are saved before the user lookup, so a working connection is kept even when
            ' the user code or password turns out to be wrong.
            My.Settings.ServerName = server
            My.Settings.DatabaseName = database
            My.Settings.DbUser = user
            My.Settings.DbPassword = password
            My.Settings.Save()
            ' Each check loads the whole table and compares its row count: 500 rows passes, 501
            ' shows the message and closes both forms; the three tables are checked independently.
            If vtb.oku_tabloya("select * from tbl_carihareket").Rows.Count > 500 Then
                MessageBox.Show("Programın Demo Sürümünü Kullanıyorsunuz Orjinal Programı Satın almak için irtibata geçiniz 05550000000")
                Me.Close()
                onmuhasebe.Close()
            End If
            If vtb.oku_tabloya("select * from tbl_kasahareket").Rows.Count > 500 Then
                MessageBox.Show("Programın Demo Sürümünü Kullanıyorsunuz Orjinal Programı Satın almak için irtibata geçiniz 05550000000")
                Me.Close()
                onmuhasebe.Close()
            End If
            If vtb.oku_tabloya("select * from tbl_stokhareket").Rows.Count > 500 Then
                MessageBox.Show("Programın Demo Sürümünü Kullanıyorsunuz Orjinal Programı Satın almak için irtibata geçiniz 05550000000")
                Me.Close()
                onmuhasebe.Close()
            End If
            ' Hidden before every lookup, so the menu is visible only when the row found below
            ' grants it.
            onmuhasebe.KullanıcıToolStripMenuItem.Visible = False
            ' Single quotes are doubled so typed quotes stay inside the SQL string literals.
            sql = "select * from view_kullanicionmuhasebe where kullanicikod='" & txt_nva_kod.Text.Replace("'", "''") & "' and kullanicisifre='" & txt_nva_sifre.Text.Replace("'", "''") & "'"
            dt = vtb.oku_tabloya(sql)
            If dt.Rows.Count > 0 Then
                dr = dt.Rows(0)
                For Each dr In dt.Rows
                    ' Each returned row is compared again in code against the typed code and
                    ' password before the main form is shown.
                    If txt_nva_kod.Text = dr("kullanicikod") And txt_nva_sifre.Text = dr("kullanicisifre") Then
                        Me.Hide()
                        Dim muhasabe As New onmuhasebe
                        onmuhasebe.Show()
                        onmuhasebe.Show()
                        ' A kullaniciyetki_id of 1 is the only value that makes the user menu
                        ' visible again.
                        If dr("kullaniciyetki_id") = 1 Then
                            onmuhasebe.KullanıcıToolStripMenuItem.Visible = True
                        End If

                    End If
                Next
            Else
                ' Reached only when the query returns no rows; a failed connection is reported by
                ' the message box instead.
                lbluyari.Text = "Bilgileri kontrol ediniz!"
            End If
        End If
    End Sub


    Private Sub btnlisansla_Click(sender As Object, e As EventArgs) Handles btnlisansla.Click
        Dim mbSerialNo As String = ""
        ' The loop keeps the last ProcessorId returned, so with several processors the last one
        ' listed is used.
        Dim searcher As New ManagementObjectSearcher("Select * FROM WIN32_Processor")

        Dim reslt As ManagementObjectCollection = searcher.Get()

        Dim aa As ManagementObject
        For Each aa In reslt
            mbSerialNo = aa("ProcessorId").ToString()
        Next
        txtcpuno.Text = mbSerialNo
        lbluyari.Text = ""
        ' Looks for a row that already pairs this licence code with this processor id.
        sql = "select * from tbl_lisans where lisans='" & txtlisansno.Text.Replace("'", "''") & "' and cpuno='" & txtcpuno.Text.Replace("'", "''") & "'"
        dt = vtb.oku_tabloya1(sql)
        If dt.Rows.Count > 0 Then
            dr = dt.Rows(0)
            For Each dr In dt.Rows
                ' Only a row whose licence and cpuno equal the typed values exactly is reported as
                ' already taken.
                If txtlisansno.Text = dr("lisans") And txtcpuno.Text = dr("cpuno") Then
                    lbllisansuyari.Text = "Bu Lisans kodu alınmış"
                Else
                    Dim duzenle As New SqlCommand
                    duzenle.Connection = vtb.CreateRemoteConnection()
                    duzenle.CommandText = "UPDATE  tbl_lisans SET cpuno=@cpuno,durum=@durum where lisans=@lisans"
                    With duzenle.Parameters
                        .Add("@cpuno", SqlDbType.NVarChar).Value = txtcpuno.Text
                        .Add("@durum", SqlDbType.NVarChar).Value = "E"
                        .Add("@lisans", SqlDbType.NVarChar).Value = txtlisansno.Text

                    End With
                    duzenle.Connection.Open()
                    duzenle.ExecuteNonQuery()
                    duzenle.Connection.Close()
                    sql = "select * from tbl_lisans where lisans='" & txtlisansno.Text.Replace("'", "''") & "' and cpuno='" & txtcpuno.Text.Replace("'", "''") & "'"
                    dt2 = vtb.oku_tabloya1(sql)
                    If dt2.Rows.Count > 0 Then
                        dr2 = dt2.Rows(0)
                        For Each dr2 In dt.Rows
                            If txtlisansno.Text = dr2("lisans") And txtcpuno.Text = dr2("cpuno") Then
                                lbllisansuyari.Text = "lisanslı"

                            End If
                        Next
                    End If
                End If

            Next
        Else
            ' No row has this pair yet, so the row holding the licence code gets this cpuno and
            ' durum "E"; if no row has that licence code, the update changes nothing, the re-read
            ' below is empty and the label keeps its text.
            Dim duzenle As New SqlCommand
            duzenle.Connection = vtb.CreateRemoteConnection()
            duzenle.CommandText = "UPDATE  tbl_lisans SET cpuno=@cpuno,durum=@durum where lisans=@lisans"
            With duzenle.Parameters
                .Add("@cpuno", SqlDbType.NVarChar).Value = txtcpuno.Text
                .Add("@durum", SqlDbType.NVarChar).Value = "E"
                .Add("@lisans", SqlDbType.NVarChar).Value = txtlisansno.Text

            End With
            duzenle.Connection.Open()
            duzenle.ExecuteNonQuery()
            duzenle.Connection.Close()
            ' Re-reads the pair after the update; "lisanslı" is shown only if the update produced
            ' a matching row.
            sql = "select * from tbl_lisans where lisans='" & txtlisansno.Text.Replace("'", "''") & "' and cpuno='" & txtcpuno.Text.Replace("'", "''") & "'"
            dt2 = vtb.oku_tabloya1(sql)
            If dt2.Rows.Count > 0 Then
                dr2 = dt2.Rows(0)
                For Each dr2 In dt2.Rows
                    If txtlisansno.Text = dr2("lisans") And txtcpuno.Text = dr2("cpuno") Then
                        lbllisansuyari.Text = "lisanslı"

                    End If
                Next
            End If
        End If

    End Sub

    Private Sub frmtblgiris_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        grpserver.Visible = False
        ' Only the server name is restored from settings; an empty value falls back to the
        ' built-in address.
        txtserver.Text = My.Settings.ServerName
        If String.IsNullOrEmpty(txtserver.Text) Then
            txtserver.Text = "203.0.113.10"
        End If
        ' Database, user and password fields are reset on every load, even though the login button
        ' saves them to settings.
        txtdatabase.Text = "onmuhasebe"
        txtuser.Text = "DB_USER_PLACEHOLDER"
        txtpassword.Text = "DB_PASSWORD_PLACEHOLDER"
        txt_nva_sifre.PasswordChar = "*"
        ' The licence code box, its button and label start hidden, and the warning label starts
        ' with the demo notice.
        txtlisansno.Visible = False
        btnlisansla.Visible = False
        lbllisansno.Visible = False
        lbllisansuyari.Text = "Demo Programı Kullanıyorsunuz Satın Almak için irtibata geçiniz"

    End Sub

End Class
