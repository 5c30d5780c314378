Imports System.Data.SqlClient
Imports stokprogram

' The stock card screen, the stock levels list and picker, and the stock price list, each run from
' the main menu.
<Collection("ui")>
Public Class StockMasterTests
    ''' <summary>
    ''' Reads one column's values from every real row as strings, with the blank entry row left out.
    ''' Assert.Equal compares the result against an array, so both the number of rows and their
    ''' order count.
    ''' </summary>
    Friend Shared Function Satirlar(grid As DataGridView, kolon As String) As String()
        Return grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(kolon).Value)).ToArray()
    End Function

    ''' <summary>
    ''' Keeps the prefix readable and adds the tail digits of the tick count, e.g. "Liste" plus
    ''' ticks 638412345678901234 gives "Liste 2345678901234", so names do not clash with earlier
    ''' runs.
    ''' </summary>
    Private Shared Function YeniAd(onek As String) As String
        Return onek & " " & DateTime.Now.Ticks.ToString().Substring(8)
    End Function

    ''' <summary>Fills a new card on the open stock card screen, with its barcode from "Oluştur".</summary>
    Private Shared Sub YeniKart(kart As frmtblmalzemekayit, ad As String, Optional resim As Drawing.Image = Nothing)
        kart.btnolustur.PerformClick()
        kart.ddl_int_stokgrubu_id.SelectedIndex = 0
        kart.ddl_int_stokaltgrubu_id.SelectedIndex = 0
        kart.ddl_int_birim_id.SelectedIndex = 0
        kart.ddl_int_depo_id.SelectedValue = 2
        kart.txt_nva_stokadi.Text = ad
        kart.txt_nva_stokkodu.Text = "K" & ad.Substring(ad.Length - 6)
        If resim IsNot Nothing Then kart.pcbxstok.Image = resim
        kart.btnkaydet.PerformClick()
    End Sub

    ''' <summary>A picture file as the picture button's file dialog would pick it.</summary>
    Private Shared Function Resim() As Drawing.Image
        ' Builds an 8x8 bitmap with one red pixel at (1,1), writes it to a fixed PNG in the temp
        ' folder and loads it back from that file. The image therefore comes from disk, as a file
        ' dialog pick would.
        Dim yol = IO.Path.Combine(IO.Path.GetTempPath(), "stokresim.png")
        Using b As New Drawing.Bitmap(8, 8)
            b.SetPixel(1, 1, Drawing.Color.Red)
            b.Save(yol, Drawing.Imaging.ImageFormat.Png)
        End Using
        Return Drawing.Image.FromFile(yol)
    End Function

    <Fact>
    Public Sub StokKarti_BarkodResimBirimDepoGrupVeAltGrupIleKaydedilir()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Forms.onmuhasebe.StokKartlariToolStripMenuItem.PerformClick()
                   Dim kart = Forms.frmtblmalzemekayit
                   Dim ad = YeniAd("Resimli")
                   YeniKart(kart, ad, Resim())
                   Assert.Equal("", kart.lbluyari.Text)
                   Dim barkod = kart.txt_nva_barkod.Text

                   kart.txtara.Text = ad
                   ' The unique name leaves the new card as the only match, so row 0 is that card.
                   Dim satir = kart.dgv_tbl_malzeme.Rows(0)
                   Assert.Equal(ad, satir.Cells("stokadi").Value)
                   Assert.Equal("Genel", satir.Cells("stokgrubu").Value)
                   Assert.Equal("Genel Alt Grup", satir.Cells("stokaltgrubu").Value)
                   Assert.Equal("Adet", satir.Cells("birim").Value)
                   Assert.Equal("Merkez Depo", satir.Cells("depoadi").Value)
                   Assert.Equal(barkod, satir.Cells("barkod").Value)
                   Assert.NotEqual("", barkod)
                   ' The stored picture bytes are read back by the id shown in the grid. Because
                   ' PNG is lossless, the red pixel must survive the round trip through the
                   ' database.
                   Dim resim1 = CType(Sorgu("select resim1 from tbl_stok where stok_id=@id", New SqlParameter("@id", satir.Cells("stok_id").Value)), Byte())
                   Using m As New IO.MemoryStream(resim1), b As New Drawing.Bitmap(m)
                       Assert.Equal(Drawing.Color.Red.ToArgb(), b.GetPixel(1, 1).ToArgb())
                   End Using
                   kart.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub StokKarti_ResimliVeResimsizKartSecilipGuncellenir()
        Ui.Run(Sub()
                   Ui.LogIn()
                   ' A card saved without a picture, as the other screens' cards are.
                   Dim resimsiz = YeniAd("Resimsiz")
                   ' This card is inserted without a picture, and its barcode is the last six
                   ' characters of its name.
                   Sorgu("insert into tbl_stok(barkod,stokadi,birim_id,stokgrubu_id,stokaltgrubu_id,depo_id,kdv) values(@b,@a,1,1,2,2,18)",
                       New SqlParameter("@b", resimsiz.Substring(resimsiz.Length - 6)), New SqlParameter("@a", resimsiz))
                   Forms.onmuhasebe.StokKartlariToolStripMenuItem.PerformClick()
                   Dim kart = Forms.frmtblmalzemekayit
                   Dim resimli = YeniAd("Resimli")
                   YeniKart(kart, resimli, Resim())
                   ' The same select, edit and update steps run for the card with a picture and
                   ' the one without, and both must finish without a warning.
                   For Each ad In {resimli, resimsiz}
                       kart.txtara.Text = ad
                       Tikla(kart.dgv_tbl_malzeme, "stokadi", ad)
                       kart.txt_nva_stokadi.Text = ad & " Yeni"
                       kart.txt_mny_satisfiyati.Text = "25"
                       kart.btnguncelle.PerformClick()
                       Assert.Equal("", kart.lbluyari.Text)
                       ' Searching by the new name shows that the rename was saved, and the row
                       ' then also carries the new price and the unchanged sub-group and
                       ' warehouse.
                       kart.txtara.Text = ad & " Yeni"
                       Dim satir = kart.dgv_tbl_malzeme.Rows(0)
                       Assert.Equal(25D, CDec(satir.Cells("satisfiyati").Value))
                       Assert.Equal("Genel Alt Grup", satir.Cells("stokaltgrubu").Value)
                       Assert.Equal("Merkez Depo", satir.Cells("depoadi").Value)
                   Next
                   kart.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub StokKarti_SecilenSilinirHataEtiketteKalir()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Forms.onmuhasebe.StokKartlariToolStripMenuItem.PerformClick()
                   Dim kart = Forms.frmtblmalzemekayit
                   Dim ad = YeniAd("Silinecek")
                   YeniKart(kart, ad)
                   kart.txtara.Text = ad
                   Tikla(kart.dgv_tbl_malzeme, "stokadi", ad)
                   kart.btnsil.PerformClick()
                   Assert.Equal("", kart.lbluyari.Text)
                   ' The count comes straight from the table, so it proves the row left the
                   ' database and not only the grid.
                   Assert.Equal(0, CInt(Sorgu("select count(*) from tbl_stok where stokadi=@a", New SqlParameter("@a", ad))))

                   ' Nothing left to delete: the failure is shown, not wiped.
                   kart.txtara.Text = ad
                   ' After the delete, the search matches nothing and no row is selected, so this
                   ' delete has to fail and leave its message in the label.
                   kart.btnsil.PerformClick()
                   Assert.NotEqual("", kart.lbluyari.Text)
                   kart.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub StokDurumu_AdKodVeGrupIleAranirResimKartlariAdaGore()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Forms.onmuhasebe.StokKartlariToolStripMenuItem.PerformClick()
                   Dim ad = YeniAd("Durum")
                   YeniKart(Forms.frmtblmalzemekayit, ad, Resim())
                   Dim kod = Forms.frmtblmalzemekayit.txt_nva_stokkodu.Text
                   Forms.frmtblmalzemekayit.Close()

                   Forms.onmuhasebe.StokDurumuToolStripMenuItem.PerformClick()
                   Dim liste = Forms.StockEntryListForm
                   ' The card panel is found by name anywhere in the control tree. Each child is
                   ' one card for a listed stock, holding a picture box and a label.
                   Dim kartlar = liste.Controls.Find("FlowLayoutPanel1", True)(0).Controls
                   liste.txtara.Text = ad
                   Assert.Equal({ad}, Satirlar(liste.dgv_tbl_malzemeliste, "stokadi"))
                   Assert.Equal(1, kartlar.Count)
                   Assert.NotNull(kartlar(0).Controls.OfType(Of PictureBox)().Single().Image)
                   Assert.Equal(ad, kartlar(0).Controls.OfType(Of Label)().Single().Text)
                   ' Searching by the saved stock code must find the same single row as searching
                   ' by name.
                   liste.txtara.Text = kod
                   Assert.Equal({ad}, Satirlar(liste.dgv_tbl_malzemeliste, "stokadi"))
                   ' "Gene" is the start of the group name "Genel", so the search also matches on
                   ' the group. Other cards share that group, hence Contains rather than an exact
                   ' list.
                   liste.txtara.Text = "Gene"
                   Assert.Contains(ad, Satirlar(liste.dgv_tbl_malzemeliste, "stokadi"))
                   liste.Close()
               End Sub)
    End Sub

    ''' <summary>Each screen's key, and the default instance the picked id must land in.</summary>
    Private Shared ReadOnly Hedefler As New Dictionary(Of String, String) From {
        {"stokacilis", "frmhrkstokacilis"}, {"stokgiris", "StockEntryForm"}, {"stokcikis", "StockExitForm"},
        {"irsaliyegirisstokliste", "frmhrkirsaliyegiris"}, {"irsaliyecikisstokliste", "frmhrkirsaliyecikis"},
        {"stokdepo", "frmhrkdepolararasiaktarimfisi"}, {"alisfaturasistokliste", "PurchaseInvoiceForm"},
        {"satisfaturasistokliste", "SalesInvoiceForm"}, {"alistaniadestokliste", "frmhrkiadealistan"},
        {"satistaniadestokliste", "frmhrkiadesatistan"}, {"alinansiparisstokliste", "ReceivedOrderForm"},
        {"verilensiparisstokliste", "ExchangeRateForm"}, {"verilenteklifstokliste", "DeliveredOfferForm"},
        {"alinanteklifstokliste", "OrderInvoiceForm"}, {"hizlisatisfaturasistokliste", "RetailInvoiceForm"},
        {"stokhareketrapor", "rpstokhareket"}, {"stokmaliyet", "rpmaliyetlistesi"}, {"rpaylikalissatisrapor", "rpaylikalissatis"}}

    ''' <summary>
    ''' Each key is written into secim before the picker opens. After a pick, the value names the
    ''' Forms property whose form must hold the id in txt_int_stok_id.
    ''' </summary>
    <Fact>
    Public Sub StokSecimi_SatirdanVeKarttanHerAnahtarKendiFormunaGider()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim ad = YeniAd("Secim")
                   ' The SELECT SCOPE_IDENTITY() in the same batch returns the new row's id. The
                   ' barcode is "1" plus the last five characters of the name.
                   Dim id = CInt(Sorgu("insert into tbl_stok(barkod,stokadi,birim_id,stokgrubu_id,stokaltgrubu_id,depo_id,kdv) values(@b,@a,1,1,2,2,18) select SCOPE_IDENTITY()",
                                     New SqlParameter("@b", "1" & ad.Substring(ad.Length - 5)), New SqlParameter("@a", ad)))
                   For Each hedef In Hedefler
                       ' Each key is tried twice, once by clicking the grid row and once by the
                       ' button on the first card.
                       For Each karttan In {False, True}
                           Dim liste As New StockEntryListForm
                           liste.secim.Text = hedef.Key
                           liste.Show()
                           liste.txtara.Text = ad
                           If karttan Then
                               ' The unique name leaves a single card, and that card has exactly
                               ' one button.
                               liste.Controls.Find("FlowLayoutPanel1", True)(0).Controls(0).Controls.OfType(Of Button)().Single().PerformClick()
                           Else
                               Tikla(liste.dgv_tbl_malzemeliste, "stok_id", id)
                           End If
                           ' CallByName reads the default instance by the property name in the
                           ' map, so the map's value string must match a property on Forms.
                           Dim form = CType(CallByName(Forms, hedef.Value, CallType.Get), Form)
                           ' The picker must dispose of itself after a pick.
                           Assert.True(liste.IsDisposed, hedef.Key)
                           ' The key is put in front of both values, so a failing assertion shows
                           ' which screen went wrong.
                           Assert.Equal(hedef.Key & "=" & id, hedef.Key & "=" & form.Controls.Find("txt_int_stok_id", True)(0).Text)
                           form.Close()
                       Next
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub StokListesi_AdaGoreAranir()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim ad = YeniAd("Liste")
                   Sorgu("insert into tbl_stok(barkod,stokadi,birim_id,stokgrubu_id,stokaltgrubu_id,depo_id,kdv,alisfiyati,satisfiyati) values(@b,@a,1,1,2,2,18,1234.5,2000)",
                       New SqlParameter("@b", ad.Substring(ad.Length - 6)), New SqlParameter("@a", ad))
                   Forms.onmuhasebe.StokListesiToolStripMenuItem.PerformClick()
                   Dim rapor = Forms.rpstokliste
                   ' Dropping the first two characters, e.g. "Liste 123" becomes "ste 123", makes
                   ' the report find the card by a fragment from the middle of the name.
                   rapor.txt_nva_stokadi.Text = ad.Substring(2)
                   rapor.btnara.PerformClick()
                   Dim grid = rapor.dgv_view_stokhareket
                   Assert.Equal({ad}, Satirlar(grid, "stokadi"))
                   ' The inserted 1234.5 must show with a dot for thousands, a comma for decimals,
                   ' two decimal places and the lira sign.
                   Assert.Equal("1.234,50 ₺", grid.Rows(0).Cells("alisfiyati").FormattedValue)
                   rapor.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub StokDurumu_BirGirisVeBirCikistanSonraKalan()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim ad = YeniAd("Kalan")
                   Dim id = CInt(Sorgu("insert into tbl_stok(barkod,stokadi,birim_id,stokgrubu_id,stokaltgrubu_id,depo_id,kdv) values(@b,@a,1,1,2,2,18) select SCOPE_IDENTITY()",
                                     New SqlParameter("@b", ad.Substring(ad.Length - 6)), New SqlParameter("@a", ad)))
                   ' The customer row is created only to give both slips a valid customer id,
                   ' which is returned by the same SCOPE_IDENTITY pattern.
                   Dim cari = Sorgu("insert into tbl_cari(carikodu,cariadi) values('K','Kalan Cari') select SCOPE_IDENTITY()")
                   Forms.onmuhasebe.StokFisleriToolStripMenuItem.PerformClick()
                   Forms.frmlststokfisleri.btngirisfisi.PerformClick()
                   Dim giris = Forms.StockEntryForm
                   giris.txt_int_cari_id.Text = cari
                   giris.ddl_int_bolum_id.SelectedIndex = 0
                   giris.txt_int_stok_id.Text = id
                   giris.txt_int_miktar.Text = 5
                   ' The line is added to the slip first and the slip is then saved, so the stock
                   ' movement is stored before the exit slip is made.
                   giris.btnstokekle.PerformClick()
                   giris.btnfisguncelle.PerformClick()
                   ' The slip list is opened again from the menu before its exit button is used.
                   Forms.onmuhasebe.StokFisleriToolStripMenuItem.PerformClick()
                   Forms.frmlststokfisleri.btncikisfisi.PerformClick()
                   Dim cikis = Forms.StockExitForm
                   cikis.txt_int_cari_id.Text = cari
                   cikis.ddl_int_bolum_id.SelectedIndex = 0
                   cikis.txt_int_stok_id.Text = id
                   cikis.txt_int_miktar.Text = 2
                   cikis.btnstokekle.PerformClick()
                   cikis.btnfisguncelle.PerformClick()

                   Forms.onmuhasebe.StokDurumuToolStripMenuItem.PerformClick()
                   Dim liste = Forms.StockEntryListForm
                   liste.txtara.Text = ad
                   Dim satir = liste.dgv_tbl_malzemeliste.Rows(0)
                   ' Five in and two out leave 5 - 2 = 3, and each of the three columns is checked
                   ' as a decimal.
                   Assert.Equal({5D, 2D, 3D}, {CDec(satir.Cells("giris").Value), CDec(satir.Cells("cikis").Value), CDec(satir.Cells("kalan").Value)})
                   liste.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub StokDurumu_AramaBastanEslesir()
        Ui.Run(Sub()
                   Ui.LogIn()
                   ' Both names end in the same unique digits. Only the first one starts with
                   ' "Vida", while the second has it after another word.
                   Dim ek = DateTime.Now.Ticks.ToString().Substring(8)
                   For Each ad In {"Vida " & ek, "Somun Vida " & ek}
                       Sorgu("insert into tbl_stok(barkod,stokadi,birim_id,stokgrubu_id,stokaltgrubu_id,depo_id,kdv) values('1',@a,1,1,2,2,18)", New SqlParameter("@a", ad))
                   Next
                   Forms.onmuhasebe.StokDurumuToolStripMenuItem.PerformClick()
                   Dim liste = Forms.StockEntryListForm
                   liste.txtara.Text = "Vida " & ek
                   ' Only the name that begins with the search text is listed, so the search
                   ' matches from the start and not anywhere inside the name.
                   Assert.Equal({"Vida " & ek}, Satirlar(liste.dgv_tbl_malzemeliste, "stokadi"))
                   ' The card panel must follow the same filter and show a single card.
                   Assert.Equal(1, liste.Controls.Find("FlowLayoutPanel1", True)(0).Controls.Count)
                   liste.Close()
               End Sub)
    End Sub
End Class
