Imports System.Data.SqlClient
Imports System.Reflection
Imports stokprogram

' Issue 12: the purchase and sales returns (from the returns list) and the incoming and outgoing
' dispatch notes (from the dispatch note list), each driven through its list's buttons.
<Collection("ui")>
Public Class ReturnAndDispatchTests
    Private Shared Function Oku(sql As String, ParamArray degerler() As Object) As Object
        Using con = New veritabani().CreateConnectionFromSettings(), cmd As New SqlCommand(sql, con)
            For i = 0 To degerler.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, degerler(i))
            Next
            con.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Logs in and adds a customer and an item (purchase 10, sales 20, VAT 18) of its own.</summary>
    Private Shared Function Hazirla(ByRef stok As Integer) As Integer
        Ui.LogIn()
        Dim kod = DateTime.Now.Ticks.ToString().Substring(8)
        stok = CInt(Oku("insert into tbl_stok(barkod,stokkodu,stokadi,birim_id,kdv,alisfiyati,satisfiyati,alisparabirimi_id,satisparabirimi_id) values(@p0,@p1,@p2,1,18,10,20,1,1) select SCOPE_IDENTITY()",
                        kod, "T" & kod, "Test Stok " & kod))
        Return CInt(Oku("insert into tbl_cari(carikodu,cariadi) values(@p0,@p1) select SCOPE_IDENTITY()", "C" & kod, "Test Cari " & kod))
    End Function

    ''' <summary>A user's click on a grid row: the row becomes current, then the event is raised.</summary>
    Private Shared Sub Tikla(grid As DataGridView, kolon As String, id As String, Optional olay As String = "OnCellClick")
        Dim satir = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(kolon).Value) = id)
        grid.CurrentCell = satir.Cells(kolon)
        GetType(DataGridView).GetMethod(olay, BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(grid, {New DataGridViewCellEventArgs(satir.Cells(kolon).ColumnIndex, satir.Index)})
    End Sub

    Private Shared Function Satirlar(grid As DataGridView) As List(Of DataGridViewRow)
        Return grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).ToList()
    End Function

    ''' <summary>A control of the form by its designer name (both editors of a list share the names used here).</summary>
    Private Shared Function K(Of T As Control)(form As Form, ad As String) As T
        Return CType(form.Controls.Find(ad, True).Single(), T)
    End Function

    ''' <summary>Two lines of the item, 2 and 3 pieces; the grand total is price x 5 with 18% VAT.</summary>
    Private Shared Sub IkiSatir(form As Form, stok As Integer, fiyat As Decimal)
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
        Dim grid = K(Of DataGridView)(form, "dgv_tbl_stokhareket")
        Dim ilk = CStr(Satirlar(grid)(0).Cells("stokhareket_id").Value)
        Dim ikinci = CStr(Satirlar(grid)(1).Cells("stokhareket_id").Value)
        Tikla(grid, "stokhareket_id", ilk)
        K(Of TextBox)(form, "txt_int_miktar").Text = 4
        K(Of Button)(form, "btnstokekle").PerformClick()
        Tikla(grid, "stokhareket_id", ikinci)
        K(Of Button)(form, "btnstokcikar").PerformClick()
        Assert.Equal(ilk, CStr(Satirlar(grid).Single().Cells("stokhareket_id").Value))
        Assert.Equal(4, CInt(Satirlar(grid)(0).Cells("miktar").Value))
        Assert.Equal(fiyat * 4 * 1.18D, CDec(K(Of TextBox)(form, "txt_mny_geneltoplam").Text))
    End Sub

    Private Shared Sub SonSatiriSil(form As Form)
        Dim grid = K(Of DataGridView)(form, "dgv_tbl_stokhareket")
        Tikla(grid, "stokhareket_id", CStr(Satirlar(grid)(0).Cells("stokhareket_id").Value))
        K(Of Button)(form, "btnstokcikar").PerformClick()
        Assert.Empty(Satirlar(grid))
    End Sub

    ''' <summary>
    ''' The document opened by the list's "new" button gets the customer and two lines, one changed
    ''' and one removed, and is saved; the list refuses to delete it while it has a line. Opened from
    ''' the list, its note is changed and saved. Opened again, its last line is removed, and the
    ''' list deletes it.
    ''' </summary>
    Private Shared Sub Yasam(yeni As Button, editor As Func(Of Form), liste As Func(Of Form), grid As String, kolon As String,
                             ac As Action(Of DataGridView), sil As String, kaydet As String, tablo As String, fiyat As Decimal)
        Dim stok As Integer
        Dim cari = Hazirla(stok)
        yeni.PerformClick()
        Dim form = editor()
        K(Of TextBox)(form, "txt_int_cari_id").Text = cari
        IkiSatir(form, stok, fiyat)
        DegistirSil(form, fiyat)
        Dim id = K(Of TextBox)(form, "txt_int_" & kolon).Text
        K(Of Button)(form, kaydet).PerformClick()

        Tikla(K(Of DataGridView)(liste(), grid), kolon, id)
        K(Of Button)(liste(), sil).PerformClick()
        Assert.Equal("Fiş satırında İşlem Görmüş", K(Of Label)(liste(), "lbluyari").Text)

        ac(K(Of DataGridView)(liste(), grid))
        form = editor()
        Assert.Equal(id, K(Of TextBox)(form, "txt_int_" & kolon).Text)
        Assert.Single(Satirlar(K(Of DataGridView)(form, "dgv_tbl_stokhareket")))
        K(Of TextBox)(form, "txt_nva_aciklama").Text = "düzeltildi"
        K(Of Button)(form, kaydet).PerformClick()
        Assert.Equal("düzeltildi", Oku("select aciklama from " & tablo & " where " & kolon & "=@p0", CInt(id)))

        Tikla(K(Of DataGridView)(liste(), grid), kolon, id)
        ac(K(Of DataGridView)(liste(), grid))
        form = editor()
        SonSatiriSil(form)
        K(Of Button)(form, kaydet).PerformClick()

        Tikla(K(Of DataGridView)(liste(), grid), kolon, id)
        K(Of Button)(liste(), sil).PerformClick()
        Assert.Null(Oku("select " & kolon & " from " & tablo & " where " & kolon & "=@p0", CInt(id)))
        liste().Close()
    End Sub

    Private Shared Sub CiftTikla(grid As DataGridView)
        GetType(DataGridView).GetMethod("OnCellDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).
            Invoke(grid, {New DataGridViewCellEventArgs(grid.CurrentCell.ColumnIndex, grid.CurrentCell.RowIndex)})
    End Sub

    <Fact>
    Public Sub IadeListesi_AlistanIadeYapilirAcilirVeSilinir()
        Ui.Run(Sub()
                   Forms.onmuhasebe.IadeListesiToolStripMenuItem.PerformClick()
                   Yasam(Forms.frmlstiade.btnsatisfaturasi, Function() Forms.frmhrkiadealistan, Function() Forms.frmlstiade,
                         "dgv_tbl_faturaliste", "iade_id", AddressOf CiftTikla, "btnsil", "btnfaturaguncelle", "tbl_iade", 10)
               End Sub)
    End Sub

    <Fact>
    Public Sub IadeListesi_SatistanIadeYapilirAcilirVeSilinir()
        Ui.Run(Sub()
                   Forms.onmuhasebe.IadeListesiToolStripMenuItem.PerformClick()
                   Yasam(Forms.frmlstiade.btnalisfaturasi, Function() Forms.frmhrkiadesatistan, Function() Forms.frmlstiade,
                         "dgv_tbl_faturaliste", "iade_id", Sub(g) Forms.frmlstiade.btnduzelt.PerformClick(), "btnsil", "btnfaturaguncelle", "tbl_iade", 20)
               End Sub)
    End Sub

    <Fact>
    Public Sub IrsaliyeListesi_AlimIrsaliyesiYapilirAcilirVeSilinir()
        Ui.Run(Sub()
                   Forms.onmuhasebe.IrsaliyeListesiToolStripMenuItem.PerformClick()
                   Yasam(Forms.frmlstirsaliye.btngirisfisi, Function() Forms.frmhrkirsaliyegiris, Function() Forms.frmlstirsaliye,
                         "dgv_tbl_stokfisliste", "irsaliye_id", AddressOf CiftTikla, "btnfissil", "btnfisguncelle", "tbl_irsaliye", 10)
               End Sub)
    End Sub

    <Fact>
    Public Sub IrsaliyeListesi_SevkIrsaliyesiYapilirAcilirVeSilinir()
        Ui.Run(Sub()
                   Forms.onmuhasebe.IrsaliyeListesiToolStripMenuItem.PerformClick()
                   Yasam(Forms.frmlstirsaliye.OutgoingSlipButton, Function() Forms.frmhrkirsaliyecikis, Function() Forms.frmlstirsaliye,
                         "dgv_tbl_stokfisliste", "irsaliye_id", Sub(g) Forms.frmlstirsaliye.btnguncelle.PerformClick(), "btnfissil", "btnfisguncelle", "tbl_irsaliye", 20)
               End Sub)
    End Sub
    ''' <summary>
    ''' A saved note with two lines, opened from the list, is invoiced: the invoice form shows the
    ''' note's lines under the next number of its own type (an invoice of the other type holds a
    ''' higher number), and saving it puts the lines on the invoice and marks the note "F". Invoiced
    ''' once, the note opens that invoice again.
    ''' </summary>
    Private Shared Sub Faturalandir(yeni As Button, editor As Func(Of Form), ac As Action(Of DataGridView), fatura As Func(Of Form), tur As Integer)
        Dim stok As Integer
        Dim cari = Hazirla(stok)
        Dim enBuyuk = CInt(Oku("select coalesce(max(convert(int,faturano)),0) from tbl_fatura"))
        Oku("insert into tbl_fatura(faturano,faturaislemturu_id) values(@p0,@p1)", CStr(enBuyuk + 100), 5 - tur)
        Dim beklenen = CStr(CInt(Oku("select coalesce(max(convert(int,faturano)),0) from tbl_fatura where faturaislemturu_id=@p0", tur)) + 1)
        yeni.PerformClick()
        Dim form = editor()
        K(Of TextBox)(form, "txt_int_cari_id").Text = cari
        IkiSatir(form, stok, If(tur = 2, 10, 20))
        Dim id = K(Of TextBox)(form, "txt_int_irsaliye_id").Text
        K(Of Button)(form, "btnfisguncelle").PerformClick()

        Dim grid = K(Of DataGridView)(Forms.frmlstirsaliye, "dgv_tbl_stokfisliste")
        Tikla(grid, "irsaliye_id", id)
        ac(grid)
        form = editor()
        Dim hareket = K(Of DataGridView)(form, "dgv_tbl_stokhareket")
        Tikla(hareket, "stokhareket_id", CStr(Satirlar(hareket)(0).Cells("stokhareket_id").Value))
        K(Of Button)(form, "btnfaturalandir").PerformClick()

        Dim f = fatura()
        Assert.Equal(beklenen, K(Of TextBox)(f, "txt_nva_faturano").Text)
        Assert.Equal(2, Satirlar(K(Of DataGridView)(f, "dgv_tbl_stokhareket")).Count)
        K(Of Button)(f, "btnfaturaguncelle").PerformClick()
        Dim faturaId = Oku("select fatura_id from tbl_fatura where faturano=@p0 and faturaislemturu_id=@p1", beklenen, tur)
        Assert.Equal(2, CInt(Oku("select count(*) from tbl_stokhareket where irsaliye_id=@p0 and fatura_id=@p1", CInt(id), faturaId)))
        Assert.Equal("F", Oku("select durumu from tbl_irsaliye where irsaliye_id=@p0", CInt(id)))

        ' Invoiced once, the note opens that same invoice again, with its type set.
        Forms.frmlstfaturaliste.Close()
        Forms.onmuhasebe.IrsaliyeListesiToolStripMenuItem.PerformClick()
        grid = K(Of DataGridView)(Forms.frmlstirsaliye, "dgv_tbl_stokfisliste")
        Tikla(grid, "irsaliye_id", id)
        ac(grid)
        form = editor()
        hareket = K(Of DataGridView)(form, "dgv_tbl_stokhareket")
        Tikla(hareket, "stokhareket_id", CStr(Satirlar(hareket)(0).Cells("stokhareket_id").Value))
        K(Of Button)(form, "btnfaturalandir").PerformClick()
        f = fatura()
        Assert.Equal(CStr(faturaId), K(Of TextBox)(f, "txt_int_fatura_id").Text)
        Assert.Equal(2, Satirlar(K(Of DataGridView)(f, "dgv_tbl_stokhareket")).Count)
        Assert.Equal(tur, CInt(K(Of ComboBox)(f, "ddl_int_faturaislemturu_id").SelectedValue))
        f.Close()
    End Sub

    <Fact>
    Public Sub AlimIrsaliyesiAlisFaturasinaAktarilir()
        Ui.Run(Sub()
                   Forms.onmuhasebe.IrsaliyeListesiToolStripMenuItem.PerformClick()
                   Faturalandir(Forms.frmlstirsaliye.btngirisfisi, Function() Forms.frmhrkirsaliyegiris, AddressOf CiftTikla,
                                Function() Forms.PurchaseInvoiceForm, 2)
               End Sub)
    End Sub

    <Fact>
    Public Sub SevkIrsaliyesiSatisFaturasinaAktarilir()
        Ui.Run(Sub()
                   Forms.onmuhasebe.IrsaliyeListesiToolStripMenuItem.PerformClick()
                   Faturalandir(Forms.frmlstirsaliye.OutgoingSlipButton, Function() Forms.frmhrkirsaliyecikis, AddressOf CiftTikla,
                                Function() Forms.SalesInvoiceForm, 3)
               End Sub)
    End Sub
End Class
