Imports System.Data.SqlClient
Imports stokprogram

<Collection("ui")>
Public Class LoginTests
    ''' <summary>
    ''' The helper shows the login form, fills in the code and password, presses the button and
    ''' returns the form so a test can inspect it.
    ''' </summary>
    Private Shared Function Login(kod As String, sifre As String) As frmtblgiris
        Dim f = Forms.frmtblgiris
        f.Show()
        f.txt_nva_kod.Text = kod
        f.txt_nva_sifre.Text = sifre
        f.btngiris.PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub DemoUserSeesMainMenuWithUserMenu()
        Ui.Run(Sub()
                   Ui.Messages.Clear()
                   Dim f = Login("1", "1")
                   Assert.Empty(Ui.Messages)
                   ' A successful login hides the login form and shows the main form, whose user
                   ' menu is available.
                   Assert.False(f.Visible, "login")
                   Assert.True(Forms.onmuhasebe.Visible, "main")
                   Assert.True(Forms.onmuhasebe.KullanıcıToolStripMenuItem.Available, "menu")
                   ' The main form is hidden again, so the tests that follow log in from a hidden
                   ' main form.
                   Forms.onmuhasebe.Hide()
               End Sub)
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefused()
        Ui.Run(Sub()
                   Dim f = Login("1", "yanlis")
                   ' A wrong password shows its message on the login form's warning label.
                   Assert.Equal("Bilgileri kontrol ediniz!", f.lbluyari.Text)
                   f.Hide()
               End Sub)
    End Sub

    <Fact>
    Public Sub StoppedServerGivesConnectionMessage()
        Dim root = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..\..\..\..\..\stubs"))
        ' The script stops the database server, so the login below cannot connect.
        Process.Start("bash", IO.Path.Combine(root, "stop-sqlserver.sh")).WaitForExit()
        ' The program starts with no pooled connection; earlier tests left some.
        SqlConnection.ClearAllPools()
        Try
            Ui.Run(Sub()
                       Ui.Messages.Clear()
                       Dim f = Login("1", "1")
                       Ui.Pump()
                       Assert.Contains(Ui.Messages, Function(m) m.StartsWith("Bağlantı başarısız"))
                       f.Hide()
                   End Sub)
        Finally
            ' The Finally block restarts the services even when an assertion fails, so the tests
            ' that follow have a database.
            Process.Start("bash", IO.Path.Combine(root, "start-services.sh")).WaitForExit()
            ' The pool keeps the failed login's error for a while; the next tests start afresh.
            SqlConnection.ClearAllPools()
        End Try
    End Sub

    <Fact>
    Public Sub MoreThan500StockMovementsEndTheDemo()
        Dim cs = "Server=127.0.0.1;Database=onmuhasebe;User Id=DB_USER_PLACEHOLDER;Password=DB_PASSWORD_PLACEHOLDER;"
        Using conn As New SqlConnection(cs)
            conn.Open()
            ' Inserting 501 movements pushes the count past 500.
            For i = 1 To 501
                Using cmd As New SqlCommand("insert into tbl_stokhareket(stok_id,miktar) values(@stok_id,1)", conn)
                    ' The negative stok_id marks these rows, so the Finally block below deletes
                    ' exactly them.
                    cmd.Parameters.AddWithValue("@stok_id", -501)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        Try
            Ui.Run(Sub()
                       Ui.Messages.Clear()
                       Dim f = Login("1", "1")
                       Assert.Contains(Ui.Messages, Function(m) m.StartsWith("Programın Demo Sürümünü"))
                       ' Once the limit is reached, the login shows the demo message and disposes
                       ' the login form.
                       Assert.True(f.IsDisposed)
                   End Sub)
        Finally
            Using conn As New SqlConnection(cs), cmd As New SqlCommand("delete from tbl_stokhareket where stok_id=@stok_id", conn)
                cmd.Parameters.AddWithValue("@stok_id", -501)
                conn.Open()
                cmd.ExecuteNonQuery()
            End Using
        End Try
    End Sub
End Class
