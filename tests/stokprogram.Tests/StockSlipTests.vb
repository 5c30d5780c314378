Imports System.Data.SqlClient
Imports System.Reflection
Imports stokprogram

' The three stock slips (entry StockEntryForm, exit StockExitForm, opening frmhrkstokacilis), each
' opened with its new-slip button in the slip list frmlststokfisleri, as the menu leads a user.
<Collection("ui")>
Public Class StockSlipTests
    Private Shared ReadOnly Turler As String() = {"giris", "cikis", "acilis"}

    <Fact>
    Public Sub YeniFisSiradakiNumaraylaAcilirVeYeniFisDugmesiKaydeder()
        Ui.Run(Sub()
                   Ui.LogIn()
                   For Each tur In Turler
                       ' The expected number is the highest fisno of this slip type read as an
                       ' integer, plus one; convert(int, ...) makes '10' rank above '9', and
                       ' coalesce gives 1 when the type has no slips yet.
                       Dim beklenen = CInt(Oku("select coalesce(max(convert(int,fisno)),0)+1 from tbl_fis where fisislemturu_id=@p0", TurId(tur)).Rows(0)(0))
                       Dim yeni = Ac(tur)
                       Assert.Equal(CStr(beklenen), K(yeni, "txt_nva_fisno").Text)
                       ' A fis_id of -1 marks a slip whose header has not been stored yet.
                       Assert.Equal("-1", K(yeni, "txt_int_fis_id").Text)
                       yeni.Close()
                   Next
                   ' "Yeni Fiş" after a slip: the next slip is saved under its own header.
                   Dim stok = YeniStok()
                   Dim f = Ac("giris")
                   Satir(f, stok, 1)
                   ' The first line stores the header, so a real fis_id exists here to compare
                   ' with after NewButton.
                   Dim ilk = K(f, "txt_int_fis_id").Text
                   K(f, "NewButton").PerformClick()
                   ' The emptied section box is picked again, as a user picks it from its list.
                   K(f, "ddl_int_bolum_id").SelectedValue = 1
                   ' NewButton leaves the other header boxes unset too, so the warehouse, payment,
                   ' payment kind and a fresh customer are filled again before the second line.
                   K(f, "ddl_int_depogiris_id").SelectedValue = 2
                   K(f, "ddl_int_odeme").SelectedValue = 2
                   K(f, "ddl_int_odemeturu").SelectedValue = 2
                   K(f, "txt_int_cari_id").Text = YeniCari()
                   Satir(f, stok, 1)
                   Assert.NotEqual(ilk, K(f, "txt_int_fis_id").Text)
                   ' A stored line with fis_id below 1 would be a line saved without a header;
                   ' none of this stock may exist.
                   Assert.Equal(0, CInt(Oku("select count(*) from tbl_stokhareket where stok_id=@p0 and fis_id<1", stok).Rows(0)(0)))
                   ' The new header owns exactly the one line added after NewButton.
                   Assert.Equal(1, CInt(Oku("select count(*) from tbl_stokhareket where fis_id=@p0", K(f, "txt_int_fis_id").Text).Rows(0)(0)))
                   f.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub CariListedenStokListedenVeBarkodlaSecilir()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim stok = YeniStok()
                   Dim cari = YeniCari()
                   Dim adi = CStr(Oku("select cariadi from tbl_cari where cari_id=@p0", cari).Rows(0)(0))
                   Dim barkod = CStr(Oku("select barkod from tbl_stok where stok_id=@p0", stok).Rows(0)(0))
                   For Each tur In Turler
                       Dim f = Ac(tur)
                       ' The opening slip has no customer (Ac skips it too), so only entry and
                       ' exit pick one from the customer list.
                       If tur <> "acilis" Then
                           K(f, "btncarikartac").PerformClick()
                           ' Last() takes the most recently opened customer list, the one this
                           ' click just showed.
                           Tikla(Application.OpenForms.OfType(Of CustomerListForm)().Last().dgv_view_cari, "cari_id", cari)
                           Assert.Equal(adi, K(f, "txt_nva_cariadi").Text)
                       End If
                       K(f, "btnmalzemekartiac").PerformClick()
                       StokSec(stok)
                       Assert.Equal(CStr(stok), K(f, "txt_int_stok_id").Text)
                       ' Both prices of a YeniStok stock are 10, so picking the stock must fill
                       ' the unit price with 10.
                       Assert.Equal(10D, CDec(K(f, "txt_mny_birimfiyat").Text))
                       ' Both boxes are emptied first; setting a TextBox to the text it already
                       ' holds raises no TextChanged, so the barcode must change for the stock id
                       ' to be filled again from it.
                       K(f, "txt_nva_barkod").Text = ""
                       K(f, "txt_int_stok_id").Text = ""
                       K(f, "txt_nva_barkod").Text = barkod
                       Assert.Equal(CStr(stok), K(f, "txt_int_stok_id").Text)
                       f.Close()
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub SatirlarEklenirDegisirSuzulurSilinirToplamlarIzler()
        Ui.Run(Sub()
                   Ui.LogIn()
                   For Each tur In Turler
                       Dim stok = YeniStok()
                       Dim f = Ac(tur)
                       Satir(f, stok, 2)
                       Satir(f, stok, 3)
                       ' 2 + 3 = 5 pieces and 50 in amount, on the form and in the stored header.
                       Toplamlar(f, 5)
                       Dim g As DataGridView = K(f, "dgv_tbl_stokhareket")
                       ' Clicking the line of quantity 2 selects it, so the following Ekle edits
                       ' that line instead of adding one: 3 + 4 = 7.
                       Tikla(g, "miktar", 2)
                       K(f, "txt_int_miktar").Text = "4"
                       K(f, "btnstokekle").PerformClick()
                       Toplamlar(f, 7)
                       If tur <> "acilis" Then
                           K(f, "txtara").Text = "yok"
                           Assert.Equal(0, Satirlar(g))
                           ' Every YeniStok code begins with "S10", so both lines pass this filter
                           ' and "yok" matches none.
                           K(f, "txtara").Text = "S10"
                           Assert.Equal(2, Satirlar(g))
                       End If
                       ' Removing the last line brings the totals to 0.
                       For Each sil In {4, 3}
                           Tikla(g, "miktar", sil)
                           K(f, "btnstokcikar").PerformClick()
                           Toplamlar(f, If(sil = 4, 3, 0))
                           Assert.Equal(If(sil = 4, 1, 0), Satirlar(g))
                       Next
                       f.Close()
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub BaslikKaydedilirListeAcilirVeFisSatirlariylaGeriGelipBarkodlaSatirAlir()
        Ui.Run(Sub()
                   Ui.LogIn()
                   For Each tur In Turler
                       Dim stok = YeniStok()
                       Dim f = Ac(tur)
                       Satir(f, stok, 2)
                       ' The first line has stored the header, so this id is the slip reopened
                       ' from the list below.
                       Dim id = K(f, "txt_int_fis_id").Text
                       K(f, "txt_nva_aciklama").Text = "açıklama " & tur
                       ' The opening slip has no update button; a second line is added before
                       ' leaving it, which is why it comes back with 2 lines where the others have
                       ' 1.
                       If tur = "acilis" Then
                           Satir(f, stok, 1)
                           K(f, "btnfisliste").PerformClick()
                       Else
                           K(f, "btnfisguncelle").PerformClick()
                       End If
                       ' Leaving the slip hides it and shows the slip list instead of closing it.
                       Assert.False(f.Visible)
                       Dim liste = Forms.frmlststokfisleri
                       Assert.True(liste.Visible)
                       ' The row is found by the slip's id and made current before Güncelle, which
                       ' opens the slip of that row again.
                       Dim sec = liste.dgv_tbl_stokfisliste.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("fis_id").Value) = id)
                       liste.dgv_tbl_stokfisliste.CurrentCell = sec.Cells("fisno")
                       liste.btnguncelle.PerformClick()
                       ' The form is read again through Form, which looks up the form object
                       ' currently held for the slip type.
                       f = Form(tur)
                       Assert.Equal("açıklama " & tur, K(f, "txt_nva_aciklama").Text)
                       Assert.Equal(If(tur = "acilis", 2, 1), Satirlar(K(f, "dgv_tbl_stokhareket")))
                       ' The reopened slip takes a line typed by barcode: shown, stored and in the totals.
                       K(f, "txt_nva_barkod").Text = CStr(Deger("select barkod from tbl_stok where stok_id=@p0", stok))
                       ' The integer is put into Text through the late-bound call on an Object, as
                       ' Satir also does.
                       K(f, "txt_int_miktar").Text = 4
                       K(f, "btnstokekle").PerformClick()
                       ' Opening slip: 2 + 1 + 4 = 7; entry and exit: 2 + 4 = 6.
                       Dim toplam = If(tur = "acilis", 7, 6)
                       Assert.Equal(If(tur = "acilis", 3, 2), Satirlar(K(f, "dgv_tbl_stokhareket")))
                       Assert.Equal(toplam, CInt(Deger("select sum(miktar) from tbl_stokhareket where fis_id=@p0", CInt(id))))
                       Assert.Equal(toplam, CInt(K(f, "txt_int_toplammiktar").Text))
                       ' A barcode that no stock has chooses none, so Ekle adds no line of the stock before.
                       K(f, "txt_nva_barkod").Text = "9"
                       K(f, "btnstokekle").PerformClick()
                       Assert.Equal(toplam, CInt(Deger("select sum(miktar) from tbl_stokhareket where fis_id=@p0", CInt(id))))
                       ' An edit that fails keeps its line, so the corrected edit changes it and adds none.
                       SatirDuzelt(f, "4", 5)
                       ' Same line count as before and a sum one higher: the line of 4 became 5 in
                       ' place.
                       Assert.Equal({If(tur = "acilis", 3, 2), toplam + 1}, {CInt(Deger("select count(*) from tbl_stokhareket where fis_id=@p0", CInt(id))), CInt(Deger("select sum(miktar) from tbl_stokhareket where fis_id=@p0", CInt(id)))})
                       K(f, "btnfisliste").PerformClick()
                       Assert.False(f.Visible)
                       Assert.True(Forms.frmlststokfisleri.Visible)
                   Next
                   ' Each pass leaves the slip list open, so it is closed once after the loop.
                   Forms.frmlststokfisleri.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub GirisAlisFaturasinaCikisSatisFaturasinaAktarilir()
        Ui.Run(Sub()
                   Ui.LogIn()
                   ' The opening slip has no invoice, so only entry and exit are turned into
                   ' invoices.
                   For Each tur In {"giris", "cikis"}
                       Dim stok = YeniStok()
                       Dim f = Ac(tur)
                       Satir(f, stok, 2)
                       Satir(f, stok, 3)
                       Dim id = K(f, "txt_int_fis_id").Text
                       Dim cari = K(f, "txt_int_cari_id").Text
                       K(f, "btnfaturalandir").PerformClick()
                       ' CType gives both branches of If the type Form; the result is kept As
                       ' Object so the invoice's controls are reached late bound and through K.
                       Dim fatura As Object = If(tur = "giris", CType(Forms.PurchaseInvoiceForm, Form), Forms.SalesInvoiceForm)
                       Assert.True(fatura.Visible)
                       Assert.False(f.Visible)
                       ' The invoice points at the slip, is itself not stored yet (-1) and keeps
                       ' the slip's customer.
                       Assert.Equal({id, "-1", cari}, {K(fatura, "txt_int_fis_id").Text, K(fatura, "txt_int_fatura_id").Text, K(fatura, "txt_int_cari_id").Text})
                       Assert.Equal(2, Satirlar(K(fatura, "dgv_tbl_stokhareket")))
                       ' Lines of 2 and 3 at 10 make 50; 18% VAT added on 50 is 9, so 59.
                       Assert.Equal(59D, CDec(K(fatura, "txt_mny_geneltoplam").Text))
                       ' Invoicing marks the slip's faturalanmadurumu as "F".
                       Assert.Equal("F", Oku("select faturalanmadurumu from tbl_fis where fis_id=@p0", id).Rows(0)(0))
                       fatura.Close()
                   Next
               End Sub)
    End Sub

    ' Rules: a line's discount is a share of its amount, its VAT is taken on the amount less the
    ' discount when VAT is added (2) and is 0 when it is included (3); the slip sums its lines.
    ' Numbers go on from the numeric highest of the slip's own type.
    <Fact>
    Public Sub ToplamlarIskontoVeKdvIleVeFisNumarasiSayisalSiradan()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim stok = YeniStok()
                   Dim f = Ac("cikis")
                   ' 3 at 10 = 30, 10% discount = 3, VAT 18% of 27 = 4.86, line total 27 + 4.86 =
                   ' 31.86.
                   Satir(f, stok, 3, 10, 2)
                   ' 1 at 10 = 10, discount 1, VAT included so 0, line total 9.
                   Satir(f, stok, 1, 10, 3)
                   Dim hat = Oku("select tutar,indirimtutari,kdvtutari,geneltutar from tbl_stokhareket where fis_id=@p0 order by stokhareket_id", K(f, "txt_int_fis_id").Text)
                   Assert.Equal({30D, 3D, 4.86D, 31.86D}, hat.Rows(0).ItemArray.Select(Function(v) CDec(v)).ToArray())
                   Assert.Equal({10D, 1D, 0D, 9D}, hat.Rows(1).ItemArray.Select(Function(v) CDec(v)).ToArray())
                   ' Sums of both lines: amount 40, discount 4, subtotal 36, VAT 4.86, grand total
                   ' 40.86.
                   Assert.Equal({40D, 4D, 36D, 4.86D, 40.86D}, {CDec(K(f, "txt_mny_toplamtutar").Text), CDec(K(f, "txt_mny_toplamiskonto").Text), CDec(K(f, "txt_mny_toplamaratoplam").Text), CDec(K(f, "txt_mny_toplamkdvtutari").Text), CDec(K(f, "txt_mny_geneltoplam").Text)})
                   f.Close()

                   ' Types: '9' and '10' are opening slips (4); '500' is an entry slip (2) and
                   ' must not count.
                   Oku("insert into tbl_fis(fisno,fisislemturu_id) values('9',4) insert into tbl_fis(fisno,fisislemturu_id) values('10',4) insert into tbl_fis(fisno,fisislemturu_id) values('500',2) select 1")
                   ' The numeric highest of type 4 is 10, so 11; a text comparison would have
                   ' taken '9' and given 10.
                   Assert.Equal("11", K(Ac("acilis"), "txt_nva_fisno").Text)
                   ' Ac's result is not kept, so the opening form is closed through Forms.
                   Forms.frmhrkstokacilis.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub MiktarsizSatirUyariVerirVeKaydedilmez()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim stok = YeniStok()
                   Dim f = Ac("giris")
                   K(f, "btnmalzemekartiac").PerformClick()
                   StokSec(stok)
                   K(f, "txt_int_miktar").Text = ""
                   ' Earlier messages are cleared so Contains sees only what this Ekle shows.
                   Ui.Messages.Clear()
                   K(f, "btnstokekle").PerformClick()
                   Ui.Pump()
                   Assert.Contains("Miktarı giriniz", Ui.Messages)
                   ' The refused line leaves the header unsaved (-1) and stores no line for the
                   ' stock.
                   Assert.Equal("-1", K(f, "txt_int_fis_id").Text)
                   Assert.Equal(0, CInt(Oku("select count(*) from tbl_stokhareket where stok_id=@p0", stok).Rows(0)(0)))
                   f.Close()
               End Sub)
    End Sub

    ' The quantity and amount totals on the form and in the saved header (each piece costs 10).
    Private Shared Sub Toplamlar(f As Object, miktar As Integer)
        Assert.Equal(miktar, CInt(K(f, "txt_int_toplammiktar").Text))
        Assert.Equal(miktar * 10D, CDec(K(f, "txt_mny_toplamtutar").Text))
        ' The header stored in tbl_fis must hold the same totals the form shows.
        Dim fis = Oku("select toplammiktar,toplamtutar from tbl_fis where fis_id=@p0", K(f, "txt_int_fis_id").Text).Rows(0)
        Assert.Equal({miktar * 1D, miktar * 10D}, {CDec(fis(0)), CDec(fis(1))})
    End Sub

    ' A control of the form by its field name (the fields are Friend, so late binding does not see them).
    Private Shared Function K(f As Object, ad As String) As Object
        ' GetProperty returns Nothing for a name the form lacks, so a wrong control name fails
        ' here with a NullReferenceException.
        Return f.GetType().GetProperty(ad, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(f)
    End Function

    Private Shared Function TurId(tur As String) As Integer
        ' The index in Turler plus 2 gives giris 2, cikis 3 and acilis 4; a name not in Turler
        ' gives -1 + 2 = 1.
        Return Array.IndexOf(Turler, tur) + 2
    End Function

    Private Shared Function Form(tur As String) As Object
        Select Case tur
            Case "giris" : Return Forms.StockEntryForm
            Case "cikis" : Return Forms.StockExitForm
            ' Any name other than giris or cikis gives the opening slip form.
            Case Else : Return Forms.frmhrkstokacilis
        End Select
    End Function

    ' Opens the slip list from the menu and presses the slip's new button; picks the section and,
    ' where the slip has one, a customer of its own.
    Private Shared Function Ac(tur As String) As Object
        ' The menu item shows the slip list, whose buttons open a new slip of each type.
        Forms.onmuhasebe.StokFisleriToolStripMenuItem.PerformClick()
        Dim liste = Forms.frmlststokfisleri
        Dim dugme As Button = If(tur = "giris", liste.btngirisfisi, If(tur = "cikis", liste.btncikisfisi, liste.btnacilisfisi))
        dugme.PerformClick()
        Dim f = Form(tur)
        ' Section 1 is chosen before any line is added.
        K(f, "ddl_int_bolum_id").SelectedValue = 1
        ' Each slip gets a newly inserted customer, so no two slips share one.
        If tur <> "acilis" Then K(f, "txt_int_cari_id").Text = YeniCari()
        Return f
    End Function

    ' A line of the stock picked in the list, with quantity, discount and the VAT kind (2 added, 3 included).
    Private Shared Sub Satir(f As Object, stok As Integer, miktar As Integer, Optional iskonto As Integer = 0, Optional kdv As Integer = 2)
        K(f, "btnmalzemekartiac").PerformClick()
        StokSec(stok)
        K(f, "txt_int_miktar").Text = miktar
        ' The VAT kind box has a different name on the entry and the exit form; the opening form
        ' has neither it nor a discount box.
        If TypeOf f Is StockEntryForm Then K(f, "VatIncludedComboBox").SelectedValue = kdv
        If TypeOf f Is StockExitForm Then K(f, "VatInclusiveComboBox").SelectedValue = kdv
        If Not TypeOf f Is frmhrkstokacilis Then K(f, "txt_int_iskonto").Text = iskonto
        K(f, "btnstokekle").PerformClick()
    End Sub

    ' A stock of its own at 10, VAT 18, with a numeric barcode as the stock card makes them.
    Private Shared Function YeniStok() As Integer
        ' The "S10-" prefix is what the search box test filters on; eight hex characters of a new
        ' Guid keep codes apart.
        Dim kod = "S10-" & Guid.NewGuid().ToString("N").Substring(0, 8)
        ' Barcode = 200000000000 + (clock ticks mod 100000000000), a 12-digit number from
        ' 200000000000 to 299999999999; SCOPE_IDENTITY returns the new stok_id.
        Return CInt(Oku("insert into tbl_stok(barkod,stokkodu,stokadi,birim_id,kdv,alisfiyati,satisfiyati) values(@p0,@p1,@p1,1,18,10,10) select SCOPE_IDENTITY()", CStr(200000000000L + DateTime.Now.Ticks Mod 100000000000L), kod).Rows(0)(0))
    End Function

    Private Shared Function YeniCari() As Integer
        ' Code and name are the same "C10-" text with eight hex characters; the new cari_id is
        ' returned.
        Return CInt(Oku("insert into tbl_cari(carikodu,cariadi) values(@p0,@p0) select SCOPE_IDENTITY()", "C10-" & Guid.NewGuid().ToString("N").Substring(0, 8)).Rows(0)(0))
    End Function

    ' A click on the grid row whose column holds the id, as the user clicks it.
    Private Shared Sub Tikla(g As DataGridView, kolon As String, id As Integer)
        ' The new-row placeholder is skipped since its cell holds no value; First throws if no row
        ' has the id.
        Dim r0 = g.Rows.Cast(Of DataGridViewRow)().First(Function(r) Not r.IsNewRow AndAlso CInt(r.Cells(kolon).Value) = id)
        g.CurrentCell = r0.Cells(kolon)
        ' Setting CurrentCell does not raise CellClick, so OnCellClick is called through
        ' reflection to run the form's click handler.
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(g, {New DataGridViewCellEventArgs(g.CurrentCell.ColumnIndex, r0.Index)})
    End Sub

    Private Shared Function Satirlar(g As DataGridView) As Integer
        ' Counts the data lines only, without the grid's new-row placeholder.
        Return g.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow)
    End Function

End Class
