Imports stokprogram

' The day's rates come from the ExchangeRatesUrl setting, served from stubs/tcmb/kurlar/today.xml
' (USD 42.4914) by the test command.
<Collection("ui")>
Public Class ExchangeRateTests
    <Fact>
    Public Sub DollarLineOfPurchaseInvoiceIsPricedInLiraAtTheFileRate()
        Ui.Run(Sub()
                   Dim fatura = YeniAlisFaturasi()
                   fatura.ddl_int_parabirimi_id.Text = "$"
                   KurBekle(fatura)
                   Assert.Equal(42.4914D, fatura.dolarkuru)
                   fatura.txt_mny_birimfiyat.Text = "10"
                   fatura.btnstokekle.PerformClick()
                   Dim satir = fatura.dgv_tbl_stokhareket.Rows(0)
                   Assert.Equal(424.914D, CDec(satir.Cells("tlbirimfiyat").Value))
                   fatura.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub WithTheRatesServerStoppedTheInvoiceWarnsAndGoesOn()
        Dim stubs = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..\..\..\..\..\stubs"))
        Process.Start("bash", "-c 'kill $(cat ""${STANDIN_RUN_DIR:-/tmp/sqlserver-standin}/tcmb.pid"")'").WaitForExit()
        Try
            Ui.Run(Sub()
                       Dim fatura = YeniAlisFaturasi()
                       fatura.ddl_int_parabirimi_id.Text = "$"
                       KurBekle(fatura)
                       Assert.Equal("Bağlantı hatası", fatura.lbluyari.Text)
                       fatura.ddl_int_parabirimi_id.Text = "₺"
                       fatura.txt_mny_birimfiyat.Text = "10"
                       fatura.btnstokekle.PerformClick()
                       Assert.Equal(10D, CDec(fatura.dgv_tbl_stokhareket.Rows(0).Cells("tlbirimfiyat").Value))
                       fatura.Close()
                   End Sub)
        Finally
            Process.Start("bash", IO.Path.Combine(stubs, "start-services.sh")).WaitForExit()
        End Try
    End Sub

    ' A purchase invoice opened with the invoice list's button, with a new stock picked from the list.
    Private Function YeniAlisFaturasi() As PurchaseInvoiceForm
        Ui.LogIn()
        Forms.onmuhasebe.FaturaListesiToolStripMenuItem.PerformClick()
        Forms.frmlstfaturaliste.btnalisfaturasi.PerformClick()
        Dim fatura = Forms.PurchaseInvoiceForm
        Dim stok = YeniStok()
        fatura.btnmalzemekartiac.PerformClick()
        StokSec(stok)
        fatura.txt_int_cari_id.Text = "1"
        Return fatura
    End Function

    ' The rate is downloaded asynchronously; the form writes its label or its warning when done.
    Private Sub KurBekle(fatura As PurchaseInvoiceForm)
        Dim sinir = DateTime.Now.AddSeconds(10)
        While fatura.lbldoviz.Text.IndexOf("→") < 0 AndAlso fatura.lbluyari.Text = "" AndAlso DateTime.Now < sinir
            Ui.Pump(100)
        End While
    End Sub
End Class
