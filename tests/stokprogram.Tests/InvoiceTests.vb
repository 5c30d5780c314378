Imports System.Data.SqlClient
Imports System.Reflection
Imports stokprogram

' The purchase, sales and retail invoices, opened with their "new" buttons in the
' invoice list or made from a slip, a dispatch note or an order. The three forms name their
' controls alike, so a test reaches them by name.
<Collection("ui")>
Public Class InvoiceTests
    Private Shared Function P(ad As String, deger As Object) As SqlParameter
        Return New SqlParameter(ad, deger)
    End Function

    ''' <summary>An item bought at 8 (wholesale 7) and sold at 10 (wholesale 9) in the given currency; its barcode is unique.</summary>
    Private Shared Function YeniStok(ad As String, parabirimi As Integer, kdv As Integer, ByRef barkod As String) As Integer
        ' The barcode is the tick count cut to its last twelve digits. The one-millisecond sleep
        ' after it means a second call made right away reads a later tick count and gets a
        ' different barcode.
        barkod = (DateTime.Now.Ticks Mod 1000000000000L).ToString()
        Threading.Thread.Sleep(1)
        ' One @pb sets both the purchase and the sale currency, and the barcode also serves as the
        ' stock code. The trailing select SCOPE_IDENTITY() makes the batch return the new row's
        ' identity, which CInt turns into the stok_id the tests use.
        Return CInt(Sorgu("insert into tbl_stok(barkod,stokkodu,stokadi,birim_id,depo_id,kdv,alisfiyati,alisparabirimi_id,toptanalisfiyati,satisfiyati,satisparabirimi_id,toptansatisfiyati) values(@b,@b,@a,1,2,@kdv,8,@pb,7,10,@pb,9) select SCOPE_IDENTITY()",
                          P("@b", barkod), P("@a", ad & " " & barkod), P("@kdv", kdv), P("@pb", parabirimi)))
    End Function

    ''' <summary>
    ''' The customer code is "F" plus up to nine digits of the tick count. Tests later type it into
    ''' the customer list's search box and pick the row whose carikodu equals it.
    ''' </summary>
    Private Shared Function YeniCari(ByRef kod As String) As Integer
        kod = "F" & (DateTime.Now.Ticks Mod 1000000000L).ToString()
        ' As in YeniStok, the trailing SCOPE_IDENTITY() select returns the new customer's id. The
        ' ByRef kod carries the code back to the caller.
        Return CInt(Sorgu("insert into tbl_cari(carikodu,cariadi) values(@k,@a) select SCOPE_IDENTITY()", P("@k", kod), P("@a", "Fatura Carisi")))
    End Function

    ''' <summary>
    ''' The three invoice forms are different types that share control names, so a button is pressed
    ''' by its name rather than through a typed field.
    ''' </summary>
    Private Shared Sub Bas(f As Form, ad As String)
        K(Of Button)(f, ad).PerformClick()
    End Sub

    ''' <summary>
    ''' CDec converts the box's text with the current culture, so totals are compared as numbers and
    ''' not as text. An empty box makes CDec throw.
    ''' </summary>
    Private Shared Function Sayi(f As Form, ad As String) As Decimal
        Return CDec(K(Of TextBox)(f, ad).Text)
    End Function

    ''' <summary>Opens the invoice list from the menu and presses the list's button for a new invoice.</summary>
    Private Shared Function Yeni(dugme As String) As Form
        ' The menu click opens the invoice list before the list's button is pressed.
        Forms.onmuhasebe.FaturaListesiToolStripMenuItem.PerformClick()
        Bas(Forms.frmlstfaturaliste, dugme)
        ' Only two button names are matched explicitly. Every other name, "btnhizlisatisfaturasi"
        ' included, returns the retail form.
        Select Case dugme
            Case "btnalisfaturasi" : Return Forms.PurchaseInvoiceForm
            Case "btnsatisfaturasi" : Return Forms.SalesInvoiceForm
            Case Else : Return Forms.RetailInvoiceForm
        End Select
    End Function

    ''' <summary>A user's click on a day of the date picker the button opened.</summary>
    Private Shared Sub Tarih(f As Form, dugme As String, gun As Date)
        Bas(f, dugme)
        Dim takvim = Acik(Of DateTimeForm)().MonthCalendar1
        ' SetDate only moves the calendar's selection; it does not raise DateSelected.
        takvim.SetDate(gun)
        ' OnDateSelected is protected, so it is invoked by reflection with a one-day range. This
        ' runs the picker's DateSelected handler as a user's click on that day would.
        GetType(MonthCalendar).GetMethod("OnDateSelected", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(takvim, {New DateRangeEventArgs(gun, gun)})
    End Sub

    ''' <summary>
    ''' Each invoice made from the list with two lines, one in dollars; one changed, one removed;
    ''' saved (the retail one printed) and reopened from the list with its line, totals and dates.
    ''' A purchase keeps its warehouse as depogiris_id, a sale (retail too) as depocikis_id.
    ''' </summary>
    <Theory>
    <InlineData("btnalisfaturasi", 8, "depogiris_id")>
    <InlineData("btnsatisfaturasi", 10, "depocikis_id")>
    <InlineData("btnhizlisatisfaturasi", 10, "depocikis_id")>
    Public Sub FaturaListedenYapilirDegistirilirKaydedilirVeAcilir(dugme As String, fiyat As Decimal, depo As String)
        ' fiyat is the item's unit price on the invoice's side (8 bought, 10 sold), and depo is
        ' the tbl_fatura column that should hold warehouse 2.
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim tlBarkod As String = Nothing, usdBarkod As String = Nothing, kod As String = Nothing
                   ' The lira item has currency 1 and VAT 18. The dollar item has currency 2 and
                   ' VAT 8, and only the dollar line survives, so the totals below use 1.08.
                   Dim tl = YeniStok("Kalem TL", 1, 18, tlBarkod)
                   Dim usd = YeniStok("Kalem USD", 2, 8, usdBarkod)
                   YeniCari(kod)
                   Dim f = Yeni(dugme)

                   ' A line without a customer is refused with the form's message.
                   Ui.Messages.Clear()
                   K(Of TextBox)(f, "txt_int_stok_id").Text = tl
                   Bas(f, "btnstokekle")
                   Ui.Pump(300)
                   Assert.Contains("Cari Seçiniz", Ui.Messages)
                   ' The id box still reads -1, as on a fresh form, so the refused line started no
                   ' invoice.
                   Assert.Equal("-1", K(Of TextBox)(f, "txt_int_fatura_id").Text)

                   Bas(f, "btncarikartac")
                   Dim cariler = Acik(Of CustomerListForm)()
                   cariler.txtara.Text = kod
                   ' The search box filters the list by the new code, and the click on the row
                   ' with that code fills the invoice's customer boxes.
                   Tikla(cariler.dgv_view_cari, "carikodu", kod)
                   Assert.Equal(kod, K(Of TextBox)(f, "txt_nva_carikodu").Text)
                   Tarih(f, "btnfaturatarihsec", New Date(2026, 3, 2))
                   Tarih(f, "btnvadetarihi", New Date(2026, 4, 3))
                   Tarih(f, "btnfiilisevktarih", New Date(2026, 3, 4))

                   ' Line 1 in lira from the stock list, line 2 in dollars by barcode.
                   Bas(f, "btnmalzemekartiac")
                   Tikla(Acik(Of StockEntryListForm)().dgv_tbl_malzemeliste, "stok_id", tl)
                   ' The first line is two pieces of the lira item picked from the stock list.
                   K(Of TextBox)(f, "txt_int_miktar").Text = 2
                   Bas(f, "btnstokekle")
                   K(Of TextBox)(f, "txt_nva_barkod").Text = usdBarkod
                   ' Typing the barcode selects the dollar item, and the form downloads the dollar
                   ' rate. The 1500 ms pump gives that download time to finish before the rate
                   ' label is read.
                   Ui.Pump(1500)
                   Assert.Equal("$ → TRY : 42.4914 TL", K(Of Label)(f, "lbldoviz").Text)
                   K(Of TextBox)(f, "txt_int_miktar").Text = 3
                   Bas(f, "btnstokekle")
                   Dim grid = K(Of DataGridView)(f, "dgv_tbl_stokhareket")
                   ' Two lines are shown: one for the lira item and one for the dollar item.
                   Assert.Equal(2, Satirlar(grid).Count)

                   ' The filter shows the dollar line only.
                   K(Of TextBox)(f, "txtara").Text = "Kalem USD"
                   ' Filtering by the item name hides the lira line. Clearing the box on the next
                   ' line brings it back before the lines are clicked.
                   Assert.Equal({CStr(usd)}, Satirlar(grid).Select(Function(r) CStr(r.Cells("stok_id").Value)))
                   K(Of TextBox)(f, "txtara").Text = ""

                   ' The dollar line becomes 4 pieces, the lira line is removed.
                   Tikla(grid, "stok_id", usd)
                   ' The dollar line is selected and added again with 4 pieces. The single
                   ' remaining row after the removal shows that this replaced the line instead of
                   ' adding a third one.
                   K(Of TextBox)(f, "txt_int_miktar").Text = 4
                   Bas(f, "btnstokekle")
                   Tikla(grid, "stok_id", tl)
                   Bas(f, "btnstokcikar")
                   ' The net total is quantity × price × rate. For a purchase: 4 × 8 × 42.4914 =
                   ' 1359.7248. For a sale: 4 × 10 × 42.4914 = 1699.656.
                   Dim tutar = 4 * fiyat * 42.4914D
                   ' The grand total adds the dollar item's 8 % VAT and is rounded to cents. For a
                   ' purchase: 1359.7248 × 1.08 = 1468.502784, which becomes 1468.50. For a sale:
                   ' 1835.62848 becomes 1835.63.
                   Dim genel = Math.Round(tutar * 1.08D, 2)
                   Assert.Equal(1, Satirlar(grid).Count)
                   Assert.Equal(4D, Sayi(f, "txt_int_toplammiktar"))
                   ' The net total is compared unrounded, so the form must keep the full product
                   ' (1359.7248) in this box.
                   Assert.Equal(tutar, Sayi(f, "txt_mny_toplamtutar"))
                   Assert.Equal(genel, Sayi(f, "txt_mny_geneltoplam"))

                   ' The id is read before saving, because adding the first line already gave the
                   ' invoice its row.
                   Dim id = K(Of TextBox)(f, "txt_int_fatura_id").Text
                   Bas(f, "btnfaturaguncelle")
                   If TypeOf f Is RetailInvoiceForm Then
                       Ui.Pump(200)
                       ' Printing the retail invoice opens a report window. The last open form
                       ' with that name is the one just opened, and its "rows" grid lists the
                       ' printed lines.
                       Dim rapor = Application.OpenForms.Cast(Of Form)().Last(Function(p) p.Name = "FastReportWindow")
                       Assert.Equal({CStr(usd)}, Satirlar(CType(rapor.Controls("rows"), DataGridView)).Select(Function(r) CStr(r.Cells("stok_id").Value)))
                       rapor.Close()
                       ' The retail form is closed here because the list reopens a retail invoice
                       ' in the sales form, not in this one.
                       f.Close()
                   End If
                   ' The column name comes only from the InlineData, so the query checks warehouse
                   ' 2 in the column of the invoice's kind.
                   Assert.Equal(2, CInt(Sorgu("select " & depo & " from tbl_fatura where fatura_id=@id", P("@id", CInt(id)))))

                   ' Double-clicking the invoice's row in the list reopens the saved invoice.
                   Tikla(Forms.frmlstfaturaliste.dgv_tbl_faturaliste, "fatura_id", id, "OnCellDoubleClick")
                   ' The list opens a sale, retail too, in the sales form.
                   Dim a As Form = If(TypeOf f Is PurchaseInvoiceForm, CType(Forms.PurchaseInvoiceForm, Form), Forms.SalesInvoiceForm)
                   Assert.Equal(id, K(Of TextBox)(a, "txt_int_fatura_id").Text)
                   Dim kalem = Satirlar(K(Of DataGridView)(a, "dgv_tbl_stokhareket")).Single()
                   Assert.Equal(CStr(usd), CStr(kalem.Cells("stok_id").Value))
                   ' The stored lira unit price is the item price times the rate, e.g. 8 × 42.4914
                   ' = 339.9312 for a purchase.
                   Assert.Equal(fiyat * 42.4914D, CDec(kalem.Cells("tlbirimfiyat").Value))
                   Assert.Equal(4D, Sayi(a, "txt_int_toplammiktar"))
                   Assert.Equal(tutar, Sayi(a, "txt_mny_toplamtutar"))
                   Assert.Equal(genel, Sayi(a, "txt_mny_geneltoplam"))
                   ' The dates read back as dd.MM.yyyy, in the same order as the three Tarih calls
                   ' above.
                   Assert.Equal({"02.03.2026", "03.04.2026", "04.03.2026"}, {"msk_dat_faturatarihi", "msk_dat_vadetarihi", "msk_dat_fiilisevktarihi"}.Select(Function(t) K(Of MaskedTextBox)(a, t).Text))
                   a.Close()
               End Sub)
    End Sub

    ''' <summary>"Yeni Fatura" clears to the next number of the kind; the next line goes on the new invoice; the number button renumbers.</summary>
    <Theory>
    <InlineData("btnalisfaturasi", "ddl_int_depogiris_id")>
    <InlineData("btnsatisfaturasi", "ddl_int_depocikis_id")>
    <InlineData("btnhizlisatisfaturasi", "ddl_int_depocikis_id")>
    Public Sub YeniFaturaSonrakiNumarayiAlirVeKendiSatirlariniTutar(dugme As String, depo As String)
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim barkod As String = Nothing, kod As String = Nothing
                   Dim stok = YeniStok("Kalem TL", 1, 18, barkod)
                   Dim cari = YeniCari(kod)
                   Dim f = Yeni(dugme)
                   ' This is the number a fresh form of this kind offers; the checks below expect
                   ' the next two numbers.
                   Dim no = CInt(K(Of TextBox)(f, "txt_nva_faturano").Text)
                   K(Of TextBox)(f, "txt_int_cari_id").Text = cari
                   K(Of TextBox)(f, "txt_int_stok_id").Text = stok
                   Bas(f, "btnstokekle")
                   ' The id is read after the first line, because that line is what creates the
                   ' first invoice.
                   Dim ilk = K(Of TextBox)(f, "txt_int_fatura_id").Text

                   Bas(f, "btnyenifatura")
                   Assert.Equal("-1", K(Of TextBox)(f, "txt_int_fatura_id").Text)
                   ' The cleared form offers the next number, since the first invoice holds no.
                   Assert.Equal(CStr(no + 1), K(Of TextBox)(f, "txt_nva_faturano").Text)
                   Assert.Empty(Satirlar(K(Of DataGridView)(f, "dgv_tbl_stokhareket")))
                   ' The warehouse is set again on the cleared form before the next line is added.
                   K(Of ComboBox)(f, depo).SelectedValue = 2
                   K(Of TextBox)(f, "txt_int_cari_id").Text = cari
                   K(Of TextBox)(f, "txt_int_stok_id").Text = stok
                   K(Of TextBox)(f, "txt_int_miktar").Text = 3
                   Bas(f, "btnstokekle")
                   Dim ikinci = K(Of TextBox)(f, "txt_int_fatura_id").Text
                   Assert.NotEqual(ilk, ikinci)
                   ' The quantities on the second id sum to 3. This shows the new line went onto
                   ' the new invoice, not onto the first one.
                   Assert.Equal(3, CInt(Sorgu("select sum(miktar) from tbl_stokhareket where fatura_id=@id", P("@id", CInt(ikinci)))))
                   Assert.Equal(3D, Sayi(f, "txt_int_toplammiktar"))

                   K(Of TextBox)(f, "txt_nva_faturano").Text = ""
                   Bas(f, "btnfaturaolustur")
                   ' The number box is emptied and the number button is pressed. It gives no + 2,
                   ' because the two invoices above hold no and no + 1.
                   Assert.Equal(CStr(no + 2), K(Of TextBox)(f, "txt_nva_faturano").Text)
                   f.Close()
               End Sub)
    End Sub

    ''' <summary>"Yeni Fatura" on an invoice made from a stock slip and a dispatch note starts an invoice of its own lines only.</summary>
    <Fact>
    Public Sub YeniFaturaFisVeIrsaliyeSatirlariniAlmaz()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim barkod As String = Nothing, kod As String = Nothing
                   Dim stok = YeniStok("Kalem TL", 1, 18, barkod)
                   Dim cari = YeniCari(kod)
                   Forms.onmuhasebe.StokFisleriToolStripMenuItem.PerformClick()
                   Forms.frmlststokfisleri.btngirisfisi.PerformClick()
                   Dim fis = Forms.StockEntryForm
                   fis.txt_int_cari_id.Text = cari
                   ' The first section in the list is chosen so the slip line can be added.
                   fis.ddl_int_bolum_id.SelectedIndex = 0
                   fis.txt_int_stok_id.Text = stok
                   fis.btnstokekle.PerformClick()
                   Dim fisSatiri = CInt(Sorgu("select max(stokhareket_id) from tbl_stokhareket where fis_id=@f", P("@f", CInt(fis.txt_int_fis_id.Text))))
                   fis.btnfaturalandir.PerformClick()

                   Forms.onmuhasebe.IrsaliyeListesiToolStripMenuItem.PerformClick()
                   Forms.frmlstirsaliye.btngirisfisi.PerformClick()
                   Dim irsaliye = Forms.frmhrkirsaliyegiris
                   irsaliye.txt_int_cari_id.Text = cari
                   irsaliye.txt_int_stok_id.Text = stok
                   irsaliye.txt_int_miktar.Text = 1
                   irsaliye.btnstokekle.PerformClick()
                   Dim irsaliyeSatiri = CInt(Sorgu("select max(stokhareket_id) from tbl_stokhareket where irsaliye_id=@i", P("@i", CInt(irsaliye.txt_int_irsaliye_id.Text))))
                   ' Invoicing the dispatch note opens the purchase form, which is taken on the
                   ' next line.
                   irsaliye.btnfaturalandir.PerformClick()

                   Dim f = Forms.PurchaseInvoiceForm
                   ' "Yeni Fatura" is pressed on the form the dispatch note filled. The rest of
                   ' the test sets up a new invoice from scratch.
                   f.btnyenifatura.PerformClick()
                   f.ddl_int_depogiris_id.SelectedValue = 2
                   f.ddl_int_odeme.SelectedValue = 2
                   f.ddl_int_odemeturu.SelectedValue = 2
                   f.txt_int_cari_id.Text = cari
                   f.txt_int_stok_id.Text = stok
                   f.txt_int_miktar.Text = 1
                   f.btnstokekle.PerformClick()
                   Dim fatura = CInt(f.txt_int_fatura_id.Text)
                   f.btnfaturaguncelle.PerformClick()
                   Assert.Equal(1, CInt(Sorgu("select count(*) from tbl_stokhareket where fatura_id=@f", P("@f", fatura))))
                   ' None of the new invoice's lines is the slip's line or the dispatch note's
                   ' line.
                   Assert.Equal(0, CInt(Sorgu("select count(*) from tbl_stokhareket where fatura_id=@f and stokhareket_id in (@a,@b)", P("@f", fatura), P("@a", fisSatiri), P("@b", irsaliyeSatiri))))
               End Sub)
    End Sub

    ''' <summary>The unit price's menu loads the item's retail or wholesale price of the invoice's side.</summary>
    <Theory>
    <InlineData("btnalisfaturasi", 8, 7)>
    <InlineData("btnsatisfaturasi", 10, 9)>
    <InlineData("btnhizlisatisfaturasi", 10, 9)>
    Public Sub FiyatMenusuPerakendeVeToptanFiyatiGetirir(dugme As String, perakende As Decimal, toptan As Decimal)
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim barkod As String = Nothing
                   Dim stok = YeniStok("Kalem TL", 1, 18, barkod)
                   Dim f = Yeni(dugme)
                   ' The stock id loads the item, so both menu entries read that item's prices.
                   K(Of TextBox)(f, "txt_int_stok_id").Text = stok
                   Dim menu = K(Of TextBox)(f, "txt_mny_birimfiyat").ContextMenuStrip
                   ' "tptn" puts the wholesale price of the invoice's side in the box, and
                   ' "prknde" puts in the retail price.
                   menu.Items("tptn").PerformClick()
                   Assert.Equal(toptan, Sayi(f, "txt_mny_birimfiyat"))
                   menu.Items("prknde").PerformClick()
                   Assert.Equal(perakende, Sayi(f, "txt_mny_birimfiyat"))
                   f.Close()
               End Sub)
    End Sub

    ''' <summary>A product card's "Stok Ekle" adds the item to the retail invoice as a line.</summary>
    <Fact>
    Public Sub HizliSatisUrunKartiSatirEkler()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim barkod As String = Nothing, kod As String = Nothing
                   Dim stok = YeniStok("Kart Kalemi", 1, 18, barkod)
                   Dim cari = YeniCari(kod)
                   Dim f = Yeni("btnhizlisatisfaturasi")
                   K(Of TextBox)(f, "txt_int_cari_id").Text = cari
                   Dim kart = K(Of FlowLayoutPanel)(f, "FlowLayoutPanel1").Controls.Cast(Of Control)().
                       SelectMany(Function(c) c.Controls.OfType(Of Button)()).Single(Function(b) CStr(b.Tag) = CStr(stok))
                   kart.PerformClick()
                   Dim id = CInt(K(Of TextBox)(f, "txt_int_fatura_id").Text)
                   Assert.Equal(CStr(stok), CStr(Sorgu("select stok_id from tbl_stokhareket where fatura_id=@id", P("@id", id))))
                   Assert.Equal({CStr(stok)}, Satirlar(K(Of DataGridView)(f, "dgv_tbl_stokhareket")).Select(Function(r) CStr(r.Cells("stok_id").Value)))
                   ' One piece at the sale price of 10 with 18 % VAT gives 10 × 1.18 = 11.8.
                   Assert.Equal(11.8D, Sayi(f, "txt_mny_geneltoplam"))
                   f.Close()
               End Sub)
    End Sub
    ''' <summary>
    ''' Line totals: 10 pieces at 100 with 10 % discount and 18 % VAT. VAT excluded (2) adds the
    ''' VAT, taken on the amount less the discount; VAT included (3) stores no VAT and the net
    ''' amount as total. The invoice's totals are the sums of its lines.
    ''' </summary>
    <Fact>
    Public Sub SatirTutarlariIndirimVeKdvIleHesaplanir()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim barkod As String = Nothing, kod As String = Nothing
                   Dim stok = YeniStok("Kalem TL", 1, 18, barkod)
                   ' The form is taken before Yeni shows it. The test relies on both naming the
                   ' same form instance.
                   Dim f = Forms.SalesInvoiceForm
                   Yeni("btnsatisfaturasi")
                   f.txt_int_cari_id.Text = YeniCari(kod)
                   ' Two lines of the same item are added, the first in VAT mode 2 and the second
                   ' in mode 3. This lets the query below pick each one by kdvdahilharic_id.
                   For Each kdvdahil In {2, 3}
                       f.txt_int_stok_id.Text = stok
                       f.ddl_int_kdvdahilharic_id.SelectedValue = kdvdahil
                       f.txt_int_miktar.Text = 10
                       f.txt_mny_birimfiyat.Text = 100
                       f.txt_int_iskonto.Text = 10
                       f.btnstokekle.PerformClick()
                   Next
                   ' This reads one column of the line of this invoice that has the given VAT
                   ' mode.
                   Dim satir = Function(kdvdahil As Integer, kolon As String) CDec(Sorgu("select " & kolon & " from tbl_stokhareket where fatura_id=@f and kdvdahilharic_id=@k", P("@f", CInt(f.txt_int_fatura_id.Text)), P("@k", kdvdahil)))
                   ' The line values are 10 × 100 = 1000, a 10 % discount of 100 leaving 900, VAT
                   ' 900 × 0.18 = 162, and 1062 in all.
                   Assert.Equal({1000D, 100D, 900D, 162D, 1062D}, {"tutar", "indirimtutari", "aratoplamtutari", "kdvtutari", "geneltutar"}.Select(Function(k) satir(2, k)))
                   Assert.Equal({1000D, 100D, 900D, 0D, 900D}, {"tutar", "indirimtutari", "aratoplamtutari", "kdvtutari", "geneltutar"}.Select(Function(k) satir(3, k)))
                   ' The totals are the sums of both lines: 20 pieces, 2000, 200, 1800, 162 (only
                   ' the mode 2 line has VAT), and 1062 + 900 = 1962.
                   Assert.Equal({20D, 2000D, 200D, 1800D, 162D, 1962D}, {f.txt_int_toplammiktar, f.txt_mny_toplamtutar, f.txt_mny_toplamiskonto, f.txt_mny_toplamaratoplam, f.txt_mny_toplamkdvtutari, f.txt_mny_geneltoplam}.Select(Function(t) CDec(t.Text)))
                   f.Close()
               End Sub)
    End Sub

    ''' <summary>Purchases are numbered on their own, by number not text; retail and sales invoices share one sequence.</summary>
    <Fact>
    Public Sub SonrakiFaturaNumarasiTuruneGoreVerilir()
        Ui.Run(Sub()
                   Ui.LogIn()
                   For Each no In {"99999", "100000"}
                       Sorgu("insert into tbl_fatura(faturano,faturaislemturu_id) values(@no,2)", P("@no", no))
                   Next
                   ' Only kind 3 gets 200000, yet both the sales and the retail invoice expect
                   ' 200001.
                   Sorgu("insert into tbl_fatura(faturano,faturaislemturu_id) values(@no,3)", P("@no", "200000"))
                   For Each beklenen In {New With {.Dugme = "btnalisfaturasi", .No = "100001"},
                                         New With {.Dugme = "btnsatisfaturasi", .No = "200001"},
                                         New With {.Dugme = "btnhizlisatisfaturasi", .No = "200001"}}
                       Dim f = Yeni(beklenen.Dugme)
                       Assert.Equal(beklenen.No, K(Of TextBox)(f, "txt_nva_faturano").Text)
                       f.Close()
                   Next
               End Sub)
    End Sub
    ''' <summary>An invoice made from a stock slip (purchase) and from an order (sales) takes the document's lines when saved; ReturnAndDispatchTests does the same for the dispatch notes.</summary>
    <Fact>
    Public Sub FisVeSiparistenYapilanFaturaSatirlariAlir()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim barkod As String = Nothing, kod As String = Nothing
                   Dim stok = YeniStok("Kalem TL", 1, 18, barkod)
                   Dim cari = YeniCari(kod)
                   Forms.onmuhasebe.StokFisleriToolStripMenuItem.PerformClick()
                   Forms.frmlststokfisleri.btngirisfisi.PerformClick()
                   Dim fis = Forms.StockEntryForm
                   fis.txt_int_cari_id.Text = cari
                   fis.ddl_int_bolum_id.SelectedIndex = 0
                   fis.txt_int_stok_id.Text = stok
                   fis.txt_int_miktar.Text = 2
                   fis.btnstokekle.PerformClick()
                   Dim fisId = CInt(fis.txt_int_fis_id.Text)
                   fis.btnfaturalandir.PerformClick()
                   Dim alis = Forms.PurchaseInvoiceForm
                   Assert.Equal(1, Satirlar(alis.dgv_tbl_stokhareket).Count)
                   alis.btnfaturaguncelle.PerformClick()
                   ' The query takes the fatura_id of the slip's single line. It works because the
                   ' slip has exactly one line.
                   Dim alisId = CInt(Sorgu("select fatura_id from tbl_stokhareket where fis_id=@f", P("@f", fisId)))
                   Assert.Equal(2, CInt(Sorgu("select faturaislemturu_id from tbl_fatura where fatura_id=@f", P("@f", alisId))))
                   ' The saved invoice total holds the slip's quantity of 2.
                   Assert.Equal(2, CInt(Sorgu("select toplammiktar from tbl_fatura where fatura_id=@f", P("@f", alisId))))

                   Forms.onmuhasebe.SiparisListesiToolStripMenuItem.PerformClick()
                   Forms.frmlstsiparisliste.btnalinansiparis.PerformClick()
                   Dim siparis = Forms.ReceivedOrderForm
                   siparis.txt_int_cari_id.Text = cari
                   siparis.txt_int_stok_id.Text = stok
                   siparis.txt_int_miktar.Text = 4
                   siparis.btnstokekle.PerformClick()
                   siparis.btnfaturalandir.PerformClick()
                   Dim satis = Forms.SalesInvoiceForm
                   Assert.Equal(1, Satirlar(satis.dgv_tbl_stokhareket).Count)
                   ' The id is read before saving, and both checks below use it.
                   Dim siparisFaturasi = CInt(satis.txt_int_fatura_id.Text)
                   satis.btnfaturaguncelle.PerformClick()
                   Assert.Equal(4, CInt(Sorgu("select toplammiktar from tbl_fatura where fatura_id=@f", P("@f", siparisFaturasi))))
                   ' The invoice header total and the sum of its stored lines both equal the
                   ' order's 4 pieces.
                   Assert.Equal(4, CInt(Sorgu("select sum(miktar) from tbl_stokhareket where fatura_id=@f", P("@f", siparisFaturasi))))
               End Sub)
    End Sub
End Class
