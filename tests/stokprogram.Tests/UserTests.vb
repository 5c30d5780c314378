Imports System.Data.SqlClient
Imports stokprogram

' The users screen (Kullanıcı menu), opened from the main menu by the demo administrator.
<Collection("ui")>
Public Class UserTests
    Private Shared Function YeniKullanici() As String
        Ui.LogIn()
        Forms.onmuhasebe.KullanicilarToolStripMenuItem.PerformClick()
        Dim k = Forms.frmtblkullanici
        ' Drops the tick count's first eight digits and keeps the fast-changing ones, so each call
        ' makes a new user code.
        Dim kod = "u" & DateTime.Now.Ticks.ToString().Substring(8)
        k.btnyeni.PerformClick()
        k.txt_nva_kullanicikod.Text = kod
        k.txt_nva_kullanicisifre.Text = "s1"
        k.txt_nva_ad.Text = "Ayşe"
        k.txt_nva_soyad.Text = "Yılmaz"
        ' Authority 2 is the one the grid then shows as "Kullanıcı", which the tests check.
        k.ddl_int_kullaniciyetki_id.SelectedValue = 2
        k.btnkaydet.PerformClick()
        ' An empty warning label is the only sign of a successful save that the test reads.
        Assert.Equal("", k.lbluyari.Text)
        Return kod
    End Function

    ''' <summary>
    ''' Counts the user's rows in the view the screen lists, so 0 means the user is gone and 1 means
    ''' it is there once.
    ''' </summary>
    Private Shared Function Bul(kod As String) As Object
        Return Sorgu("select count(*) from view_kullanicionmuhasebe where kullanicikod=@k", New SqlParameter("@k", kod))
    End Function

    <Fact>
    Public Sub Kullanici_EklenirButonlaVeYazarkenBulunur()
        ' The screen's default instance belongs to the UI thread, so it is only read inside Run,
        ' after YeniKullanici has opened it there.
        Ui.Run(Sub()
                   Dim kod = YeniKullanici()
                   Dim k = Forms.frmtblkullanici
                   k.txt_nva_kullanicikod.Text = kod
                   k.btnara.PerformClick()
                   ' The search button filters by the code field, and a unique code leaves exactly
                   ' one row.
                   Assert.Equal({kod}, StockMasterTests.Satirlar(k.dgv_tbl_carikart, "kod"))
                   Assert.Equal("Kullanıcı", k.dgv_tbl_carikart.Rows(0).Cells("yetki").Value)
                   ' Typing in the search box filters the grid without a button click.
                   k.txtara.Text = kod
                   Assert.Equal({kod}, StockMasterTests.Satirlar(k.dgv_tbl_carikart, "kod"))
                   k.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Kullanici_SecilipGuncellenir()
        Ui.Run(Sub()
                   Dim kod = YeniKullanici()
                   Dim k = Forms.frmtblkullanici
                   k.txtara.Text = kod
                   ' The click loads the row into the edit fields, so the update goes to this
                   ' user.
                   Tikla(k.dgv_tbl_carikart, "kod", kod)
                   k.txt_nva_ad.Text = "Fatma"
                   k.btnguncelle.PerformClick()
                   Assert.Equal("", k.lbluyari.Text)
                   Dim satir = k.dgv_tbl_carikart.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("kod").Value) = kod)
                   Assert.Equal({"Fatma", "Yılmaz", "s1", "Kullanıcı"}, {satir.Cells("ad").Value, satir.Cells("soyad").Value, satir.Cells("sifre").Value, satir.Cells("yetki").Value})
                   k.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub Kullanici_SecilipSilinir()
        Ui.Run(Sub()
                   Dim kod = YeniKullanici()
                   Dim k = Forms.frmtblkullanici
                   k.txtara.Text = kod
                   Tikla(k.dgv_tbl_carikart, "kod", kod)
                   k.btnsil.PerformClick()
                   Assert.Equal(0, CInt(Bul(kod)))
                   ' The demo user "1" is still there, so the delete removed only the selected
                   ' row.
                   Assert.Equal(1, CInt(Bul("1")))
                   ' With no row left to delete the label says so, and the form stays.
                   k.txt_nva_kullanicikod.Text = kod
                   k.btnara.PerformClick()
                   k.btnsil.PerformClick()
                   Assert.NotEqual("", k.lbluyari.Text)
                   k.Close()
               End Sub)
    End Sub
End Class
