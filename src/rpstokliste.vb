' Lets the user filter a stock list by name, show it in a grid, and view or design a FastReport
' report over the same rows. Every path builds its query through sorgula, which reads the name
' text box. The search button loads the grid through vtb.oku_tabloya. The report and design
' buttons fill a DataSet with a SqlDataAdapter on a connection from vtb, then register it with the
' report. The grid shows purchase and sale price columns as Turkish currency.
Imports System.Data.SqlClient
Imports FastReport ' Import FastReport namespace


Public Class rpstokliste
    Dim opr1 As New operator1
    Dim vtb As New veritabani
    Dim dt As DataTable
    Dim dtmalzeme As DataTable
    Dim dtmalzemehareketdetay As DataTable
    Dim dtcari As DataTable
    Dim dtfisdetay As DataTable
    Dim dtfaturabaslik As DataTable
    Dim dr As DataRow
    Dim drmalzeme As DataRow
    Dim drstokfisdetay As DataRow
    Dim drstokfisbaslik As DataRow
    Dim drcari As DataRow
    Dim drhareket As DataRow
    Dim drmalzemehareket As DataRow
    Dim drmalzemehareketdetay As DataRow
    Dim drfisdetay As DataRow
    Dim drfaturabaslik As DataRow

    Dim girissaat As String
    Dim islemtarihim As String
    Dim uyari As String
    Dim sql As String
    Dim sqlmalzeme As String
    Dim sqlcari As String
    Dim sqlmalzemehareketdetay As String
    Dim taksitsayisi As Integer
    Dim malzememiktar As Integer
    Dim malzemeid As Integer
    Dim cariid As Integer
    Dim uyeid As Integer
    Dim malzemehareketid As Integer
    Dim malzemehareketdetayid As Integer
    Dim ddl_deg As Integer
    Dim faturano As Integer
    Dim birimfiyati As Integer
    Dim tutari As Integer
    Dim toplamtutar As Integer
    Dim a As Integer = 1
    Dim str As String = "%"
    Dim odemetarih As Date

    ''' <summary>
    ''' Acts only on columns whose name contains alisfiyati or satisfiyati; with tr-TR grouping,
    ''' 1234.5 is shown as "1.234,50 ₺".
    ''' </summary>
    Private Sub dgv_view_stokhareket_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgv_view_stokhareket.CellFormatting
        Dim colname = dgv_view_stokhareket.Columns(e.ColumnIndex).Name

        ' Ücret sütunlarını kontrol et
        If colname.Contains("alisfiyati") Or colname.Contains("satisfiyati") Then
            ' Empty or non-numeric cells keep the grid's default formatting.
            If e.Value IsNot Nothing AndAlso IsNumeric(e.Value) Then
                ' Türkçe kültür biçimi
                Dim turkishCulture As New System.Globalization.CultureInfo("tr-TR")
                ' Değeri Decimal türüne dönüştür
                Dim ucret As Decimal = Convert.ToDecimal(e.Value)
                ' Değeri Türkçe kültür biçimine göre dönüştür ve göster
                e.Value = ucret.ToString("#,##0.00", turkishCulture) & " ₺"
                e.FormattingApplied = True ' Bu satırı ekleyerek veri biçimlendirmeyi belirtiyoruz
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only clears the filter; the grid keeps its rows until the search button runs again.
    ''' </summary>
    Private Sub btnyeni_Click(sender As Object, e As EventArgs) Handles NewButton.Click
        txt_nva_stokadi.Text = ""
    End Sub

    Sub doldur()

    End Sub

    ''' <summary>
    ''' Builds the query and also leaves it in the sql field. With an empty name it returns every
    ''' row of view_stokliste. "where 1=1" lets the optional clause start with "and".
    ''' </summary>
    Function sorgula()
        Try
            sql = ""
            Dim yuzde As String = "%"

            If txt_nva_stokadi.Text <> "" Then
                ' Doubling quotes keeps the name inside the literal: O'Neil becomes like
                ' '%O''Neil%'.
                sql = " and stokadi like '" & yuzde & txt_nva_stokadi.Text.Replace("'", "''") & yuzde & "'"

            End If
            sql = "select * from view_stokliste where 1=1 " & sql
            Return sql

        Catch ex As Exception
        End Try
    End Function

    Private Sub btnara_Click(sender As Object, e As EventArgs) Handles btnara.Click

        ' The query is rebuilt on each click, so the grid follows the current text.
        dt = vtb.oku_tabloya((sorgula))
        dgv_view_stokhareket.DataSource = dt

    End Sub

    Sub tasarla()
        Try
            ' SQL sorgusuyla veri tabanından verileri çekmek için
            Dim veriTablosu = New SqlDataAdapter((sorgula), vtb.CreateConnectionFromSettings())

            ' Verileri DataSet'e doldurmak için
            Dim dataSet = New DataSet()
            ' Fill puts the rows into a table in the DataSet, and that DataSet is what the report
            ' designer receives.
            veriTablosu.Fill(dataSet)

            ' FastReport Raporunu Oluştur
            Dim raporu = New FastReport.Report()

            ' DataSet'i FastReport Raporu'na kaydedin
            raporu.RegisterData(dataSet)

            ' Raporu tasarlamak için (Designer modu açılır)
            raporu.Design(True)
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub rpstokdurum_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        doldur()
    End Sub

    ''' <summary>
    ''' Runs the same query as the grid and shows the saved stoklistesi.frx template from the
    ''' raporlar folder under the application's base directory.
    ''' </summary>
    Private Sub btnrapor_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim sql = sorgula()

            ' SQL sorgusuyla veri tabanından verileri çekmek için
            Dim veriTablosu = New SqlDataAdapter(sql, vtb.CreateConnectionFromSettings())

            ' Verileri DataSet'e doldurmak için
            Dim dataSet = New DataSet()
            veriTablosu.Fill(dataSet)

            ' FastReport Raporunu Oluştur
            Dim raporu = New FastReport.Report()

            ' DataSet'i FastReport Raporu'na kaydedin
            raporu.RegisterData(dataSet)

            ' FastReport raporunu yükleyin
            raporu.Load(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "raporlar", "stoklistesi.frx"))

            ' Rapor görüntülenmeden önce verilerin bağlandığından emin olun
            raporu.AutoFillDataSet = True

            ' Raporu görüntüleyin
            raporu.Show()

        Catch ex As Exception
            ' A missing template, a failed connection or a bad query all end here as a message
            ' box.
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the designer with the current query's data, so the template can be edited against real
    ''' columns.
    ''' </summary>
    Private Sub btntasarla_Click(sender As Object, e As EventArgs) Handles Button2.Click
        tasarla()
    End Sub
End Class
