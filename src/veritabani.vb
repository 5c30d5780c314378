' Provides SQL Server access helpers plus two small form-input helpers. Each call builds a fresh
' SqlConnection, from the user settings or, for the remote variant, from a fixed string, so no
' connection object is shared between calls. The read helpers fill and return a DataTable, and the
' connection is closed again once the fill finishes; islem runs a command that returns no rows.
' The two Control helpers move focus when Enter is pressed and pad a 9-character text with a
' leading zero.
Imports System.Data.SqlClient

Public Class veritabani
    ' Namespace'e aldığım dinamik Connection string dönüş kodudur.
    ' Her sorguda bağlantı sağlansın.
    Public Function CreateConnectionFromSettings() As SqlConnection
        ' Settings are concatenated as they are, so empty values still produce a connection
        ' string; only GetConnection rejects empty fields.
        Dim connectionString As String = "Server=" & My.Settings.ServerName &
                                         ";Database=" & My.Settings.DatabaseName &
                                         ";User Id=" & My.Settings.DbUser &
                                         ";Password=" & My.Settings.DbPassword & ";"
        Return New SqlConnection(connectionString)
    End Function
    ''
    ' *** İlk çalıştırma kontrolü ***
    ' GetConnection() fonksiyonu, veritabanı ayarlarının boş olup olmadığını kontrol eder.
    ' Eğer ServerName, DatabaseName, DbUser veya DbPassword boşsa bir Exception fırlatır.
    Public Function GetConnection() As SqlConnection
        ' All four settings are checked before anything is built, so empty settings raise this
        ' exception here rather than a failure later when the connection is opened.
        If String.IsNullOrEmpty(My.Settings.ServerName) OrElse
           String.IsNullOrEmpty(My.Settings.DatabaseName) OrElse
           String.IsNullOrEmpty(My.Settings.DbUser) OrElse
           String.IsNullOrEmpty(My.Settings.DbPassword) Then
            Throw New Exception("Veritabanı ayarları boş! Lütfen bağlantı bilgilerini girin.")
        End If
        Dim connectionString As String = String.Format("Server={0};Database={1};User Id={2};Password={3};",
                                                       My.Settings.ServerName,
                                                       My.Settings.DatabaseName,
                                                       My.Settings.DbUser,
                                                       My.Settings.DbPassword)
        Return New SqlConnection(connectionString)
    End Function


    ' Her komut kendi kapalı bağlantısını alır; açıp kapatmak çağırana kalır.
    Public Function bag() As SqlConnection
        Return CreateConnectionFromSettings()
    End Function

    Public Function CreateRemoteConnection() As SqlConnection
        ' This connection does not read My.Settings; the server and the credentials are fixed in
        ' this string.
        Dim bag1 As New SqlConnection("server=203.0.113.10;database=onmuhasebe;uid=appuser;pwd=YOUR_PASSWORD")
        Return bag1
    End Function
    Public Function oku_tabloya(ByVal komut As String) As DataTable
        Dim tb As New DataTable
        Dim adaptör As SqlDataAdapter
        Dim baglanti As SqlConnection = CreateConnectionFromSettings()
        adaptör = New SqlDataAdapter(komut, baglanti)
        Try
            baglanti.Open()
            adaptör.Fill(tb)
        Finally
            ' Closing in Finally releases the connection even when Fill throws; the adapter is not
            ' disposed here.
            baglanti.Close()
        End Try
        Return tb
    End Function
    ' oku_tabloya'nın parametreli hali: değerler komuta parametre olarak gider.
    Public Function parametreliOku(ByVal komut As String, ByVal ParamArray parametreler() As SqlParameter) As DataTable
        Dim tb As New DataTable
        ' There is no explicit Open because Fill opens the closed connection itself and closes it
        ' afterwards; Using disposes all three objects even if Fill throws.
        Using baglanti As SqlConnection = CreateConnectionFromSettings(), kom As New SqlCommand(komut, baglanti), adaptör As New SqlDataAdapter(kom)
            ' ParamArray allows zero parameters, in which case the command runs with none
            ' attached.
            kom.Parameters.AddRange(parametreler)
            adaptör.Fill(tb)
        End Using
        Return tb
    End Function
    Public Function oku_tabloya1(ByVal komut As String) As DataTable
        Dim tb As New DataTable
        Dim adaptör As SqlDataAdapter
        Dim baglanti As SqlConnection = CreateRemoteConnection()
        adaptör = New SqlDataAdapter(komut, baglanti)
        Try
            baglanti.Open()
            adaptör.Fill(tb)
        Finally
            baglanti.Close()
            baglanti.Dispose()
            adaptör.Dispose()
        End Try
        Return tb
    End Function


    Public Function islem(ByVal komut As String) As String
        Dim baglanti As SqlConnection = CreateConnectionFromSettings()
        ' Open runs before the Try, so if it throws, the Finally block does not run and the
        ' exception reaches the caller.
        baglanti.Open()
        Dim kom As New SqlCommand(komut, baglanti)
        Try
            kom.ExecuteNonQuery()
        Finally
            baglanti.Close()
            baglanti.Dispose()
            kom.Dispose()
        End Try
        ' This returns the command text it was given, not an affected-row count.
        Return komut
    End Function
    Public Sub altagecir(ByVal cnt As Control, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim iKeyPressed As Integer = Convert.ToInt32(e.KeyChar)

        ' 13 is the carriage-return code that the Enter key produces.
        If iKeyPressed = 13 Then
            ' Marking the key as handled stops the control from processing Enter itself; focus
            ' then moves to the control the caller passes in.
            e.Handled = True
            cnt.Focus()
        End If
    End Sub
    Public Sub tarihduzelt(cnt As Control)
        ' A text of length 9 becomes length 10 with a leading "0"; texts of any other length are
        ' left unchanged.
        If cnt.Text.Length = 9 Then
            cnt.Text = "0" & cnt.Text
        End If
    End Sub
End Class
