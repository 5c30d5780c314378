Imports System.Data.SqlClient
Imports stokprogram

' The print buttons load their layout from the raporlar folder and show the rows their own query
' selected; a Tasarla button shows the registered columns.
<Collection("ui")>
Public Class PrintTests
    ''' <summary>
    ''' Returns the first column of every row the query yields, read as Int32. The list is sorted
    ''' ascending so it compares equal to the sorted grid values from Degerler, whatever order the
    ''' query returned.
    ''' </summary>
    Private Shared Function Idler(sql As String, ParamArray prm() As SqlParameter) As List(Of Integer)
        Dim liste As New List(Of Integer)
        Using con = New veritabani().CreateConnectionFromSettings()
            Using cmd As New SqlCommand(sql, con)
                cmd.Parameters.AddRange(prm)
                con.Open()
                Using oku = cmd.ExecuteReader()
                    While oku.Read()
                        liste.Add(oku.GetInt32(0))
                    End While
                End Using
            End Using
        End Using
        ' Sorting here matches the OrderBy in Degerler; without it, equal sets in different orders
        ' would fail Assert.Equal.
        liste.Sort()
        Return liste
    End Function

    ''' <summary>A stock card sold in lira at 10, with the next barcode the stock card screen gives.</summary>
    Private Shared Function YeniStok(ad As String) As Integer
        ' The barcode comes from the stock card form's own barkodolustur, so the row carries a
        ' barcode of the kind that screen makes. SCOPE_IDENTITY in the same batch yields the new
        ' stok_id as a decimal, which CInt turns into an Integer.
        Return CInt(Sorgu("insert into tbl_stok(barkod,stokadi,birim_id,depo_id,satisfiyati,satisparabirimi_id) values(@barkod,@stokadi,1,2,10,1) select SCOPE_IDENTITY()",
                          New SqlParameter("@barkod", CStr(Forms.frmtblmalzemekayit.barkodolustur())), New SqlParameter("@stokadi", ad)))
    End Function

    ''' <summary>A line of the document whose id column is given (iade_id or irsaliye_id).</summary>
    Private Shared Function YeniSatir(belgekolonu As String, belge As Integer, stok As Integer) As Integer
        ' belgekolonu is joined into the SQL text because a parameter cannot name a column. The
        ' lines get hareket 2, depot 2 and quantity 1, and the id of the new line is returned.
        Return CInt(Sorgu("insert into tbl_stokhareket(stok_id,hareket_id,depocikis_id,miktar," & belgekolonu & ") values(@stok_id,2,2,1,@belge) select SCOPE_IDENTITY()",
                          New SqlParameter("@stok_id", stok), New SqlParameter("@belge", belge)))
    End Function

    ''' <summary>
    ''' Makes the row with the given id current without raising any click event. The report buttons
    ''' are then clicked with that row current. First throws if the list does not show the row.
    ''' </summary>
    Private Shared Sub Sec(grid As DataGridView, kolon As String, id As Integer)
        Dim satir = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) Not r.IsNewRow AndAlso CInt(r.Cells(kolon).Value) = id)
        grid.CurrentCell = satir.Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
    End Sub

    Private Shared Function Degerler(grid As DataGridView, kolon As String) As List(Of Integer)
        ' The non-placeholder values of one column as integers, sorted ascending like Idler, so
        ' the two lists compare element by element.
        Return grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells(kolon).Value)).OrderBy(Function(x) x).ToList()
    End Function

    ''' <summary>The rows of the report window just shown, which must carry the layout's name; the window is closed.</summary>
    Private Shared Function Gosterilen(baslik As String, kolon As String) As List(Of Integer)
        ' The report window is found by its control name, and the last one open is the one this
        ' click showed. Its title must equal the layout's name. It is closed before returning so
        ' the next report check cannot pick it up instead.
        Ui.Pump(200)
        Dim pencere = Application.OpenForms.Cast(Of Form)().Last(Function(f) f.Name = "FastReportWindow")
        Assert.Equal(baslik, pencere.Text)
        Dim satirlar = Degerler(CType(pencere.Controls("rows"), DataGridView), kolon)
        pencere.Close()
        Return satirlar
    End Function

    <Fact>
    Public Sub RetailInvoiceSaveShowsItsOwnLines()
        Ui.Run(Sub()
                   Ui.LogIn()
                   ' Two items and a customer of their own give the invoice lines whose ids can be
                   ' counted on afterwards.
                   Dim stok1 = YeniStok("Fatura Kalemi A"), stok2 = YeniStok("Fatura Kalemi B")
                   Dim cari = CInt(Sorgu("insert into tbl_cari(carikodu,cariadi) values(N'R1',N'Perakende Müşteri') select SCOPE_IDENTITY()"))
                   Dim f = Forms.RetailInvoiceForm
                   f.Show()
                   ' as a list opens a new document (frmlstiade.btnsatisfaturasi_Click)
                   f.ddl_int_faturaislemturu_id.SelectedValue = 3
                   ' The movement type, the VAT choice and the outgoing depot are set to the
                   ' values the list would give a new retail invoice before any line is added.
                   f.ddl_int_hareket_id.SelectedValue = 3
                   f.VatIncludedComboBox.SelectedValue = 2
                   f.ddl_int_depocikis_id.SelectedValue = 2
                   f.txt_nva_faturano.Text = f.faturanoolustur()
                   ' Each date box gets today's short date and is then passed through
                   ' veritabani.tarihduzelt, the same as for a document the list opens.
                   For Each tarih In {f.msk_dat_faturatarihi, f.msk_dat_vadetarihi, f.msk_dat_fiilisevktarihi}
                       tarih.Text = Now.ToShortDateString
                       Call New veritabani().tarihduzelt(tarih)
                   Next
                   f.msk_dat_faturasaati.Text = Now.ToLongTimeString
                   f.txt_int_cari_id.Text = cari ' what the customer list writes back
                   ' Writing each item id into the stock box and clicking add gives one line per
                   ' item.
                   For Each stok In {stok1, stok2}
                       f.txt_int_stok_id.Text = stok
                       f.btnstokekle.PerformClick()
                   Next
                   ' The invoice id is read before saving, because saving shows the report at
                   ' once.
                   Dim fatura = CInt(f.txt_int_fatura_id.Text)
                   f.btnfaturaguncelle.PerformClick()
                   Dim rapor = Gosterilen("Fatura", "stokhareket_id")
                   ' Saving also moves onto the invoice the lines whose fis_id is the form's -1.
                   Assert.Equal(Idler("select stokhareket_id from tbl_stokhareket where fatura_id=@fatura_id", New SqlParameter("@fatura_id", fatura)), rapor)
                   ' Besides matching the report, the invoice must hold exactly the two lines of
                   ' this test's items, so neither was lost when the lines were moved onto it.
                   Assert.Equal(2, Idler("select stokhareket_id from tbl_stokhareket where fatura_id=@fatura_id and stok_id in (@stok1,@stok2)",
                                         New SqlParameter("@fatura_id", fatura), New SqlParameter("@stok1", stok1), New SqlParameter("@stok2", stok2)).Count)
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub ReturnListPrintsTheSelectedReturn()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim liste = Forms.frmlstiade
                   ' The return is inserted directly under the number the list itself would
                   ' propose, with type 2 and depot 2, and then gets two lines of new items.
                   Dim no = CStr(liste.faturanoolustur(2))
                   Dim iade = CInt(Sorgu("insert into tbl_iade(iadeno,iadetarihi,iadeislemturu_id,depogiris_id) values(@no,@tarih,2,2) select SCOPE_IDENTITY()",
                                         New SqlParameter("@no", no), New SqlParameter("@tarih", SqlDbType.Date) With {.Value = Today}))
                   Dim satir1 = YeniSatir("iade_id", iade, YeniStok("İade Kalemi A"))
                   Dim satir2 = YeniSatir("iade_id", iade, YeniStok("İade Kalemi B"))
                   liste.Show()
                   ' Filtering by its number puts the return into the list, and Sec makes its row
                   ' current for the report button. The report must then list exactly its two
                   ' lines in ascending id order.
                   liste.txt_nva_iadeno.Text = no
                   Sec(liste.dgv_tbl_faturaliste, "iade_id", iade)
                   liste.btnrapor.PerformClick()
                   Assert.Equal({satir1, satir2}, Gosterilen("İade", "stokhareket_id"))
                   liste.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub WaybillListPrintsTheSelectedWaybill()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim liste = Forms.frmlstirsaliye
                   ' Same as the return case but for a dispatch note: the number comes from
                   ' fisnoolustur and the note is filtered by irsaliyeno in dgv_tbl_stokfisliste.
                   Dim no = CStr(liste.fisnoolustur(2))
                   Dim irsaliye = CInt(Sorgu("insert into tbl_irsaliye(irsaliyeno,irsaliyetarihi,irsaliyeislemturu_id,depogiris_id) values(@no,@tarih,2,2) select SCOPE_IDENTITY()",
                                             New SqlParameter("@no", no), New SqlParameter("@tarih", SqlDbType.Date) With {.Value = Today}))
                   Dim satir1 = YeniSatir("irsaliye_id", irsaliye, YeniStok("İrsaliye Kalemi A"))
                   Dim satir2 = YeniSatir("irsaliye_id", irsaliye, YeniStok("İrsaliye Kalemi B"))
                   liste.Show()
                   liste.txt_nva_irsaliyeno.Text = no
                   Sec(liste.dgv_tbl_stokfisliste, "irsaliye_id", irsaliye)
                   liste.btnrapor.PerformClick()
                   Assert.Equal({satir1, satir2}, Gosterilen("İrsaliye", "stokhareket_id"))
                   liste.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub StockCardBarcodeReportShowsEveryItem()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim stok = YeniStok("Barkod Etiketi")
                   Dim f = Forms.frmtblmalzemekayit
                   f.Show()
                   ' A row is made current before the report button is clicked. Even so, the
                   ' barcode report must list every item in tbl_stok, not only the selected one.
                   Sec(f.dgv_tbl_malzeme, "stok_id", stok)
                   f.btnrapor.PerformClick()
                   Dim rapor = Gosterilen("Barkod Lazer", "stok_id")
                   Assert.Contains(stok, rapor)
                   Assert.Equal(Idler("select stok_id from tbl_stok"), rapor)
                   ' A search that finds nothing leaves no row to print from: the label says so.
                   f.txtara.Text = Guid.NewGuid().ToString("N")
                   f.btnrapor.PerformClick()
                   Assert.NotEqual("", f.lbluyari.Text)
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub StockListReportShowsTheItemsOfTheNameFilter()
        Ui.Run(Sub()
                   Ui.LogIn()
                   ' A random eight-character suffix makes the name prefix unique to this run, so
                   ' only a and b match it. "Başka Kalem" is inserted to show that the filter
                   ' leaves other items out.
                   Dim ad = "Liste " & Guid.NewGuid().ToString("N").Substring(0, 8)
                   Dim a = YeniStok(ad & " A"), b = YeniStok(ad & " B")
                   YeniStok("Başka Kalem")
                   Dim f = Forms.rpstokliste
                   f.Show()
                   f.txt_nva_stokadi.Text = ad
                   f.Button1.PerformClick()
                   Assert.Equal({a, b}, Gosterilen("Stok Listesi", "stok_id"))
                   ' Without its layout file the report shows why.
                   Dim dosya = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "raporlar", "stoklistesi.frx")
                   IO.File.Move(dosya, dosya & ".yok")
                   Try
                       Ui.Messages.Clear()
                       f.Button1.PerformClick()
                       Assert.Single(Ui.Messages)
                   Finally
                       IO.File.Move(dosya & ".yok", dosya)
                   End Try
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub StockListDesignShowsTheQueryColumns()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim f = Forms.rpstokliste
                   f.Show()
                   ' btnara fills the grid from the report query, and the DataTable's column names
                   ' become the expected design columns.
                   f.btnara.PerformClick()
                   Dim beklenen = CType(f.dgv_view_stokhareket.DataSource, DataTable).Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToList()
                   ' The designer is modal: a timer reads its column list and closes it.
                   Dim sutunlar As List(Of String) = Nothing
                   ' The timer's ticks run inside the designer's modal message loop. Until the
                   ' designer window exists each tick returns early. The timer is stopped before
                   ' the window is read so a later tick cannot act on a closed window.
                   Dim zamanlayici As New Timer With {.Interval = 200}
                   AddHandler zamanlayici.Tick, Sub()
                                                    Dim pencere = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(p) p.Name = "FastReportWindow")
                                                    If pencere Is Nothing Then Return
                                                    zamanlayici.Stop()
                                                    Dim grid = CType(pencere.Controls("columns"), DataGridView)
                                                    sutunlar = grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("column").Value)).ToList()
                                                    pencere.Close()
                                                End Sub
                   zamanlayici.Start()
                   ' PerformClick returns only after the modal designer closes, so the timer is
                   ' disposed afterwards. If the designer never opened, sutunlar stays Nothing and
                   ' the comparison fails.
                   f.Button2.PerformClick()
                   zamanlayici.Dispose()
                   Assert.Equal(beklenen, sutunlar)
                   f.Close()
               End Sub)
    End Sub
End Class
