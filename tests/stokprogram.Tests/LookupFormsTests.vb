Imports System.Data.SqlClient
Imports System.Reflection
Imports stokprogram

' The customer list, the date picker and the four lookup editors, each reached through
' the form that opens it in the program.
<Collection("ui")>
Public Class LookupFormsTests
    ' A user's click on a grid row (column 1, the first visible one): the row becomes current,
    ' then CellClick is raised.
    Private Shared Sub Tikla(dgv As DataGridView, satir As Integer)
        dgv.CurrentCell = dgv.Rows(satir).Cells(1)
        ' OnCellClick is protected, so it is called by reflection with column 1 and the row index.
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dgv, {New DataGridViewCellEventArgs(1, satir)})
    End Sub

    Private Shared Function Satir(dgv As DataGridView, sutun As String, deger As String) As Integer
        ' First throws when no row holds the value. CStr turns an empty cell into "".
        Return dgv.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(sutun).Value) = deger).Index
    End Function

    Private Shared Function Ad(onek As String) As String
        ' Up to eight digits of the tick count are added to the prefix, which keeps names from
        ' different runs apart.
        Return onek & " " & (DateTime.Now.Ticks Mod 100000000).ToString()
    End Function

    Private Shared Function Gorunenler(combo As ComboBox) As List(Of String)
        ' GetItemText returns what the combo displays, so the checks compare visible names and not
        ' bound values.
        Return combo.Items.Cast(Of Object)().Select(Function(o) combo.GetItemText(o)).ToList()
    End Function

    <Fact>
    Public Sub StokGirisFisindeSecilenCariFiseYazilir()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim kod = Ad("T4C")
                   ' The customer is inserted directly so the list contains a known code to search
                   ' for.
                   Deger("insert into tbl_cari(carikodu,cariadi) values(@p0,@p1)", kod, "Deneme Cari")
                   Dim fis = Forms.StockEntryForm
                   fis.Show()
                   fis.btncarikartac.PerformClick()
                   Dim liste = Acik(Of CustomerListForm)()
                   liste.txtara.Text = kod
                   ' The search leaves only the new customer, so it is row 0.
                   Tikla(liste.dgv_view_cari, 0)
                   Assert.Equal(kod, fis.txt_nva_carikodu.Text)
                   Assert.Equal("Deneme Cari", fis.txt_nva_cariadi.Text)
                   ' Picking a customer writes it to the slip and closes the list.
                   Assert.True(liste.IsDisposed)
                   fis.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub StokGirisFisindeSecilenGunFisTarihineYazilir()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim fis = Forms.StockEntryForm
                   fis.Show()
                   ' The slip opens the picker with ShowDialog, so the day is chosen while it waits.
                   Dim zamanlayici As New Timer With {.Interval = 200}
                   ' The timer fires on the UI thread while ShowDialog runs its loop. It stops
                   ' itself first, so the day is chosen only once.
                   AddHandler zamanlayici.Tick, Sub()
                                                   zamanlayici.Stop()
                                                   GunSec(Acik(Of DateTimeForm)().MonthCalendar1, New Date(2026, 3, 5))
                                               End Sub
                   zamanlayici.Start()
                   fis.btnfaturatarihsec.PerformClick()
                   ' The chosen day is written to the slip's date as dd.MM.yyyy, and the picker is
                   ' hidden afterwards.
                   Assert.Equal("05.03.2026", fis.msk_dat_fistarihi.Text)
                   Assert.False(Forms.DateTimeForm.Visible)
                   fis.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub HizliSatisFaturasiVadeTarihiKendiAlaninaYazilir()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim fatura = Forms.RetailInvoiceForm
                   fatura.Show()
                   ' PerformClick returns before GunSec runs, so this picker is not modal. The day
                   ' is chosen right after the click, without a timer.
                   fatura.btnvadetarihi.PerformClick()
                   GunSec(Acik(Of DateTimeForm)().MonthCalendar1, New Date(2026, 4, 7))
                   Assert.Equal("07.04.2026", fatura.msk_dat_vadetarihi.Text)
                   fatura.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub DepoEklenirDegistirilirSilinirVeStokKartindaGorunur()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim kart = Forms.frmtblmalzemekayit
                   kart.Show()
                   ' On the stock card this button opens the warehouse table.
                   kart.btncarikartac.PerformClick()
                   Dim depo = Acik(Of WarehouseTableForm)()
                   Dim adi = Ad("Depo")
                   depo.txt_nva_depoadi.Text = adi
                   depo.btnkaydet.PerformClick()
                   ' An empty warning means the save was accepted.
                   Assert.Equal("", depo.lbluyari.Text)
                   kart.Close()
                   ' The card is closed and shown again so its warehouse combo is filled anew and
                   ' includes the new warehouse.
                   Forms.frmtblmalzemekayit.Show()
                   Assert.Contains(adi, Gorunenler(Forms.frmtblmalzemekayit.ddl_int_depo_id))

                   Tikla(depo.dgv_sbt_depo, Satir(depo.dgv_sbt_depo, "depoadi", adi))
                   depo.txt_nva_depoadi.Text = adi & "B"
                   depo.btnguncelle.PerformClick()
                   Tikla(depo.dgv_sbt_depo, Satir(depo.dgv_sbt_depo, "depoadi", adi & "B"))
                   depo.btnsil.PerformClick()
                   ' The like pattern matches both the original name and the renamed one, so a
                   ' count of 0 shows the warehouse was deleted.
                   Assert.Equal(0, CInt(Deger("select count(*) from sbt_depo where depoadi like @p0", adi & "%")))
                   depo.Close()
                   Forms.frmtblmalzemekayit.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub BirimEklenirVeStokKartindaGorunur()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim kart = Forms.frmtblmalzemekayit
                   kart.Show()
                   ' On the stock card Button2 opens the unit editor.
                   kart.Button2.PerformClick()
                   Dim birim = Acik(Of UnitForm)()
                   Dim adi = Ad("Br")
                   birim.txt_nva_birim.Text = adi
                   birim.btnkaydet.PerformClick()
                   Assert.Equal("", birim.lbluyari.Text)
                   kart.Close()
                   Forms.frmtblmalzemekayit.Show()
                   Assert.Contains(adi, Gorunenler(Forms.frmtblmalzemekayit.ddl_int_birim_id))
                   birim.Close()
                   Forms.frmtblmalzemekayit.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub StokGrubuEklenirVeStokKartindaGorunur()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim kart = Forms.frmtblmalzemekayit
                   kart.Show()
                   kart.btnstokgrubu.PerformClick()
                   Dim grup = Acik(Of frmsbtstokgrubu)()
                   Dim adi = Ad("Grup")
                   grup.txt_nva_stokgrubu.Text = adi
                   grup.btnkaydet.PerformClick()
                   ' A group saved from this form gets ust_id 0, the same parent the next test
                   ' gives a top-level group.
                   Assert.Equal(0, CInt(Deger("select ust_id from sbt_stokgrubu where stokgrubu=@p0", adi)))
                   kart.Close()
                   Forms.frmtblmalzemekayit.Show()
                   Assert.Contains(adi, Gorunenler(Forms.frmtblmalzemekayit.ddl_int_stokgrubu_id))
                   grup.Close()
                   Forms.frmtblmalzemekayit.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub AltGrupSecilenGrubunAltindaEklenirVeStokKartindaGorunur()
        Ui.Run(Sub()
                   Ui.LogIn()
                   Dim grupadi = Ad("Grup")
                   ' The parent group is inserted directly as a top-level group (ust_id 0), and
                   ' its id is read back by name.
                   Deger("insert into sbt_stokgrubu(stokgrubu,ust_id) values(@p0,0)", grupadi)
                   Dim grup_id = CInt(Deger("select stokgrubu_id from sbt_stokgrubu where stokgrubu=@p0", grupadi))
                   Dim kart = Forms.frmtblmalzemekayit
                   kart.Show()
                   kart.btnstokaltgrubu.PerformClick()
                   Dim altgrup = Acik(Of frmsbtstokaltgrubu)()
                   altgrup.ddl_int_stokgrubu_id.SelectedValue = grup_id
                   Dim adi = Ad("Alt")
                   altgrup.txt_nva_stokgrubu.Text = adi
                   altgrup.btnkaydet.PerformClick()
                   ' The grid shows the chosen group's subgroups, and the fresh group has only the
                   ' one just saved.
                   Assert.Equal(1, altgrup.dgv_sbt_stokgrubu.Rows.Count)
                   kart.Close()
                   kart = Forms.frmtblmalzemekayit
                   kart.Show()
                   kart.ddl_int_stokgrubu_id.SelectedValue = grup_id
                   ' Choosing the group on the card limits the subgroup combo to that group's
                   ' subgroups, which is only the new one.
                   Assert.Equal({adi}, Gorunenler(kart.ddl_int_stokaltgrubu_id))
                   altgrup.Close()
                   kart.Close()
               End Sub)
    End Sub
End Class
