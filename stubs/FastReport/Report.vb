' Stand-in for FastReport.Report (FastReport .NET is not served here).
' It loads a .frx layout file, and shows the registered data: Show lists the rows under the
' report's name, Design lists the registered columns. It draws no real report.
Namespace FastReport
    Public Class Report
        Private _data As DataSet
        Private _name As String = ""

        Public Property AutoFillDataSet As Boolean

        Public Sub RegisterData(data As DataSet)
            _data = data
        End Sub

        Public Sub Load(fileName As String)
            If Not IO.File.Exists(fileName) Then Throw New IO.FileNotFoundException("Rapor dosyası bulunamadı", fileName)
            Dim doc As New Xml.XmlDocument()
            doc.Load(fileName)
            _name = doc.DocumentElement.GetAttribute("ReportInfo.Name")
            If _name = "" Then _name = IO.Path.GetFileNameWithoutExtension(fileName)
        End Sub

        ''' <summary>
        ''' Only the first table is ever shown, and with nothing registered the grid is empty;
        ''' FastReport itself registers every table of the DataSet as a data source.
        ''' </summary>
        Private Function Table() As DataTable
            If _data Is Nothing OrElse _data.Tables.Count = 0 Then Return New DataTable()
            Return _data.Tables(0)
        End Function

        Private Function Window(title As String, grid As DataGridView) As Form
            Dim f As New Form With {.Text = title, .Width = 800, .Height = 500, .Name = "FastReportWindow"}
            grid.Dock = DockStyle.Fill
            grid.ReadOnly = True
            f.Controls.Add(grid)
            Return f
        End Function

        Public Sub Show()
            Window(_name, New DataGridView With {.Name = "rows", .DataSource = Table()}).Show()
        End Sub

        Public Function Design() As Boolean
            Return Design(True)
        End Function

        Public Function Design(modal As Boolean) As Boolean
            Dim columns As New DataGridView With {.Name = "columns"}
            columns.Columns.Add("column", "Sütun")
            columns.Columns.Add("type", "Tür")
            For Each c As DataColumn In Table().Columns
                columns.Rows.Add(c.ColumnName, c.DataType.Name)
            Next
            Dim f = Window("Tasarım: " & _name, columns)
            If modal Then f.ShowDialog() Else f.Show()
            Return True
        End Function
    End Class
End Namespace
