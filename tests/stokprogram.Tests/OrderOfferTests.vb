Imports System.Data.SqlClient
Imports stokprogram

' The order and offer documents, each made from its list as a user does: lines added (stock by
' barcode or from the stock list), changed, removed, searched and blanked, saved, reopened from the
' list and converted; the result carries the same lines and totals. ReturnAndDispatchTests covers
' each form's own "New" button.
<Collection("ui")>
Public Class OrderOfferTests
    ''' <summary>Logs in and adds a customer and an item (price 10, VAT 18) with its own name and barcode.</summary>
    Private Shared Function Hazirla(ByRef stok As Integer, ByRef barkod As String) As Integer
        Ui.LogIn()
        ' The barcode is "1" followed by the tick count from its eighth digit onward, so each run
        ' gets its own all-digit code. The stock code, the stock name, the customer code and the
        ' customer name are all built from it. That is what later lets the line search "Sip" and
        ' the customer search "C" & barkod find exactly these rows.
        barkod = "1" & DateTime.Now.Ticks.ToString().Substring(7)
        ' stok receives Ekle's result for the stock insert through ByRef, and the function returns
        ' Ekle's result for the customer insert. Callers need both values: the tests compare stok
        ' with the form's txt_int_stok_id and write the returned value into txt_int_cari_id.
        stok = Ekle("insert into tbl_stok(barkod,stokkodu,stokadi,birim_id,kdv,alisfiyati,satisfiyati) values(@b,@k,@a,1,18,10,10)",
                    New SqlParameter("@b", barkod), New SqlParameter("@k", "S" & barkod), New SqlParameter("@a", "Sip Stok " & barkod))
        Return Ekle("insert into tbl_cari(carikodu,cariadi) values(@k,@a)",
                    New SqlParameter("@k", "C" & barkod), New SqlParameter("@a", "Sip Cari " & barkod))
    End Function

    ''' <summary>
    ''' Clicks a grid row without a mouse. The row is first made current at its first visible
    ''' column, then the grid's protected event-raising method named by olay is called. The form's
    ''' CellClick or CellDoubleClick handler therefore runs with the same row that CurrentRow
    ''' reports.
    ''' </summary>
    Private Shared Sub Tikla(grid As DataGridView, satir As Integer, olay As String)
        ' DataGridView refuses to make a cell in a hidden column current, so the first visible
        ' column is searched for instead of using column 0, which may be a hidden id column.
        grid.CurrentCell = grid.Rows(satir).Cells(grid.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.Visible).Index)
        ' OnCellClick and OnCellDoubleClick are Protected instance members, hence NonPublic Or
        ' Instance. The event args repeat the current column and the given row, so handlers that
        ' read e.RowIndex and handlers that read CurrentRow both see the same line.
        GetType(DataGridView).GetMethod(olay, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(grid, {New DataGridViewCellEventArgs(grid.CurrentCell.ColumnIndex, satir)})
    End Sub

    ''' <summary>Clicks the line with this quantity (the lines come in no set order).</summary>
    Private Shared Sub Sec(grid As DataGridView, miktar As Integer)
        ' First throws if no line has the quantity, so a line that is missing or was wrongly
        ' changed fails the test at this step. The new-row placeholder is excluded so it is never
        ' the one clicked.
        Tikla(grid, grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) Not r.IsNewRow AndAlso CInt(r.Cells("miktar").Value) = miktar).Index, "OnCellClick")
    End Sub

    ''' <summary>Double-clicks the document's row in a list grid.</summary>
    Private Shared Sub Ac(grid As DataGridView, kolon As String, id As String)
        ' Matches on the text of the id column, so callers pass the id as the string the form box
        ' held. A double-click is what opens a saved document from its list.
        Tikla(grid, grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(kolon).Value) = id).Index, "OnCellDoubleClick")
    End Sub

    ''' <summary>A click on a day of the date picker the form's date button opened.</summary>
    Private Shared Sub GunSec(gun As Date)
        ' SetDate only moves the selection and raises DateChanged. Invoking the protected
        ' OnDateSelected with a one-day range adds the DateSelected event that a mouse click on
        ' that day raises.
        Dim takvim = Forms.DateTimeForm.MonthCalendar1
        takvim.SetDate(gun)
        GetType(MonthCalendar).GetMethod("OnDateSelected", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(takvim, {New DateRangeEventArgs(gun, gun)})
    End Sub

    ''' <summary>The quantities of the grid's lines, smallest first.</summary>
    Private Shared Function Miktarlar(grid As DataGridView) As String
        ' Sorting removes any dependence on the grid's row order, so rows shown as 5 then 4 still
        ' give "4,5". A grid with no real rows gives the empty string, which the search check
        ' below relies on.
        Return String.Join(",", grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CInt(r.Cells("miktar").Value)).OrderBy(Function(m) m))
    End Function

    ''' <summary>
    ''' Adds lines of 2, 3 and 5 pieces, changes the 2 to 4 and removes the 3 through the grid, searches
    ''' the lines by name and blanks a chosen line: the lines 4 and 5 stay (90 + 16,20 VAT = 106,20).
    ''' </summary>
    Private Shared Sub Satirlar(grid As DataGridView, miktar As TextBox, ekle As Button, cikar As Button, ara As TextBox,
                                yeniStok As Button, satirId As TextBox, geneltoplam As TextBox, uyari As Label)
        ' Each m is assigned to Text as a number and VB turns it into "2", "3" and "5". Three
        ' clicks with nothing selected in between must give three separate lines, which the next
        ' assertion checks.
        For Each m In {2, 3, 5}
            miktar.Text = m
            ekle.PerformClick()
        Next
        Assert.Equal("2,3,5", Miktarlar(grid))
        ' With the line of 2 selected, the same add button changes that line instead of adding a
        ' new one. Had it added a fourth line, the later result would read "2,4,5" rather than
        ' "4,5".
        Sec(grid, 2)
        miktar.Text = 4
        ekle.PerformClick()
        Sec(grid, 3)
        ' The remove button acts on the selected line, here the one of 3. The empty warning label
        ' shows that neither the change nor the removal was refused.
        cikar.PerformClick()
        Assert.Equal("", uyari.Text)
        Assert.Equal("4,5", Miktarlar(grid))
        Assert.Equal(106.2D, CDec(geneltoplam.Text))
        ' The search box filters this document's lines by stock name as the text changes. "Yok"
        ' matches no name, while "Sip" matches the "Sip Stok ..." name Hazirla gave the item.
        ara.Text = "Yok"
        Assert.Equal("", Miktarlar(grid))
        ara.Text = "Sip"
        Assert.Equal("4,5", Miktarlar(grid))
        Sec(grid, 5)
        yeniStok.PerformClick()
        Assert.Equal("-1", satirId.Text)
    End Sub

    ''' <summary>The converted document shows the lines 4 and 5 and the order's total.</summary>
    Private Shared Sub Aynisi(grid As DataGridView, geneltoplam As TextBox)
        Assert.Equal("4,5", Miktarlar(grid))
        Assert.Equal(106.2D, CDec(geneltoplam.Text))
    End Sub

    <Fact>
    Public Sub AlinanSiparis_SatisFaturasinaVeCikisIrsaliyesineDoner()
        Ui.Run(Sub()
                   Dim stok As Integer, barkod As String = Nothing
                   Dim cari = Hazirla(stok, barkod)
                   Forms.onmuhasebe.SiparisListesiToolStripMenuItem.PerformClick()
                   Forms.frmlstsiparisliste.btnalinansiparis.PerformClick()
                   Dim s = Forms.ReceivedOrderForm
                   s.txt_int_cari_id.Text = cari
                   s.txt_nva_barkod.Text = barkod
                   ' Typing the barcode alone must resolve the item's id into the stock box before
                   ' any line is added.
                   Assert.Equal(CStr(stok), s.txt_int_stok_id.Text)
                   Satirlar(s.dgv_tbl_stokhareket, s.txt_int_miktar, s.btnstokekle, s.btnstokcikar, s.txtara, s.btnyenistok, s.txt_int_stokhareket_id, s.txt_mny_geneltoplam, s.lbluyari)
                   ' The header id is taken from the open form because it is the only handle for
                   ' finding the same order in the list once the form has been saved.
                   Dim id = s.txt_int_siparis_id.Text
                   s.btnfaturaguncelle.PerformClick()

                   Ac(Forms.frmlstsiparisliste.dgv_tbl_siparisliste, "siparisbaslik_id", id)
                   Forms.ReceivedOrderForm.btnfaturalandir.PerformClick()
                   Aynisi(Forms.SalesInvoiceForm.dgv_tbl_stokhareket, Forms.SalesInvoiceForm.txt_mny_geneltoplam)
                   Forms.SalesInvoiceForm.Close()

                   ' The order list is opened from the menu again before the second double-click,
                   ' so the list grid is available after the invoice form was closed.
                   Forms.onmuhasebe.SiparisListesiToolStripMenuItem.PerformClick()
                   Ac(Forms.frmlstsiparisliste.dgv_tbl_siparisliste, "siparisbaslik_id", id)
                   Forms.ReceivedOrderForm.DeliveryNoteButton.PerformClick()
                   Aynisi(Forms.frmhrkirsaliyecikis.dgv_tbl_stokhareket, Forms.frmhrkirsaliyecikis.txt_mny_geneltoplam)
                   Forms.frmhrkirsaliyecikis.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub VerilenSiparis_AlisFaturasinaVeGirisIrsaliyesineDoner()
        ' The given order uses ExchangeRateForm and picks its item through the stock list opened
        ' by btnmalzemekartiac, not by barcode. That covers the second way a line gets its item.
        ' Its conversions go to the purchase invoice and the incoming note.
        Ui.Run(Sub()
                   Dim stok As Integer, barkod As String = Nothing
                   Dim cari = Hazirla(stok, barkod)
                   Forms.onmuhasebe.SiparisListesiToolStripMenuItem.PerformClick()
                   Forms.frmlstsiparisliste.btnverilensiparis.PerformClick()
                   Dim s = Forms.ExchangeRateForm
                   s.txt_int_cari_id.Text = cari
                   s.btnmalzemekartiac.PerformClick()
                   StokSec(stok)
                   Satirlar(s.dgv_tbl_stokhareket, s.txt_int_miktar, s.btnstokekle, s.btnstokcikar, s.txtara, s.btnyenistok, s.txt_int_stokhareket_id, s.txt_mny_geneltoplam, s.lbluyari)
                   Dim id = s.txt_int_siparis_id.Text
                   s.btnfaturaguncelle.PerformClick()

                   Ac(Forms.frmlstsiparisliste.dgv_tbl_siparisliste, "siparisbaslik_id", id)
                   Forms.ExchangeRateForm.btnfaturalandir.PerformClick()
                   Aynisi(Forms.PurchaseInvoiceForm.dgv_tbl_stokhareket, Forms.PurchaseInvoiceForm.txt_mny_geneltoplam)
                   Forms.PurchaseInvoiceForm.Close()

                   Forms.onmuhasebe.SiparisListesiToolStripMenuItem.PerformClick()
                   Ac(Forms.frmlstsiparisliste.dgv_tbl_siparisliste, "siparisbaslik_id", id)
                   Forms.ExchangeRateForm.btnirsaliye.PerformClick()
                   Aynisi(Forms.frmhrkirsaliyegiris.dgv_tbl_stokhareket, Forms.frmhrkirsaliyegiris.txt_mny_geneltoplam)
                   Forms.frmhrkirsaliyegiris.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub VerilenTeklif_AlinanSipariseDoner()
        ' A given offer is built like the received order, with its own line id box
        ' txt_int_teklifdetay_id. Reopened from the offer list, it converts into a received order
        ' that must show the same lines and total.
        Ui.Run(Sub()
                   Dim stok As Integer, barkod As String = Nothing
                   Dim cari = Hazirla(stok, barkod)
                   Forms.onmuhasebe.TeklifListesiToolStripMenuItem.PerformClick()
                   Forms.frmlstteklif.btnverilenteklif.PerformClick()
                   Dim t = Forms.DeliveredOfferForm
                   t.txt_int_cari_id.Text = cari
                   t.txt_nva_barkod.Text = barkod
                   Satirlar(t.dgv_tbl_stokhareket, t.txt_int_miktar, t.btnstokekle, t.btnstokcikar, t.txtara, t.btnyenistok, t.txt_int_teklifdetay_id, t.txt_mny_geneltoplam, t.lbluyari)
                   Dim id = t.txt_int_teklifbaslik_id.Text
                   t.btnfaturaguncelle.PerformClick()

                   Ac(Forms.frmlstteklif.dgv_tbl_teklifliste, "teklifbaslik_id", id)
                   Forms.DeliveredOfferForm.btnfaturalandir.PerformClick()
                   Aynisi(Forms.ReceivedOrderForm.dgv_tbl_stokhareket, Forms.ReceivedOrderForm.txt_mny_geneltoplam)
                   Forms.ReceivedOrderForm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub AlinanTeklif_VerilenSipariseDoner()
        ' A received offer gets its item from the stock list and converts into a given order on
        ' ExchangeRateForm. This is the same form the given-order tests fill directly.
        Ui.Run(Sub()
                   Dim stok As Integer, barkod As String = Nothing
                   Dim cari = Hazirla(stok, barkod)
                   Forms.onmuhasebe.TeklifListesiToolStripMenuItem.PerformClick()
                   Forms.frmlstteklif.btnalinanteklif.PerformClick()
                   Dim t = Forms.OrderInvoiceForm
                   t.txt_int_cari_id.Text = cari
                   t.btnmalzemekartiac.PerformClick()
                   StokSec(stok)
                   Satirlar(t.dgv_tbl_stokhareket, t.txt_int_miktar, t.btnstokekle, t.btnstokcikar, t.txtara, t.btnyenistok, t.txt_int_teklifdetay_id, t.txt_mny_geneltoplam, t.lbluyari)
                   Dim id = t.txt_int_teklifbaslik_id.Text
                   t.btnfaturaguncelle.PerformClick()

                   Ac(Forms.frmlstteklif.dgv_tbl_teklifliste, "teklifbaslik_id", id)
                   Forms.OrderInvoiceForm.btnfaturalandir.PerformClick()
                   Aynisi(Forms.ExchangeRateForm.dgv_tbl_stokhareket, Forms.ExchangeRateForm.txt_mny_geneltoplam)
                   Forms.ExchangeRateForm.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub VerilenSiparis_KdvDahilIndirimliSatirDegisinceToplamlarTutar()
        Ui.Run(Sub()
                   Dim stok As Integer, barkod As String = Nothing
                   Dim cari = Hazirla(stok, barkod)
                   Forms.onmuhasebe.SiparisListesiToolStripMenuItem.PerformClick()
                   Forms.frmlstsiparisliste.btnverilensiparis.PerformClick()
                   Dim s = Forms.ExchangeRateForm
                   s.txt_nva_barkod.Text = barkod
                   ' The first add is made before a customer is chosen and must be refused with
                   ' the message checked next. The totals below come from a single line of 3,
                   ' which proves the refused click stored nothing.
                   Ui.Messages.Clear()
                   s.btnstokekle.PerformClick()
                   Assert.Equal({"Cari Seçiniz"}, Ui.Messages)
                   s.txt_int_cari_id.Text = cari
                   ' Value 3 selects VAT-inclusive pricing and 10 is a 10 % discount. Both are set
                   ' before the line is added, so the line is priced with them.
                   s.VatInclusiveDropDown.SelectedValue = 3
                   s.txt_int_iskonto.Text = 10
                   s.txt_int_miktar.Text = 2
                   s.btnstokekle.PerformClick()
                   ' Selecting the line of 2 and adding again replaces its quantity with 3. If a
                   ' second line had been added, the gross total would be 50 instead of 30.
                   Sec(s.dgv_tbl_stokhareket, 2)
                   s.txt_int_miktar.Text = 3
                   s.btnstokekle.PerformClick()
                   ' VAT included: 3 x 10 = 30, 10 % discount 3, no VAT on top.
                   Assert.Equal(30D, CDec(s.txt_mny_toplamtutar.Text))
                   Assert.Equal(3D, CDec(s.txt_mny_toplamiskonto.Text))
                   Assert.Equal(27D, CDec(s.txt_mny_toplamaratoplam.Text))
                   Assert.Equal(0D, CDec(s.txt_mny_toplamkdvtutari.Text))
                   Assert.Equal(27D, CDec(s.txt_mny_geneltoplam.Text))
                   s.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub VerilenSiparis_NumarasiTarihleriCarisiVeDolarKuruylaKaydedilir()
        Ui.Run(Sub()
                   Dim stok As Integer, barkod As String = Nothing
                   Dim cari = Hazirla(stok, barkod)
                   Forms.onmuhasebe.SiparisListesiToolStripMenuItem.PerformClick()
                   Forms.frmlstsiparisliste.btnverilensiparis.PerformClick()
                   Dim s = Forms.ExchangeRateForm
                   ' The number the new order proposes is kept for two later checks: the reopened
                   ' order must still show it, and the "new" button must then propose the number
                   ' after it.
                   Dim no = CInt(s.txt_nva_faturano.Text)
                   s.btncarikartac.PerformClick()
                   ' The customer list opens as a separate window, so the last open
                   ' CustomerListForm is taken. Filtering by "C" & barkod leaves this run's
                   ' customer as row 0, and clicking that row writes its id back into the order.
                   Dim cariler = Application.OpenForms.OfType(Of CustomerListForm)().Last()
                   cariler.txtara.Text = "C" & barkod
                   Tikla(cariler.dgv_view_cari, 0, "OnCellClick")
                   Assert.Equal(CStr(cari), s.txt_int_cari_id.Text)
                   ' Each date button opens the day picker and GunSec chooses the day. The second
                   ' button's day is read back below from the validity date box
                   ' msk_dat_gecerliliktarihi.
                   s.btnfaturatarihsec.PerformClick()
                   GunSec(New Date(2026, 3, 5))
                   s.ActualShipmentDateButton.PerformClick()
                   GunSec(New Date(2026, 4, 7))
                   s.btnmalzemekartiac.PerformClick()
                   StokSec(stok)
                   ' The currency is set to dollars before the quantity is entered and the line
                   ' added, so the line is priced in dollars at the day's rate.
                   s.ddl_int_parabirimi_id.Text = "$"
                   Ui.Pump(1500)
                   s.txt_int_miktar.Text = 2
                   s.btnstokekle.PerformClick()
                   ' 2 x 10 $ at the day's rate in stubs/tcmb/kurlar/today.xml (42.4914).
                   Assert.Equal(849.828D, CDec(s.txt_mny_toplamtutar.Text))
                   Dim id = s.txt_int_siparis_id.Text
                   s.btnfaturaguncelle.PerformClick()

                   ' Reopening from the list reloads every saved field: the number, both chosen
                   ' days and the customer must come back unchanged.
                   Ac(Forms.frmlstsiparisliste.dgv_tbl_siparisliste, "siparisbaslik_id", id)
                   s = Forms.ExchangeRateForm
                   Assert.Equal(CStr(no), s.txt_nva_faturano.Text)
                   Assert.Equal("05.03.2026", s.msk_dat_faturatarihi.Text)
                   Assert.Equal("07.04.2026", s.msk_dat_gecerliliktarihi.Text)
                   Assert.Equal(CStr(cari), s.txt_int_cari_id.Text)
                   ' The order is saved under no, so the new document must propose no + 1. For
                   ' example, 57 saved gives 58.
                   s.btnyenifatura.PerformClick()
                   Assert.Equal(CStr(no + 1), s.txt_nva_faturano.Text)
                   s.Close()
               End Sub)
    End Sub
End Class
