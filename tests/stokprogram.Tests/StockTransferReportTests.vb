Imports stokprogram

' The warehouse transfer slip and the three stock reports, each opened from the main menu and fed
' a stock through StockEntryListForm. The figures come from slips entered through the program's
' own slip forms (StockEntryForm, StockExitForm, the transfer slip).
<Collection("ui")>
Public Class StockTransferReportTests
    <Fact>
    Public Sub TransferOfThreeMovesThreeFromSourceToTarget()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim stok = YeniStok()

                   Forms.onmuhasebe.DepoTransferToolStripMenuItem.PerformClick()
                   Dim fis = Forms.frmhrkdepolararasiaktarimfisi
                   fis.btnmalzemekartiac.PerformClick()
                   StokSec(stok)
                   fis.txt_int_miktar.Text = "3"
                   ' Warehouse 2 is the source and 1 the target.
                   fis.ddl_int_depocikis_id.SelectedValue = 2
                   fis.ddl_int_depogiris_id.SelectedValue = 1
                   fis.btnkaydet.PerformClick()
                   ' An empty warning label after Kaydet means the transfer was accepted.
                   Assert.Equal("", fis.lbluyari.Text)
                   fis.Close()

                   ' The transfer stores two lines of 3: the one with hareket_id 2 carries
                   ' depocikis_id 1, the id picked as target, and the one with hareket_id 3
                   ' carries 2, the id picked as source.
                   Dim satirlar = Oku("select depocikis_id,hareket_id,miktar from tbl_stokhareket where stok_id=@p0 order by hareket_id", stok)
                   Assert.Equal(2, satirlar.Rows.Count)
                   Assert.Equal({1, 2, 3}, satirlar.Rows(0).ItemArray.Select(Function(v) CInt(v)).ToArray())
                   Assert.Equal({2, 3, 3}, satirlar.Rows(1).ItemArray.Select(Function(v) CInt(v)).ToArray())
               End Sub)
    End Sub

    <Fact>
    Public Sub MovementReportShowsTheEntrySlipLine()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim stok = YeniStok()
                   ' One entry line of 2 pieces at 10.
                   GirisFisi(stok, {2, 10})

                   Forms.onmuhasebe.StokHareketRaporuToolStripMenuItem.PerformClick()
                   Dim rapor = Forms.rpstokhareket
                   rapor.btnmalzemekartiac.PerformClick()
                   StokSec(stok)
                   ' Picking the stock fills the report grid, whose DataSource is read as a
                   ' DataTable.
                   Dim dt As DataTable = rapor.dgv_view_stokhareket.DataSource
                   Assert.Equal(1, dt.Rows.Count)
                   Dim satir = dt.Rows(0)
                   Assert.Equal(Today, CDate(satir("tarih")))
                   Assert.Equal("Stok Girişi", satir("belge"))
                   Assert.Equal("Giriş", satir("hareket"))
                   Assert.Equal("Merkez Depo", satir("depoadi"))
                   Assert.Equal(2, CInt(satir("miktar")))
                   Assert.Equal(10D, CDec(satir("tlbirimfiyat")))
                   rapor.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub CostListAveragesTwoPurchasesOfTwoAtTenAndTwenty()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim stok = YeniStok()
                   ' Two lines of 2 at 10 and 2 at 20: (2·10 + 2·20) / 4 = 15.
                   GirisFisi(stok, {2, 10}, {2, 20})

                   Forms.onmuhasebe.MaliyetListesiToolStripMenuItem.PerformClick()
                   Dim rapor = Forms.rpmaliyetlistesi
                   rapor.btnmalzemekartiac.PerformClick()
                   StokSec(stok)
                   Dim dt As DataTable = rapor.dgv_tbl_stokhareket.DataSource
                   ' One row per entry line, in the order they were added.
                   Assert.Equal({10D, 20D}, dt.Rows.Cast(Of DataRow)().Select(Function(r) CDec(r("tlbirimfiyat"))).ToArray())
                   Assert.Equal(15D, CDec(rapor.txt_mny_ortalamamaliyet.Text))
                   rapor.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub MonthlyReportSplitsPurchasesFromSales()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim stok = YeniStok()
                   GirisFisi(stok, {2, 10})
                   ' One exit line of 1 piece at 15.
                   CikisFisi(stok, {1, 15})

                   Forms.onmuhasebe.AylikAlisSatisToolStripMenuItem.PerformClick()
                   Dim rapor = Forms.rpaylikalissatis
                   rapor.btnmalzemekartiac.PerformClick()
                   StokSec(stok)
                   Dim dt As DataTable = rapor.dgv_aylikalissatis.DataSource
                   Assert.Equal(1, dt.Rows.Count)
                   ' The report keys its rows by month as yyyy-MM; both slips fall in the current
                   ' month, hence one row.
                   Assert.Equal(Today.ToString("yyyy-MM"), dt.Rows(0)("ay"))
                   ' After the month column: entry quantity 2, entry amount 2·10 = 20, exit
                   ' quantity 1, exit amount 1·15 = 15.
                   Assert.Equal({2, 20, 1, 15}, dt.Rows(0).ItemArray.Skip(1).Select(Function(v) CInt(v)).ToArray())
                   rapor.Close()
               End Sub)
    End Sub

    ' An entry slip (type 2) opened with the slip list's new-entry button, with one line per {quantity, price}.
    Private Sub GirisFisi(stok As Integer, ParamArray satirlar As Integer()())
        ' The slip list is shown directly rather than from the menu, then its new-entry button
        ' opens an empty entry slip.
        Forms.frmlststokfisleri.Show()
        Forms.frmlststokfisleri.btngirisfisi.PerformClick()
        Dim f = Forms.StockEntryForm
        ' Section 1 and a newly inserted customer are set before any line is added.
        f.ddl_int_bolum_id.SelectedValue = 1
        f.txt_int_cari_id.Text = YeniCari()
        For Each s In satirlar
            f.btnmalzemekartiac.PerformClick()
            StokSec(stok)
            ' The integers are put into Text by implicit conversion; the price typed here replaces
            ' the one filled from the stock card.
            f.txt_int_miktar.Text = s(0)
            f.txt_mny_birimfiyat.Text = s(1)
            f.btnstokekle.PerformClick()
        Next
        f.Close()
    End Sub

    ' An exit slip (type 3), opened with the list's new-exit button.
    Private Sub CikisFisi(stok As Integer, ParamArray satirlar As Integer()())
        Forms.frmlststokfisleri.Show()
        Forms.frmlststokfisleri.btncikisfisi.PerformClick()
        Dim f = Forms.StockExitForm
        f.ddl_int_bolum_id.SelectedValue = 1
        f.txt_int_cari_id.Text = YeniCari()
        For Each s In satirlar
            f.btnmalzemekartiac.PerformClick()
            StokSec(stok)
            f.txt_int_miktar.Text = s(0)
            f.txt_mny_birimfiyat.Text = s(1)
            f.btnstokekle.PerformClick()
        Next
        f.Close()
    End Sub

    Private Function YeniCari() As Integer
        ' Every call inserts a customer with the same fixed code and name, and returns the new
        ' cari_id.
        Return CInt(Oku("insert into tbl_cari(carikodu,cariadi) values(@p0,@p0) select SCOPE_IDENTITY()", "T6 Cari").Rows(0)(0))
    End Function
End Class
