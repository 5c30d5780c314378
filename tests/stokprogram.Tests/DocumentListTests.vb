Imports System.Data.SqlClient
Imports stokprogram

' Each list: a new document from the list's button, two lines, saved, found in the list, then
' reopened by double-click with its two lines.
<Collection("ui")>
Public Class DocumentListTests
    ''' <summary>Logs in and adds a customer and an item (price 10, VAT 18) of its own.</summary>
    Private Shared Function Hazirla(ByRef stok As Integer) As Integer
        Ui.LogIn()
        Dim kod = DateTime.Now.Ticks.ToString().Substring(6)
        stok = Ekle("insert into tbl_stok(barkod,stokkodu,stokadi,birim_id,kdv,alisfiyati,satisfiyati) values(@b,@k,@a,1,18,10,10)",
                    New SqlParameter("@b", kod), New SqlParameter("@k", "T" & kod), New SqlParameter("@a", "Test Stok " & kod))
        Return Ekle("insert into tbl_cari(carikodu,cariadi) values(@k,@a)",
                    New SqlParameter("@k", "C" & kod), New SqlParameter("@a", "Test Cari " & kod))
    End Function

    ''' <summary>Adds two lines of the item (2 and 3 pieces) with the form's add button.</summary>
    Private Shared Sub IkiSatir(stokId As TextBox, miktar As TextBox, ekle As Button, stok As Integer)
        stokId.Text = stok
        miktar.Text = 2
        ekle.PerformClick()
        miktar.Text = 3
        ekle.PerformClick()
    End Sub

    ''' <summary>Finds the document's row in the list grid by its id and double-clicks it.</summary>
    Private Shared Sub CiftTikla(grid As DataGridView, kolon As String, id As String)
        Dim satir = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(kolon).Value) = id)
        grid.CurrentCell = satir.Cells(kolon)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
            Invoke(grid, {New DataGridViewCellEventArgs(satir.Cells(kolon).ColumnIndex, satir.Index)})
    End Sub

    Private Shared Function Satirlar(grid As DataGridView) As Integer
        Return grid.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow)
    End Function

    <Fact>
    Public Sub FaturaListesi_AlisFaturasiKaydedilirVeSatirlariylaAcilir()
        Ui.Run(Sub()
                   Dim stok As Integer
                   Dim cari = Hazirla(stok)
                   Forms.onmuhasebe.FaturaListesiToolStripMenuItem.PerformClick()
                   Forms.frmlstfaturaliste.btnalisfaturasi.PerformClick()
                   Dim fatura = Forms.PurchaseInvoiceForm
                   fatura.txt_int_cari_id.Text = cari
                   IkiSatir(fatura.txt_int_stok_id, fatura.txt_int_miktar, fatura.btnstokekle, stok)
                   Dim id = fatura.txt_int_fatura_id.Text
                   fatura.btnfaturaguncelle.PerformClick()

                   CiftTikla(Forms.frmlstfaturaliste.dgv_tbl_faturaliste, "fatura_id", id)
                   fatura = Forms.PurchaseInvoiceForm
                   Assert.Equal(id, fatura.txt_int_fatura_id.Text)
                   Assert.Equal(2, Satirlar(fatura.dgv_tbl_stokhareket))
                   Assert.Equal(CStr(cari), fatura.txt_int_cari_id.Text)
                   fatura.Close()
               End Sub)
    End Sub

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
                   Dim id = fis.txt_int_fis_id.Text
                   fis.btnfisguncelle.PerformClick()

                   CiftTikla(Forms.frmlststokfisleri.dgv_tbl_stokfisliste, "fis_id", id)
                   fis = Forms.StockEntryForm
                   Assert.Equal(id, fis.txt_int_fis_id.Text)
                   Assert.Equal(2, Satirlar(fis.dgv_tbl_stokhareket))
                   Assert.Equal(CStr(cari), fis.txt_int_cari_id.Text)
                   fis.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub SiparisListesi_AlinanSiparisKaydedilirVeSatirlariylaAcilir()
        Ui.Run(Sub()
                   Dim stok As Integer
                   Dim cari = Hazirla(stok)
                   Forms.onmuhasebe.SiparisListesiToolStripMenuItem.PerformClick()
                   Forms.frmlstsiparisliste.btnalinansiparis.PerformClick()
                   Dim siparis = Forms.ReceivedOrderForm
                   siparis.txt_int_cari_id.Text = cari
                   IkiSatir(siparis.txt_int_stok_id, siparis.txt_int_miktar, siparis.btnstokekle, stok)
                   Dim id = siparis.txt_int_siparis_id.Text
                   siparis.btnfaturaguncelle.PerformClick()

                   CiftTikla(Forms.frmlstsiparisliste.dgv_tbl_siparisliste, "siparisbaslik_id", id)
                   siparis = Forms.ReceivedOrderForm
                   Assert.Equal(id, siparis.txt_int_siparis_id.Text)
                   Assert.Equal(2, Satirlar(siparis.dgv_tbl_stokhareket))
                   Assert.Equal(CStr(cari), siparis.txt_int_cari_id.Text)
                   siparis.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub TeklifListesi_VerilenTeklifKaydedilirVeSatirlariylaAcilir()
        Ui.Run(Sub()
                   Dim stok As Integer
                   Dim cari = Hazirla(stok)
                   Forms.onmuhasebe.TeklifListesiToolStripMenuItem.PerformClick()
                   Forms.frmlstteklif.btnverilenteklif.PerformClick()
                   Dim teklif = Forms.DeliveredOfferForm
                   teklif.txt_int_cari_id.Text = cari
                   IkiSatir(teklif.txt_int_stok_id, teklif.txt_int_miktar, teklif.btnstokekle, stok)
                   Dim id = teklif.txt_int_teklifbaslik_id.Text
                   teklif.btnfaturaguncelle.PerformClick()

                   CiftTikla(Forms.frmlstteklif.dgv_tbl_teklifliste, "teklifbaslik_id", id)
                   teklif = Forms.DeliveredOfferForm
                   Assert.Equal(id, teklif.txt_int_teklifbaslik_id.Text)
                   Assert.Equal(2, Satirlar(teklif.dgv_tbl_stokhareket))
                   Assert.Equal(CStr(cari), teklif.txt_int_cari_id.Text)
                   teklif.Close()
               End Sub)
    End Sub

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
                   fatura.btnfaturaguncelle.PerformClick()
                   fatura.Close()

                   CiftTikla(Forms.frmlstfaturaliste.dgv_tbl_faturaliste, "fatura_id", id)
                   Dim satis = Forms.SalesInvoiceForm
                   Assert.Equal(id, satis.txt_int_fatura_id.Text)
                   Assert.Equal(2, satis.ddl_int_depocikis_id.SelectedValue)
                   satis.Close()
               End Sub)
    End Sub
End Class
