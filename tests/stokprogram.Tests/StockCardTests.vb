''' <summary>
''' Drives the stock card screen the way a user would, from the main menu, against the database and
''' exchange-rate data the UI fixture provides. The first test fills a card priced in dollars, saves
''' it, searches for it by name and checks that the grid shows the lira purchase price. The second
''' test inserts a card for the second warehouse directly in SQL and selects it in the grid. It then
''' presses "new" and checks that every combo is emptied, so that a plain search lists every row in
''' tbl_stok. Both tests run inside Ui.Run and need Ui.LogIn first, and each closes its screen when
''' done.
''' </summary>
<Collection("ui")>
Public Class StockCardTests
    ''' <summary>Fills a new card as a user does: the first group, sub-group, unit and warehouse, a name, and a purchase price of 10 dollars.</summary>
    Friend Shared Sub DolarKarti(kart As frmtblmalzemekayit, ad As String)
        kart.btnolustur.PerformClick()
        kart.ddl_int_stokgrubu_id.SelectedIndex = 0
        kart.ddl_int_stokaltgrubu_id.SelectedIndex = 0
        kart.ddl_int_birim_id.SelectedIndex = 0
        kart.ddl_int_depo_id.SelectedIndex = 0
        kart.txt_nva_stokadi.Text = ad
        kart.ddl_int_alisparabirimi_id.Text = "$"
        kart.txt_mny_alisfiyati.Text = "10"
    End Sub

    <Fact>
    Public Sub SavedStockCardIsFoundBySearchWithItsLiraPrice()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Forms.onmuhasebe.StokKartlariToolStripMenuItem.PerformClick()
                   Dim kart = Forms.frmtblmalzemekayit
                   ' The tick count loses its first eight digits and keeps the fast-changing tail,
                   ' so each run saves a name that no earlier run used.
                   Dim ad = "Kart " & DateTime.Now.Ticks.ToString().Substring(8)
                   DolarKarti(kart, ad)
                   kart.btnkaydet.PerformClick()
                   Assert.Equal("", kart.lbluyari.Text)

                   kart.txtara.Text = ad
                   ' The grid's blank entry row is dropped, so exactly one real row must match the
                   ' unique name.
                   Dim satirlar = kart.dgv_tbl_malzeme.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).ToList()
                   Assert.Single(satirlar)
                   Assert.Equal(ad, satirlar(0).Cells("stokadi").Value)
                   ' Ten dollars at the day's rate in stubs/tcmb/kurlar/today.xml (42.4914).
                   Assert.Equal(424.914D, CDec(satirlar(0).Cells("tlalisfiyat").Value))
                   kart.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub NewAfterACardFromTheSecondWarehouseEmptiesItsCombosSoSearchListsEveryCard()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim ad = "Merkez " & Guid.NewGuid().ToString("N").Substring(0, 8)
                   ' The same parameter fills both code and name, and depo_id 2 is the warehouse
                   ' the grid shows as "Merkez Depo".
                   Ui.Oku("insert into tbl_stok(stokkodu,stokadi,stokgrubu_id,stokaltgrubu_id,birim_id,depo_id) values(@p0,@p0,1,2,1,2)", ad)
                   Forms.onmuhasebe.StokKartlariToolStripMenuItem.PerformClick()
                   Dim kart = Forms.frmtblmalzemekayit
                   kart.txtara.Text = ad
                   Ui.Tikla(kart.dgv_tbl_malzeme, "stokadi", ad)
                   Assert.Equal("Merkez Depo", kart.ddl_int_depo_id.Text)
                   kart.btnyeni.PerformClick()
                   ' If any combo kept the loaded card's value, the search below would be narrowed
                   ' to that group, unit or warehouse.
                   For Each kutu In {kart.ddl_int_depo_id, kart.ddl_int_stokgrubu_id, kart.ddl_int_stokaltgrubu_id, kart.ddl_int_birim_id}
                       Assert.True(kutu.SelectedIndex = -1 AndAlso kutu.Text = "", kutu.Name)
                   Next
                   kart.btnara.PerformClick()
                   ' The count of rows in the grid must equal the count of rows in the table,
                   ' which shows the search applied no leftover filter.
                   Assert.Equal(CInt(Ui.Deger("select count(*) from tbl_stok")), Ui.Satirlar(kart.dgv_tbl_malzeme).Count)
                   kart.Close()
               End Sub)
    End Sub
End Class
