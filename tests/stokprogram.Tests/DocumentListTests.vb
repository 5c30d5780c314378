Imports System.Data.SqlClient
Imports stokprogram

' Each list: a new document from the list's button, its lines, saved, found in the list, then
' reopened by double-click with its lines and customer.
<Collection("ui")>
Public Class DocumentListTests
    ''' <summary>Logs in and adds a customer and an item (price 10, VAT 18) of its own.</summary>
    Private Shared Function Hazirla(ByRef stok As Integer) As Integer
        Ui.LogIn()
        ' The code is "1" followed by the tick count with its first seven digits cut off. An
        ' 18-digit tick string leaves 11 digits, giving a 12-character code that never starts with
        ' zero. It is reused as the barcode, as the stock and customer codes with prefixes "T" and
        ' "C", and inside both names, so one call's stock and customer share one suffix.
        Dim kod = "1" & DateTime.Now.Ticks.ToString().Substring(7)
        ' The stock gets unit id 1, VAT 18 and both prices 10, and what Ekle gives for it goes
        ' back to the caller through the ByRef argument.
        stok = Ekle("insert into tbl_stok(barkod,stokkodu,stokadi,birim_id,kdv,alisfiyati,satisfiyati) values(@b,@k,@a,1,18,10,10)",
                    New SqlParameter("@b", kod), New SqlParameter("@k", "T" & kod), New SqlParameter("@a", "Test Stok " & kod))
        ' What Ekle gives for the customer insert is the function's result, which the tests type
        ' into each document's customer box.
        Return Ekle("insert into tbl_cari(carikodu,cariadi) values(@k,@a)",
                    New SqlParameter("@k", "C" & kod), New SqlParameter("@a", "Test Cari " & kod))
    End Function

    ''' <summary>Adds two lines of the item (2 and 3 pieces) with the form's add button.</summary>
    Private Shared Sub IkiSatir(stokId As TextBox, miktar As TextBox, ekle As Button, stok As Integer)
        ' The integers become text on assignment, since the boxes are given numbers directly.
        stokId.Text = stok
        miktar.Text = 2
        ' Each click adds one line, so the two clicks give two lines totalling 5 pieces, and only
        ' the quantity box changes between them.
        ekle.PerformClick()
        miktar.Text = 3
        ekle.PerformClick()
    End Sub

    ''' <summary>Finds the document's row in the list grid by its id and double-clicks it.</summary>
    Private Shared Sub CiftTikla(grid As DataGridView, kolon As String, id As String)
        ' First throws if no row's value, read as text, equals the id, so a document missing from
        ' the list fails the test here.
        Dim satir = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(kolon).Value) = id)
        ' The current cell is moved to the row first, so a handler that reads the grid's current
        ' row sees the same row the event names.
        grid.CurrentCell = satir.Cells(kolon)
        ' OnCellDoubleClick is protected, so it is called by reflection, and it raises
        ' CellDoubleClick as a real double-click would, without mouse input.
        GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(grid, {New DataGridViewCellEventArgs(satir.Cells(kolon).ColumnIndex, satir.Index)})
    End Sub

    Private Shared Function Satirlar(grid As DataGridView) As Integer
        ' The placeholder row a grid shows for user entry is left out, so only real lines are
        ' counted.
        Return grid.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow)
    End Function

    ''' <summary>
    ''' A stock entry slip with two lines is saved, then reopened from the slip list with both lines
    ''' and its customer.
    ''' </summary>
    <Fact>
    Public Sub StokFisleri_GirisFisiKaydedilirVeSatirlariylaAcilir()
        Ui.Run(Sub()
                   Dim stok As Integer
                   Dim cari = Hazirla(stok)
                   Forms.onmuhasebe.StokFisleriToolStripMenuItem.PerformClick()
                   Forms.frmlststokfisleri.btngirisfisi.PerformClick()
                   Dim fis = Forms.StockEntryForm
                   fis.txt_int_cari_id.Text = cari
                   fis.ddl_int_bolum_id.SelectedIndex = 0
                   IkiSatir(fis.txt_int_stok_id, fis.txt_int_miktar, fis.btnstokekle, stok)
                   ' The id is read before the update button is clicked, so the document's id must
                   ' already be in the box while the document is being filled.
                   Dim id = fis.txt_int_fis_id.Text
                   fis.btnfisguncelle.PerformClick()

                   CiftTikla(Forms.frmlststokfisleri.dgv_tbl_stokfisliste, "fis_id", id)
                   ' The form is fetched again after the double-click rather than reusing the
                   ' earlier reference.
                   fis = Forms.StockEntryForm
                   Assert.Equal(id, fis.txt_int_fis_id.Text)
                   Assert.Equal(2, Satirlar(fis.dgv_tbl_stokhareket))
                   Assert.Equal(CStr(cari), fis.txt_int_cari_id.Text)
                   fis.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' A quick sale invoice, reopened from the invoice list, comes back in the sales invoice form
    ''' with outgoing warehouse value 2.
    ''' </summary>
    <Fact>
    Public Sub FaturaListesi_HizliSatisFaturasiDeposuylaAcilir()
        Ui.Run(Sub()
                   Dim stok As Integer
                   Dim cari = Hazirla(stok)
                   Forms.onmuhasebe.FaturaListesiToolStripMenuItem.PerformClick()
                   Forms.frmlstfaturaliste.btnhizlisatisfaturasi.PerformClick()
                   Dim fatura = Forms.RetailInvoiceForm
                   fatura.txt_int_cari_id.Text = cari
                   IkiSatir(fatura.txt_int_stok_id, fatura.txt_int_miktar, fatura.btnstokekle, stok)
                   Dim id = fatura.txt_int_fatura_id.Text
                   ' Changing the 3-piece line to 4 leaves two lines with 2 + 4 = 6 pieces, which
                   ' the next line checks in the database before the update button is pressed.
                   SatirDuzelt(fatura, "3", 4)
                   ' Both values are compared as one array, so a failure shows the count and the
                   ' sum together.
                   Assert.Equal({2, 6}, {CInt(Deger("select count(*) from tbl_stokhareket where fatura_id=@p0", CInt(id))), CInt(Deger("select sum(miktar) from tbl_stokhareket where fatura_id=@p0", CInt(id)))})
                   fatura.btnfaturaguncelle.PerformClick()
                   fatura.Close()

                   ' The invoice form is closed first, and the list row must then still lead back
                   ' to the same id.
                   CiftTikla(Forms.frmlstfaturaliste.dgv_tbl_faturaliste, "fatura_id", id)
                   Dim satis = Forms.SalesInvoiceForm
                   Assert.Equal(id, satis.txt_int_fatura_id.Text)
                   Assert.Equal(2, satis.ddl_int_depocikis_id.SelectedValue)
                   satis.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' A document saved with one line and reopened from its list comes back with its line and
    ''' customer, and takes a line typed by barcode as a new one does: it shows in the grid and is
    ''' stored on the document. A barcode that no stock has adds nothing, and a line edit that fails
    ''' is retried on the same line.
    ''' </summary>
    <Theory>
    <InlineData("FaturaListesiToolStripMenuItem", "btnalisfaturasi", "PurchaseInvoiceForm", "dgv_tbl_faturaliste", "fatura_id", "txt_int_fatura_id")>
    <InlineData("FaturaListesiToolStripMenuItem", "btnsatisfaturasi", "SalesInvoiceForm", "dgv_tbl_faturaliste", "fatura_id", "txt_int_fatura_id")>
    <InlineData("IadeListesiToolStripMenuItem", "btnsatisfaturasi", "frmhrkiadealistan", "dgv_tbl_faturaliste", "iade_id", "txt_int_iade_id")>
    <InlineData("IadeListesiToolStripMenuItem", "btnalisfaturasi", "frmhrkiadesatistan", "dgv_tbl_faturaliste", "iade_id", "txt_int_iade_id")>
    <InlineData("IrsaliyeListesiToolStripMenuItem", "btngirisfisi", "frmhrkirsaliyegiris", "dgv_tbl_stokfisliste", "irsaliye_id", "txt_int_irsaliye_id")>
    <InlineData("IrsaliyeListesiToolStripMenuItem", "btncikisfisi", "frmhrkirsaliyecikis", "dgv_tbl_stokfisliste", "irsaliye_id", "txt_int_irsaliye_id")>
    <InlineData("SiparisListesiToolStripMenuItem", "btnalinansiparis", "ReceivedOrderForm", "dgv_tbl_siparisliste", "siparisbaslik_id", "txt_int_siparis_id")>
    <InlineData("SiparisListesiToolStripMenuItem", "btnverilensiparis", "ExchangeRateForm", "dgv_tbl_siparisliste", "siparisbaslik_id", "txt_int_siparis_id")>
    <InlineData("TeklifListesiToolStripMenuItem", "btnverilenteklif", "DeliveredOfferForm", "dgv_tbl_teklifliste", "teklifbaslik_id", "txt_int_teklifbaslik_id")>
    <InlineData("TeklifListesiToolStripMenuItem", "btnalinanteklif", "OrderInvoiceForm", "dgv_tbl_teklifliste", "teklifbaslik_id", "txt_int_teklifbaslik_id")>
    Public Sub AcilanBelgeSatiriVeCarisiyleGelirBarkodlaSatirAlir(menu As String, listeYeni As String, formAdi As String, grid As String, kolon As String, kutu As String)
        Ui.Run(Sub()
                   Dim stok As Integer
                   Dim cari = Hazirla(stok)
                   ' The list form is the open form holding a control named by listeYeni, searched
                   ' through nested containers, and the document form is matched by its runtime
                   ' type name. Both are looked up again at each call, since a form may be
                   ' replaced between steps.
                   Dim liste = Function() Acik(Function(f) f.Controls.Find(listeYeni, True).Length > 0)
                   Dim belge = Function() Acik(Function(f) f.GetType().Name = formAdi)
                   MenuTikla(menu)
                   K(Of Button)(liste(), listeYeni).PerformClick()
                   K(Of TextBox)(belge(), "txt_int_cari_id").Text = cari
                   ' No quantity is typed for this first line, and the later total of 5 with a
                   ' 4-piece line means it is expected to be stored with 1.
                   K(Of TextBox)(belge(), "txt_int_stok_id").Text = stok
                   K(Of Button)(belge(), "btnstokekle").PerformClick()
                   ' The id is taken before saving, while the new document is still open.
                   Dim id = K(Of TextBox)(belge(), kutu).Text
                   Kaydet(belge())
                   ' If saving left no form with the new-document button open, the list is opened
                   ' again from the menu so its grid can be searched.
                   If Not Application.OpenForms.Cast(Of Form)().Any(Function(f) f.Controls.Find(listeYeni, True).Length > 0) Then MenuTikla(menu)

                   CiftTikla(K(Of DataGridView)(liste(), grid), kolon, id)
                   Dim f2 = belge()
                   Assert.Equal(id, K(Of TextBox)(f2, kutu).Text)
                   Assert.Equal(1, Satirlar(K(Of DataGridView)(f2, "dgv_tbl_stokhareket")))
                   Assert.Equal(CStr(cari), K(Of TextBox)(f2, "txt_int_cari_id").Text)
                   ' The barcode is read back from the database for the stock made in Hazirla, and
                   ' the stock id box is not touched.
                   K(Of TextBox)(f2, "txt_nva_barkod").Text = CStr(Deger("select barkod from tbl_stok where stok_id=@p0", stok))
                   K(Of TextBox)(f2, "txt_int_miktar").Text = 4
                   K(Of Button)(f2, "btnstokekle").PerformClick()
                   ' The id stays the same, so the barcode line joins the reopened document
                   ' instead of starting a new one.
                   Assert.Equal(id, K(Of TextBox)(f2, kutu).Text)
                   Assert.Equal(2, Satirlar(K(Of DataGridView)(f2, "dgv_tbl_stokhareket")))
                   ' The id column also names the line table's key: siparis ids go to
                   ' tbl_siparisdetay, teklif ids to tbl_teklifdetay, and fatura_id, iade_id and
                   ' irsaliye_id to tbl_stokhareket.
                   Dim satirTablosu = If(kolon.StartsWith("siparis"), "tbl_siparisdetay", If(kolon.StartsWith("teklif"), "tbl_teklifdetay", "tbl_stokhareket"))
                   ' One piece from the first line plus 4 from the barcode line gives 5. The table
                   ' and column names are placed in the query text, and only the id goes in as
                   ' @p0.
                   Assert.Equal(5, CInt(Deger("select sum(miktar) from " & satirTablosu & " where " & kolon & "=@p0", CInt(id))))
                   ' A barcode that no stock has chooses none, so Ekle adds no line of the stock before.
                   K(Of TextBox)(f2, "txt_nva_barkod").Text = "9"
                   K(Of Button)(f2, "btnstokekle").PerformClick()
                   Assert.Equal(5, CInt(Deger("select sum(miktar) from " & satirTablosu & " where " & kolon & "=@p0", CInt(id))))
                   ' An edit that fails keeps its line, so the corrected edit changes it and adds none.
                   SatirDuzelt(f2, "4", 6)
                   ' The 4-piece line becomes 6 while the 1-piece line stays, so the document
                   ' keeps two lines totalling 1 + 6 = 7.
                   Assert.Equal({2, 7}, {CInt(Deger("select count(*) from " & satirTablosu & " where " & kolon & "=@p0", CInt(id))), CInt(Deger("select sum(miktar) from " & satirTablosu & " where " & kolon & "=@p0", CInt(id)))})
                   f2.Close()
               End Sub)
    End Sub
End Class
