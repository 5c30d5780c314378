Imports stokprogram

' The day's rates come from the ExchangeRatesUrl setting, served from stubs/tcmb/kurlar/today.xml by
' the test command; InvoiceTests prices a dollar line at its rate. Here the rates server is stopped:
' lira lines go on, and dollar prices are refused.
<Collection("ui")>
Public Class ExchangeRateTests
    <Fact>
    Public Sub WithTheRatesServerStoppedTheInvoiceWarnsAndGoesOn()
        Dim stubs = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..\..\..\..\..\stubs"))
        Process.Start("bash", "-c 'kill $(cat ""${STANDIN_RUN_DIR:-/tmp/sqlserver-standin}/tcmb.pid"")'").WaitForExit()
        Try
            Ui.Run(Sub()
                       Ui.LogIn()
                       Forms.onmuhasebe.FaturaListesiToolStripMenuItem.PerformClick()
                       Forms.frmlstfaturaliste.btnalisfaturasi.PerformClick()
                       Dim fatura = Forms.PurchaseInvoiceForm
                       Dim stok = YeniStok()
                       fatura.btnmalzemekartiac.PerformClick()
                       StokSec(stok)
                       fatura.txt_int_cari_id.Text = "1"
                       fatura.ddl_int_parabirimi_id.Text = "$"
                       ' The rate is downloaded asynchronously; the form writes its warning when it fails.
                       Dim sinir = DateTime.Now.AddSeconds(10)
                       While fatura.lbluyari.Text = "" AndAlso DateTime.Now < sinir
                           Ui.Pump(100)
                       End While
                       Assert.Equal("Bağlantı hatası", fatura.lbluyari.Text)
                       ' A dollar line has no rate to be priced at in lira, so it is refused.
                       fatura.txt_mny_birimfiyat.Text = "10"
                       Ui.Messages.Clear()
                       fatura.btnstokekle.PerformClick()
                       Assert.Equal({"Kur bulunamadı"}, Ui.Messages)
                       Assert.Empty(Ui.Satirlar(fatura.dgv_tbl_stokhareket))
                       fatura.ddl_int_parabirimi_id.Text = "₺"
                       fatura.txt_mny_birimfiyat.Text = "10"
                       fatura.btnstokekle.PerformClick()
                       Assert.Equal(10D, CDec(fatura.dgv_tbl_stokhareket.Rows(0).Cells("tlbirimfiyat").Value))
                       fatura.Close()

                       ' So is a stock card priced in dollars.
                       Forms.onmuhasebe.StokKartlariToolStripMenuItem.PerformClick()
                       Dim kart = Forms.frmtblmalzemekayit
                       Dim ad = "Kart " & DateTime.Now.Ticks.ToString().Substring(8)
                       StockCardTests.DolarKarti(kart, ad)
                       Ui.Messages.Clear()
                       kart.btnkaydet.PerformClick()
                       Assert.Equal({"Kur bulunamadı"}, Ui.Messages)
                       Assert.Equal(0, CInt(Ui.Deger("select count(*) from tbl_stok where stokadi=@p0", ad)))
                       kart.Close()
                   End Sub)
        Finally
            Process.Start("bash", IO.Path.Combine(stubs, "start-services.sh")).WaitForExit()
        End Try
    End Sub
End Class
