Imports System.Data.SqlClient
Imports System.Reflection
Imports stokprogram

' The purchase and sales returns (from the returns list) and the incoming and outgoing
' dispatch notes (from the dispatch note list), each driven through its list's buttons.
<Collection("ui")>
Public Class ReturnAndDispatchTests
    ''' <summary>Logs in and adds a customer and an item (purchase 10, sales 20, VAT 18) of its own.</summary>
    Private Shared Function Hazirla(ByRef stok As Integer) As Integer
        Ui.LogIn()
        ' The code is "1" followed by the tick count from its tenth digit onward. The stock
        ' barcode, the stock code, both names and the customer code all derive from it, and the
        ' later filters and searches use those names.
        Dim kod = "1" & DateTime.Now.Ticks.ToString().Substring(9)
        ' The @p0… values are passed to Deger in order. SCOPE_IDENTITY returns the new stock id to
        ' the ByRef argument, and the customer id is the return value.
        stok = CInt(Deger("insert into tbl_stok(barkod,stokkodu,stokadi,birim_id,kdv,alisfiyati,satisfiyati,alisparabirimi_id,satisparabirimi_id) values(@p0,@p1,@p2,1,18,10,20,1,1) select SCOPE_IDENTITY()",
                        kod, "T" & kod, "Test Stok " & kod))
        Return CInt(Deger("insert into tbl_cari(carikodu,cariadi) values(@p0,@p1) select SCOPE_IDENTITY()", "C" & kod, "Test Cari " & kod))
    End Function

    ''' <summary>Two lines of the item, 2 and 3 pieces; the grand total is price x 5 with 18% VAT.</summary>
    Private Shared Sub IkiSatir(form As Form, stok As Integer, fiyat As Decimal)
        ' The two adds with no line selected make two lines. Callers pass fiyat 10 for
        ' purchase-side documents and 20 for sales-side ones. For example, fiyat 10 gives 10 × 5 ×
        ' 1,18 = 59.
        Dim miktar = K(Of TextBox)(form, "txt_int_miktar")
        K(Of TextBox)(form, "txt_int_stok_id").Text = stok
        miktar.Text = 2
        K(Of Button)(form, "btnstokekle").PerformClick()
        miktar.Text = 3
        K(Of Button)(form, "btnstokekle").PerformClick()
        Assert.Equal(fiyat * 5 * 1.18D, CDec(K(Of TextBox)(form, "txt_mny_geneltoplam").Text))
    End Sub

    ''' <summary>
    ''' The first line changed to 4 pieces and the second removed: one line is left and the grand total follows.
    ''' </summary>
    Private Shared Sub DegistirSil(form As Form, fiyat As Decimal)
        ' Both line ids are read before any change, because the quantity check and the removal
        ' rearrange the grid.
        Dim grid = K(Of DataGridView)(form, "dgv_tbl_stokhareket")
        Dim ilk = CStr(Satirlar(grid)(0).Cells("stokhareket_id").Value)
        Dim ikinci = CStr(Satirlar(grid)(1).Cells("stokhareket_id").Value)
        Tikla(grid, "stokhareket_id", ilk)
        K(Of TextBox)(form, "txt_int_miktar").Text = 4
        K(Of Button)(form, "btnstokekle").PerformClick()
        Tikla(grid, "stokhareket_id", ikinci)
        K(Of Button)(form, "btnstokcikar").PerformClick()
        ' The surviving line keeps the first id, so the change was made in place and not as a new
        ' line. With fiyat 20 the grand total is 20 × 4 × 1,18 = 94,4.
        Assert.Equal(ilk, CStr(Satirlar(grid).Single().Cells("stokhareket_id").Value))
        Assert.Equal(4, CInt(Satirlar(grid)(0).Cells("miktar").Value))
        Assert.Equal(fiyat * 4 * 1.18D, CDec(K(Of TextBox)(form, "txt_mny_geneltoplam").Text))
    End Sub

    ''' <summary>
    ''' Removes the document's only line. The grid must then be empty, which is what allows the list
    ''' to delete the document afterwards.
    ''' </summary>
    Private Shared Sub SonSatiriSil(form As Form)
        Dim grid = K(Of DataGridView)(form, "dgv_tbl_stokhareket")
        Tikla(grid, "stokhareket_id", CStr(Satirlar(grid)(0).Cells("stokhareket_id").Value))
        K(Of Button)(form, "btnstokcikar").PerformClick()
        Assert.Empty(Satirlar(grid))
    End Sub

    ''' <summary>
    ''' The document opened by the list's "new" button gets the customer and two lines (the list, open
    ''' again, shows it at once; the line search finds them by item name), one changed and one
    ''' removed, and is saved; the list refuses to delete it while it has a line. Opened from
    ''' the list, its note is changed and saved. Opened again, its last line is removed, and the
    ''' list deletes it.
    ''' </summary>
    Private Shared Sub Yasam(menu As Func(Of ToolStripMenuItem), yeni As String, editor As Func(Of Form), liste As Func(Of Form), grid As String, kolon As String,
                             ac As Action(Of DataGridView), sil As String, kaydet As String, tablo As String, fiyat As Decimal)
        Dim stok As Integer
        Dim cari = Hazirla(stok)
        ' After the list's new button opens the editor, the menu is clicked again to bring the
        ' list back. The document's id must already appear there while the editor is still open.
        menu().PerformClick()
        K(Of Button)(liste(), yeni).PerformClick()
        Dim form = editor()
        menu().PerformClick()
        K(Of TextBox)(form, "txt_int_cari_id").Text = cari
        IkiSatir(form, stok, fiyat)
        ' The header id box is named from the id column, for example txt_int_iade_id or
        ' txt_int_irsaliye_id.
        Dim id = K(Of TextBox)(form, "txt_int_" & kolon).Text
        Assert.Contains(id, Satirlar(K(Of DataGridView)(liste(), grid)).Select(Function(r) CStr(r.Cells(kolon).Value)))
        Dim ara = K(Of TextBox)(form, "txtara")
        ara.Text = "Yok"
        Assert.Empty(Satirlar(K(Of DataGridView)(form, "dgv_tbl_stokhareket")))
        ara.Text = "Test Stok"
        Assert.Equal(2, Satirlar(K(Of DataGridView)(form, "dgv_tbl_stokhareket")).Count)
        DegistirSil(form, fiyat)
        K(Of Button)(form, kaydet).PerformClick()

        ' Deleting from the list while the document still has a line must be refused with this
        ' exact warning on the list.
        Tikla(K(Of DataGridView)(liste(), grid), kolon, id)
        K(Of Button)(liste(), sil).PerformClick()
        Assert.Equal("Fiş satırında İşlem Görmüş", K(Of Label)(liste(), "lbluyari").Text)

        ' The document is reopened through ac: either a double-click on its row or the list's own
        ' edit button, depending on the test.
        Tikla(K(Of DataGridView)(liste(), grid), kolon, id)
        ac(K(Of DataGridView)(liste(), grid))
        form = editor()
        Assert.Equal(id, K(Of TextBox)(form, "txt_int_" & kolon).Text)
        Assert.Single(Satirlar(K(Of DataGridView)(form, "dgv_tbl_stokhareket")))
        K(Of TextBox)(form, "txt_nva_aciklama").Text = "düzeltildi"
        ' A due date that does not exist fails the update: the form stays open and nothing is stored.
        Dim vade = K(Of MaskedTextBox)(form, "msk_dat_vadetarihi")
        Dim gecerli = vade.Text
        vade.Text = "31.02.2026"
        K(Of Button)(form, kaydet).PerformClick()
        Assert.True(form.Visible)
        Assert.NotEqual("düzeltildi", Deger("select aciklama from " & tablo & " where " & kolon & "=@p0", CInt(id)))
        ' Restoring the original due date lets the same save go through, which proves that only
        ' the bad date had blocked it.
        vade.Text = gecerli
        K(Of Button)(form, kaydet).PerformClick()
        Assert.Equal("düzeltildi", Deger("select aciklama from " & tablo & " where " & kolon & "=@p0", CInt(id)))

        Tikla(K(Of DataGridView)(liste(), grid), kolon, id)
        ac(K(Of DataGridView)(liste(), grid))
        form = editor()
        SonSatiriSil(form)
        K(Of Button)(form, kaydet).PerformClick()

        ' After its last line is removed and the document saved, the same delete button succeeds.
        ' No row with that id may remain, which Assert.Null checks.
        Tikla(K(Of DataGridView)(liste(), grid), kolon, id)
        K(Of Button)(liste(), sil).PerformClick()
        Assert.Null(Deger("select " & kolon & " from " & tablo & " where " & kolon & "=@p0", CInt(id)))
        liste().Close()
    End Sub

    ''' <summary>
    ''' Raises a double-click on the grid's current cell, so a row must already be current before
    ''' this runs.
    ''' </summary>
    Private Shared Sub CiftTikla(grid As DataGridView)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(grid, {New DataGridViewCellEventArgs(grid.CurrentCell.ColumnIndex, grid.CurrentCell.RowIndex)})
    End Sub

    <Fact>
    Public Sub IadeListesi_AlistanIadeYapilirAcilirVeSilinir()
        Ui.Run(Sub()
                   ' A purchase return is opened by a double-click on its row and priced at 10 as
                   ' a purchase-side document.
                   Yasam(Function() Forms.onmuhasebe.IadeListesiToolStripMenuItem, "btnsatisfaturasi", Function() Forms.frmhrkiadealistan, Function() Forms.frmlstiade,
                         "dgv_tbl_faturaliste", "iade_id", AddressOf CiftTikla, "btnsil", "btnfaturaguncelle", "tbl_iade", 10)
               End Sub)
    End Sub

    <Fact>
    Public Sub IadeListesi_SatistanIadeYapilirAcilirVeSilinir()
        Ui.Run(Sub()
                   ' The sales return covers the list's edit button as the way to reopen, priced
                   ' at 20.
                   Yasam(Function() Forms.onmuhasebe.IadeListesiToolStripMenuItem, "btnalisfaturasi", Function() Forms.frmhrkiadesatistan, Function() Forms.frmlstiade,
                         "dgv_tbl_faturaliste", "iade_id", Sub(g) Forms.frmlstiade.btnduzelt.PerformClick(), "btnsil", "btnfaturaguncelle", "tbl_iade", 20)
               End Sub)
    End Sub

    <Fact>
    Public Sub IrsaliyeListesi_AlimIrsaliyesiYapilirAcilirVeSilinir()
        Ui.Run(Sub()
                   ' Incoming notes are deleted with btnfissil and saved with btnfisguncelle, and
                   ' reopened by double-click.
                   Yasam(Function() Forms.onmuhasebe.IrsaliyeListesiToolStripMenuItem, "btngirisfisi", Function() Forms.frmhrkirsaliyegiris, Function() Forms.frmlstirsaliye,
                         "dgv_tbl_stokfisliste", "irsaliye_id", AddressOf CiftTikla, "btnfissil", "btnfisguncelle", "tbl_irsaliye", 10)
               End Sub)
    End Sub

    <Fact>
    Public Sub IrsaliyeListesi_SevkIrsaliyesiYapilirAcilirVeSilinir()
        Ui.Run(Sub()
                   ' Outgoing notes reopen through the note list's btnguncelle and use the sales
                   ' price 20.
                   Yasam(Function() Forms.onmuhasebe.IrsaliyeListesiToolStripMenuItem, "btncikisfisi", Function() Forms.frmhrkirsaliyecikis, Function() Forms.frmlstirsaliye,
                         "dgv_tbl_stokfisliste", "irsaliye_id", Sub(g) Forms.frmlstirsaliye.btnguncelle.PerformClick(), "btnfissil", "btnfisguncelle", "tbl_irsaliye", 20)
               End Sub)
    End Sub

    ''' <summary>
    ''' A saved note with two lines, opened from the list, is invoiced: the invoice form shows the
    ''' note's lines under the next number of its own type (an invoice of the other type holds a
    ''' higher number), and saving it puts the lines on the invoice and marks the note "F". Invoiced
    ''' once, the note opens that invoice again.
    ''' </summary>
    Private Shared Sub Faturalandir(yeni As String, editor As Func(Of Form), fatura As Func(Of Form), tur As Integer)
        Dim stok As Integer
        Dim cari = Hazirla(stok)
        Forms.onmuhasebe.IrsaliyeListesiToolStripMenuItem.PerformClick()
        ' An invoice of the other type (5 − tur turns 2 into 3 and 3 into 2) is inserted 100 above
        ' the highest number of any type. The expected number is computed from this type's own
        ' maximum. For example, with 40 as the overall maximum and 35 for tur 2, a type 3 invoice
        ' numbered 140 is inserted and 36 is expected, not 141.
        Dim enBuyuk = CInt(Deger("select coalesce(max(convert(int,faturano)),0) from tbl_fatura"))
        Deger("insert into tbl_fatura(faturano,faturaislemturu_id,faturatarihi) values(@p0,@p1,@p2)", CStr(enBuyuk + 100), 5 - tur, Date.Today)
        Dim beklenen = CStr(CInt(Deger("select coalesce(max(convert(int,faturano)),0) from tbl_fatura where faturaislemturu_id=@p0", tur)) + 1)
        K(Of Button)(Forms.frmlstirsaliye, yeni).PerformClick()
        Dim form = editor()
        K(Of TextBox)(form, "txt_int_cari_id").Text = cari
        ' A purchase note (tur 2) is priced at 10 and a sales note (tur 3) at 20, the same prices
        ' IkiSatir checks.
        IkiSatir(form, stok, If(tur = 2, 10, 20))
        Dim id = K(Of TextBox)(form, "txt_int_irsaliye_id").Text
        K(Of Button)(form, "btnfisguncelle").PerformClick()

        Dim grid = K(Of DataGridView)(Forms.frmlstirsaliye, "dgv_tbl_stokfisliste")
        Tikla(grid, "irsaliye_id", id, "OnCellDoubleClick")
        form = editor()
        Dim hareket = K(Of DataGridView)(form, "dgv_tbl_stokhareket")
        ' A line is made current before the invoice button is clicked; the invoice must still take
        ' both of the note's lines, not only the selected one.
        Tikla(hareket, "stokhareket_id", CStr(Satirlar(hareket)(0).Cells("stokhareket_id").Value))
        K(Of Button)(form, "btnfaturalandir").PerformClick()

        Dim f = fatura()
        Assert.Equal(beklenen, K(Of TextBox)(f, "txt_nva_faturano").Text)
        Assert.Equal(2, Satirlar(K(Of DataGridView)(f, "dgv_tbl_stokhareket")).Count)
        K(Of Button)(f, "btnfaturaguncelle").PerformClick()
        ' The saved invoice is located by its number and type. Both note lines must then carry its
        ' id, and the note's status must have become "F".
        Dim faturaId = Deger("select fatura_id from tbl_fatura where faturano=@p0 and faturaislemturu_id=@p1", beklenen, tur)
        Assert.Equal(2, CInt(Deger("select count(*) from tbl_stokhareket where irsaliye_id=@p0 and fatura_id=@p1", CInt(id), faturaId)))
        Assert.Equal("F", Deger("select durumu from tbl_irsaliye where irsaliye_id=@p0", CInt(id)))

        ' Invoiced once, the note opens that same invoice again, with its type set.
        Forms.frmlstfaturaliste.Close()
        Forms.onmuhasebe.IrsaliyeListesiToolStripMenuItem.PerformClick()
        grid = K(Of DataGridView)(Forms.frmlstirsaliye, "dgv_tbl_stokfisliste")
        Tikla(grid, "irsaliye_id", id, "OnCellDoubleClick")
        form = editor()
        hareket = K(Of DataGridView)(form, "dgv_tbl_stokhareket")
        Tikla(hareket, "stokhareket_id", CStr(Satirlar(hareket)(0).Cells("stokhareket_id").Value))
        K(Of Button)(form, "btnfaturalandir").PerformClick()
        f = fatura()
        ' The second conversion opens the invoice saved the first time, with the same id, its two
        ' lines and its type, and does not create another invoice.
        Assert.Equal(CStr(faturaId), K(Of TextBox)(f, "txt_int_fatura_id").Text)
        Assert.Equal(2, Satirlar(K(Of DataGridView)(f, "dgv_tbl_stokhareket")).Count)
        Assert.Equal(tur, CInt(K(Of ComboBox)(f, "ddl_int_faturaislemturu_id").SelectedValue))
        f.Close()
    End Sub

    <Fact>
    Public Sub AlimIrsaliyesiAlisFaturasinaAktarilir()
        Ui.Run(Sub()
                   Faturalandir("btngirisfisi", Function() Forms.frmhrkirsaliyegiris, Function() Forms.PurchaseInvoiceForm, 2)
               End Sub)
    End Sub

    <Fact>
    Public Sub SevkIrsaliyesiSatisFaturasinaAktarilir()
        Ui.Run(Sub()
                   Faturalandir("btncikisfisi", Function() Forms.frmhrkirsaliyecikis, Function() Forms.SalesInvoiceForm, 3)
               End Sub)
    End Sub

    ''' <summary>
    ''' Two documents of one customer (a type 2 one from depot 1 on 01.02.2026 with a line of the item,
    ''' a type 3 one into depot 2 on 02.02.2026); returns the ids and the names to filter by.
    ''' </summary>
    Private Shared Function IkiBelge(tablo As String, ad As String, ByRef cariadi As String, ByRef stokadi As String) As Integer()
        Dim stok As Integer
        Dim cari = Hazirla(stok)
        cariadi = CStr(Deger("select cariadi from tbl_cari where cari_id=@p0", cari))
        stokadi = CStr(Deger("select stokadi from tbl_stok where stok_id=@p0", stok))
        ' The table and column prefix are joined into the SQL text. set dateformat dmy lets the
        ' day-first date strings parse. @p1 serves as both the document date and the due date, and
        ' the time is fixed.
        Dim ekle = "set dateformat dmy insert into " & tablo & "(" & ad & "no," & ad & "tarihi," & ad & "saati,vadetarihi,depocikis_id,depogiris_id,cari_id," & ad & "islemturu_id) values(@p0,@p1,'10:00',@p1,@p2,@p3,@p4,@p5) select SCOPE_IDENTITY()"
        ' The numbers "9" & cari and "8" & cari are unique to this customer. The first document
        ' gets outgoing depot 1 and no incoming depot with type 2; the second gets incoming depot
        ' 2 and no outgoing depot with type 3.
        Dim ilk = CInt(Deger(ekle, "9" & cari, "01.02.2026", 1, 0, cari, 2))
        Dim ikinci = CInt(Deger(ekle, "8" & cari, "02.02.2026", 0, 2, cari, 3))
        ' Only the first document gets a line of the item, so filtering by item name must keep the
        ' first and drop the second.
        Deger("insert into tbl_stokhareket(stok_id," & ad & "_id) values(@p0,@p1)", stok, ilk)
        Return {ilk, ikinci}
    End Function

    ''' <summary>Which of the two documents the list shows.</summary>
    Private Shared Function Gorunen(grid As DataGridView, kolon As String, ids As Integer()) As Integer()
        ' Other documents in the list are ignored, and the result follows the order of ids, not of
        ' the grid. A list showing both as 2nd, 1st still yields {ids(0), ids(1)}.
        Return Satirlar(grid).Select(Function(r) CInt(r.Cells(kolon).Value)).Where(Function(x) ids.Contains(x)).OrderBy(Function(x) Array.IndexOf(ids, x)).ToArray()
    End Function

    <Fact>
    Public Sub IadeListesi_SuzgeclerIadeleriAyiklar()
        Ui.Run(Sub()
                   Dim cariadi = "", stokadi = ""
                   Dim ids = IkiBelge("tbl_iade", "iade", cariadi, stokadi)
                   Forms.onmuhasebe.IadeListesiToolStripMenuItem.PerformClick()
                   Dim liste = Forms.frmlstiade
                   Dim grid = liste.dgv_tbl_faturaliste
                   Assert.Equal(ids, Gorunen(grid, "iade_id", ids))
                   liste.txt_nva_firmaadi.Text = cariadi
                   Assert.Equal(ids, Gorunen(grid, "iade_id", ids))
                   ' The customer name is unique to this run, so the name filter leaves exactly
                   ' these two documents.
                   Assert.Equal(2, Satirlar(grid).Count)
                   liste.txt_nva_malzemeadi.Text = stokadi
                   Assert.Equal({ids(0)}, Gorunen(grid, "iade_id", ids))
                   ' The number filter shows the second document even though the item filter still
                   ' holds the first document's item. Each filter box therefore filters on its own
                   ' rather than on top of the filter typed before it; the date, type and depot
                   ' checks follow the same pattern.
                   liste.txt_nva_iadeno.Text = CStr(Deger("select iadeno from tbl_iade where iade_id=@p0", ids(1)))
                   Assert.Equal({ids(1)}, Gorunen(grid, "iade_id", ids))
                   liste.msk_dat_faturatarihi.Text = "01.02.2026"
                   Assert.Equal({ids(0)}, Gorunen(grid, "iade_id", ids))
                   liste.ddl_int_iadeislemturu_id.SelectedValue = 3
                   Assert.Equal({ids(1)}, Gorunen(grid, "iade_id", ids))
                   liste.ddl_int_depo_id.SelectedValue = 1
                   Assert.Equal({ids(0)}, Gorunen(grid, "iade_id", ids))
                   ' The clear button empties every filter, and both documents show again.
                   liste.btntemizle.PerformClick()
                   Assert.Equal(ids, Gorunen(grid, "iade_id", ids))
                   liste.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub IrsaliyeListesi_SuzgeclerIrsaliyeleriAyiklar()
        Ui.Run(Sub()
                   Dim cariadi = "", stokadi = ""
                   Dim ids = IkiBelge("tbl_irsaliye", "irsaliye", cariadi, stokadi)
                   Forms.onmuhasebe.IrsaliyeListesiToolStripMenuItem.PerformClick()
                   Dim liste = Forms.frmlstirsaliye
                   Dim grid = liste.dgv_tbl_stokfisliste
                   Assert.Equal(ids, Gorunen(grid, "irsaliye_id", ids))
                   liste.txt_nva_firmaadi.Text = cariadi
                   Assert.Equal(ids, Gorunen(grid, "irsaliye_id", ids))
                   Assert.Equal(2, Satirlar(grid).Count)
                   ' The note list's item box is txt_nva_stokadi and its date box
                   ' msk_dat_fistarihi, but the same one-filter-at-a-time results are expected.
                   liste.txt_nva_stokadi.Text = stokadi
                   Assert.Equal({ids(0)}, Gorunen(grid, "irsaliye_id", ids))
                   liste.txt_nva_irsaliyeno.Text = CStr(Deger("select irsaliyeno from tbl_irsaliye where irsaliye_id=@p0", ids(1)))
                   Assert.Equal({ids(1)}, Gorunen(grid, "irsaliye_id", ids))
                   liste.msk_dat_fistarihi.Text = "01.02.2026"
                   Assert.Equal({ids(0)}, Gorunen(grid, "irsaliye_id", ids))
                   liste.WaybillTypeCombo.SelectedValue = 3
                   Assert.Equal({ids(1)}, Gorunen(grid, "irsaliye_id", ids))
                   liste.ddl_int_depocikis_id.SelectedValue = 1
                   Assert.Equal({ids(0)}, Gorunen(grid, "irsaliye_id", ids))
                   liste.btntemizle.PerformClick()
                   Assert.Equal(ids, Gorunen(grid, "irsaliye_id", ids))
                   liste.Close()
               End Sub)
    End Sub
    ''' <summary>
    ''' A sales return gets its customer and its item from the pickers, the item's wholesale and
    ''' retail sales prices from the price box's menu, the dollar rate of the day for a line in
    ''' dollars, and its two dates from the date picker.
    ''' </summary>
    <Fact>
    Public Sub SatistanIade_CariStokFiyatKurVeTarihSecilir()
        Ui.Run(Sub()
                   Dim stok As Integer
                   Dim cari = Hazirla(stok)
                   ' A wholesale price of 15 is set so that the two price menu items give
                   ' different values: 15 wholesale and 20 retail.
                   Deger("update tbl_stok set toptansatisfiyati=15 where stok_id=@p0", stok)
                   Forms.onmuhasebe.IadeListesiToolStripMenuItem.PerformClick()
                   Forms.frmlstiade.btnalisfaturasi.PerformClick()
                   Dim iade = Forms.frmhrkiadesatistan

                   iade.btncarikartac.PerformClick()
                   Dim cariler = Acik(Of CustomerListForm)()
                   cariler.txtara.Text = CStr(Deger("select carikodu from tbl_cari where cari_id=@p0", cari))
                   ' The customer list is filtered by this customer's code, and clicking its row
                   ' must write the customer's id and name into the return.
                   Tikla(cariler.dgv_view_cari, "cari_id", CStr(cari))
                   Assert.Equal(CStr(cari), iade.txt_int_cari_id.Text)
                   Assert.StartsWith("Test Cari", iade.txt_nva_cariadi.Text)

                   iade.btnmalzemekartiac.PerformClick()
                   Tikla(Acik(Of StockEntryListForm)().dgv_tbl_malzemeliste, "stok_id", CStr(stok))
                   Assert.Equal(CStr(stok), iade.txt_int_stok_id.Text)
                   ' The item chosen from the stock list comes in at its sales price of 20,
                   ' because this is a sales return.
                   Assert.Equal(20D, CDec(iade.txt_mny_birimfiyat.Text))
                   iade.tptn.PerformClick()
                   Assert.Equal(15D, CDec(iade.txt_mny_birimfiyat.Text))
                   iade.prknde.PerformClick()
                   Assert.Equal(20D, CDec(iade.txt_mny_birimfiyat.Text))

                   iade.ddl_int_parabirimi_id.Text = "$"
                   ' The loop checks until the rate label shows the day's rate or ten seconds
                   ' pass. If the rate never arrives, the loop still ends and the saved price
                   ' below fails its check.
                   Dim bitis = DateTime.Now.AddSeconds(10)
                   While Not iade.lbldoviz.Text.Contains("42.4914") AndAlso DateTime.Now < bitis
                       Ui.Pump(50)
                   End While
                   iade.btnstokekle.PerformClick()
                   ' Twenty dollars at the day's rate in stubs/tcmb/kurlar/today.xml (42.4914).
                   Assert.Equal(849.828D, CDec(Deger("select tlbirimfiyat from tbl_stokhareket where iade_id=@p0", CInt(iade.txt_int_iade_id.Text))))

                   ' The second date button's day is later found in the due date box
                   ' msk_dat_vadetarihi.
                   iade.btnfaturatarihsec.PerformClick()
                   GunSec(Acik(Of DateTimeForm)().MonthCalendar1, New Date(2026, 3, 5))
                   iade.btnfiilisevktarih.PerformClick()
                   GunSec(Acik(Of DateTimeForm)().MonthCalendar1, New Date(2026, 4, 7))
                   Assert.Equal("05.03.2026", iade.msk_dat_faturatarihi.Text)
                   Assert.Equal("07.04.2026", iade.msk_dat_vadetarihi.Text)
                   iade.Close()
               End Sub)
    End Sub

    ''' <summary>An incoming note takes the item typed by its barcode, with its purchase price.</summary>
    <Fact>
    Public Sub AlimIrsaliyesi_BarkodlaStokGelir()
        Ui.Run(Sub()
                   Dim stok As Integer
                   Hazirla(stok)
                   Forms.onmuhasebe.IrsaliyeListesiToolStripMenuItem.PerformClick()
                   Forms.frmlstirsaliye.btngirisfisi.PerformClick()
                   Dim irsaliye = Forms.frmhrkirsaliyegiris
                   ' Typing the barcode resolves the item's id, and an incoming note fills in its
                   ' purchase price of 10.
                   irsaliye.txt_nva_barkod.Text = CStr(Deger("select barkod from tbl_stok where stok_id=@p0", stok))
                   Assert.Equal(CStr(stok), irsaliye.txt_int_stok_id.Text)
                   Assert.Equal(10D, CDec(irsaliye.txt_mny_birimfiyat.Text))
                   irsaliye.Close()
               End Sub)
    End Sub
    ''' <summary>
    ''' Totals of each document: 10 x 20 with 10% discount and 18% VAT added ("KDV Hariç"; VAT on the
    ''' amount less the discount: 200 - 20 + 32.4 = 212.4), and 1 x 20 with VAT inside the price ("KDV Dahil": 20).
    ''' </summary>
    <Fact>
    Public Sub Belgeler_IskontoVeKdvIleToplamlar()
        Ui.Run(Sub()
                   ' Each tuple holds the list kind, the list's new button and the form that
                   ' button opens, so one loop covers both returns and both notes.
                   Dim yeniler As New List(Of Tuple(Of String, String, Func(Of Form)))
                   yeniler.Add(Tuple.Create(Of String, String, Func(Of Form))("iade", "btnsatisfaturasi", Function() Forms.frmhrkiadealistan))
                   yeniler.Add(Tuple.Create(Of String, String, Func(Of Form))("iade", "btnalisfaturasi", Function() Forms.frmhrkiadesatistan))
                   yeniler.Add(Tuple.Create(Of String, String, Func(Of Form))("irsaliye", "btngirisfisi", Function() Forms.frmhrkirsaliyegiris))
                   yeniler.Add(Tuple.Create(Of String, String, Func(Of Form))("irsaliye", "btncikisfisi", Function() Forms.frmhrkirsaliyecikis))
                   For Each y In yeniler
                       Dim stok As Integer
                       Dim cari = Hazirla(stok)
                       If y.Item1 = "iade" Then
                           Forms.onmuhasebe.IadeListesiToolStripMenuItem.PerformClick()
                           K(Of Button)(Forms.frmlstiade, y.Item2).PerformClick()
                       Else
                           Forms.onmuhasebe.IrsaliyeListesiToolStripMenuItem.PerformClick()
                           K(Of Button)(Forms.frmlstirsaliye, y.Item2).PerformClick()
                       End If
                       Dim form = y.Item3.Invoke()
                       K(Of TextBox)(form, "txt_int_cari_id").Text = cari
                       K(Of TextBox)(form, "txt_int_stok_id").Text = stok
                       ' First line: 10 × 20 = 200, less 10 % = 180, plus 18 % VAT = 32,4, giving
                       ' 212,4, with the default VAT choice.
                       K(Of TextBox)(form, "txt_int_miktar").Text = 10
                       K(Of TextBox)(form, "txt_mny_birimfiyat").Text = 20
                       K(Of TextBox)(form, "txt_int_iskonto").Text = 10
                       K(Of Button)(form, "btnstokekle").PerformClick()
                       K(Of TextBox)(form, "txt_int_miktar").Text = 1
                       K(Of TextBox)(form, "txt_mny_birimfiyat").Text = 20
                       K(Of TextBox)(form, "txt_int_iskonto").Text = 0
                       ' Second line: 1 × 20 with value 3 for VAT-inclusive and no discount, so
                       ' its total stays 20 and it adds no VAT.
                       K(Of ComboBox)(form, "ddl_int_kdvdahilharic_id").SelectedValue = 3
                       K(Of Button)(form, "btnstokekle").PerformClick()
                       Dim grid = K(Of DataGridView)(form, "dgv_tbl_stokhareket")
                       ' Sorting the line totals in descending order makes the check independent
                       ' of the grid's row order.
                       Assert.Equal({212.4D, 20D}, Satirlar(grid).Select(Function(r) CDec(r.Cells("geneltutar").Value)).OrderByDescending(Function(x) x).ToArray())
                       ' The totals add the two lines: quantity 10 + 1 = 11, gross 200 + 20 = 220,
                       ' discount 20, subtotal 180 + 20 = 200, VAT 32,4 from the first line only,
                       ' and grand total 212,4 + 20 = 232,4.
                       Assert.Equal(11, CInt(K(Of TextBox)(form, "txt_int_toplammiktar").Text))
                       Assert.Equal(220D, CDec(K(Of TextBox)(form, "txt_mny_toplamtutar").Text))
                       Assert.Equal(20D, CDec(K(Of TextBox)(form, "txt_mny_toplamiskonto").Text))
                       Assert.Equal(200D, CDec(K(Of TextBox)(form, "txt_mny_toplamaratoplam").Text))
                       Assert.Equal(32.4D, CDec(K(Of TextBox)(form, "txt_mny_toplamkdvtutari").Text))
                       Assert.Equal(232.4D, CDec(K(Of TextBox)(form, "txt_mny_geneltoplam").Text))
                       form.Close()
                   Next
               End Sub)
    End Sub
    ''' <summary>
    ''' A new document from its list takes the next number of its own kind: a document of the other
    ''' kind holding a higher number does not move it.
    ''' </summary>
    <Fact>
    Public Sub Listeler_YeniBelgeKendiTurununSiradakiNumarasiniAlir()
        Ui.Run(Sub()
                   Ui.LogIn()
                   For Each ad In {"iade", "irsaliye"}
                       Dim tablo = "tbl_" & ad
                       ' A type 3 document is inserted 100 above the highest number of either
                       ' type. Type 2 documents must then get their own maximum + 1, while type 3
                       ' documents continue from the inserted one. For example, 50 gives 150
                       ' inserted and 151 proposed.
                       Dim enBuyuk = CInt(Deger("select coalesce(max(convert(int," & ad & "no)),0) from " & tablo))
                       Deger("insert into " & tablo & "(" & ad & "no," & ad & "islemturu_id," & ad & "tarihi,vadetarihi,aciklama) values(@p0,3,@p1,@p1,'')", CStr(enBuyuk + 100), Date.Today)
                       Dim sonraki = CStr(CInt(Deger("select coalesce(max(convert(int," & ad & "no)),0) from " & tablo & " where " & ad & "islemturu_id=2")) + 1)
                       Dim no As String
                       If ad = "iade" Then
                           Forms.onmuhasebe.IadeListesiToolStripMenuItem.PerformClick()
                           Forms.frmlstiade.btnsatisfaturasi.PerformClick()
                           no = Forms.frmhrkiadealistan.txt_nva_faturano.Text
                           Forms.frmhrkiadealistan.Close()
                           Forms.frmlstiade.btnalisfaturasi.PerformClick()
                           Assert.Equal(CStr(enBuyuk + 101), Forms.frmhrkiadesatistan.txt_nva_faturano.Text)
                           Forms.frmhrkiadesatistan.Close()
                       Else
                           Forms.onmuhasebe.IrsaliyeListesiToolStripMenuItem.PerformClick()
                           Forms.frmlstirsaliye.btngirisfisi.PerformClick()
                           no = Forms.frmhrkirsaliyegiris.txt_nva_fisno.Text
                           Forms.frmhrkirsaliyegiris.Close()
                           ' The note list is opened from the menu again after the incoming note
                           ' is closed, before its outgoing slip button is clicked.
                           Forms.onmuhasebe.IrsaliyeListesiToolStripMenuItem.PerformClick()
                           Forms.frmlstirsaliye.OutgoingSlipButton.PerformClick()
                           Assert.Equal(CStr(enBuyuk + 101), Forms.frmhrkirsaliyecikis.txt_nva_fisno.Text)
                           Forms.frmhrkirsaliyecikis.Close()
                       End If
                       Assert.Equal(sonraki, no)
                   Next
               End Sub)
    End Sub

    ''' <summary>
    ''' A document begun with the form's own "new" button (after one opened from its list)
    ''' takes the warehouse, customer and two lines as one document: the grid, the stored lines and,
    ''' once saved, the stored totals hold both, and no line is left under header id -1.
    ''' </summary>
    <Theory>
    <InlineData("IadeListesiToolStripMenuItem", "btnsatisfaturasi", "frmhrkiadealistan", "btnyenifatura", "ddl_int_depocikis_id", "txt_int_iade_id", "tbl_iade", "iade_id", "tbl_stokhareket", 10)>
    <InlineData("IadeListesiToolStripMenuItem", "btnalisfaturasi", "frmhrkiadesatistan", "btnyenifatura", "ddl_int_depogiris_id", "txt_int_iade_id", "tbl_iade", "iade_id", "tbl_stokhareket", 20)>
    <InlineData("IrsaliyeListesiToolStripMenuItem", "btngirisfisi", "frmhrkirsaliyegiris", "btnyeni", "ddl_int_depogiris_id", "txt_int_irsaliye_id", "tbl_irsaliye", "irsaliye_id", "tbl_stokhareket", 10)>
    <InlineData("IrsaliyeListesiToolStripMenuItem", "btncikisfisi", "frmhrkirsaliyecikis", "btnyeni", "ddl_int_depocikis_id", "txt_int_irsaliye_id", "tbl_irsaliye", "irsaliye_id", "tbl_stokhareket", 20)>
    <InlineData("SiparisListesiToolStripMenuItem", "btnalinansiparis", "ReceivedOrderForm", "btnyenifatura", "ddl_int_depocikis_id", "txt_int_siparis_id", "tbl_siparisbaslik", "siparisbaslik_id", "tbl_siparisdetay", 10)>
    <InlineData("SiparisListesiToolStripMenuItem", "btnverilensiparis", "ExchangeRateForm", "btnyenifatura", "ddl_int_depogiris_id", "txt_int_siparis_id", "tbl_siparisbaslik", "siparisbaslik_id", "tbl_siparisdetay", 20)>
    <InlineData("TeklifListesiToolStripMenuItem", "btnverilenteklif", "DeliveredOfferForm", "btnyenifatura", "ddl_int_depocikis_id", "txt_int_teklifbaslik_id", "tbl_teklifbaslik", "teklifbaslik_id", "tbl_teklifdetay", 10)>
    <InlineData("TeklifListesiToolStripMenuItem", "btnalinanteklif", "OrderInvoiceForm", "btnyenifatura", "ddl_int_depogiris_id", "txt_int_teklifbaslik_id", "tbl_teklifbaslik", "teklifbaslik_id", "tbl_teklifdetay", 20)>
    Public Sub YeniDugmesi_IkiSatirBirBelgedeToplanir(menu As String, listeYeni As String, formAdi As String, yeni As String, depo As String,
                                                      baslikKutusu As String, tablo As String, kolon As String, satirTablosu As String, fiyat As Integer)
        Ui.Run(Sub()
                   Dim stok As Integer
                   Dim cari = Hazirla(stok)
                   MenuTikla(menu)
                   ' The list is found as the open form that contains the button named listeYeni,
                   ' and the editor by its type name.
                   Dim liste = Acik(Function(f) f.Controls.Find(listeYeni, True).Length > 0)
                   K(Of Button)(liste, listeYeni).PerformClick()
                   Dim form = Acik(Function(f) f.GetType().Name = formAdi)
                   K(Of Button)(form, yeni).PerformClick()
                   ' "New" empties the warehouse and payment boxes; the user chooses them again.
                   For Each kutu In {depo, "ddl_int_odeme", "ddl_int_odemeturu"}.SelectMany(Function(ad) form.Controls.Find(ad, True))
                       CType(kutu, ComboBox).SelectedValue = 2
                   Next
                   K(Of TextBox)(form, "txt_int_cari_id").Text = cari
                   IkiSatir(form, stok, fiyat)
                   Dim id = CInt(K(Of TextBox)(form, baslikKutusu).Text)
                   Assert.Equal(2, Satirlar(K(Of DataGridView)(form, "dgv_tbl_stokhareket")).Count)
                   ' Both lines must be stored under this header id in the line table, and none
                   ' may remain under -1. That shows the "new" button gave the lines their header
                   ' at once.
                   Assert.Equal(2, CInt(Deger("select count(*) from " & satirTablosu & " where stok_id=@p0 and " & kolon & "=@p1", stok, id)))
                   Assert.Equal(0, CInt(Deger("select count(*) from " & satirTablosu & " where stok_id=@p0 and " & kolon & "=-1", stok)))
                   Kaydet(form)
                   ' The header's stored grand total covers both lines: 59 for fiyat 10 and 118
                   ' for fiyat 20.
                   Assert.Equal(fiyat * 5 * 1.18D, CDec(Deger("select geneltoplam from " & tablo & " where " & kolon & "=@p0", id)))
                   form.Close()
               End Sub)
    End Sub
End Class
