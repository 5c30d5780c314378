''' <summary>
''' Serves as the main menu. Each item opens one form through its default instance, so a menu item
''' reuses one shared window rather than making a new copy. The stock-status and customer items
''' write "menu" into the target's secim box before Show, while the report forms make their own new
''' StockEntryListForm with a different secim text. No item passes other data or waits on a result.
''' Closing this form calls Application.Exit, which closes every other open form and ends the
''' program.
''' </summary>
Public Class onmuhasebe
    Private Sub StokKartlariToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StokKartlariToolStripMenuItem.Click
        frmtblmalzemekayit.Show()
    End Sub

    Private Sub StokDurumuToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StokDurumuToolStripMenuItem.Click
        StockEntryListForm.secim.Text = "menu"
        StockEntryListForm.Show()
    End Sub

    Private Sub StokListesiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StokListesiToolStripMenuItem.Click
        rpstokliste.Show()
    End Sub

    Private Sub StokFisleriToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StokFisleriToolStripMenuItem.Click
        frmlststokfisleri.Show()
    End Sub

    Private Sub DepoTransferToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DepoTransferToolStripMenuItem.Click
        frmhrkdepolararasiaktarimfisi.Show()
    End Sub

    Private Sub FaturaListesiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FaturaListesiToolStripMenuItem.Click
        frmlstfaturaliste.Show()
    End Sub

    Private Sub IadeListesiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IadeListesiToolStripMenuItem.Click
        frmlstiade.Show()
    End Sub

    Private Sub IrsaliyeListesiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IrsaliyeListesiToolStripMenuItem.Click
        frmlstirsaliye.Show()
    End Sub

    Private Sub SiparisListesiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SiparisListesiToolStripMenuItem.Click
        frmlstsiparisliste.Show()
    End Sub

    Private Sub TeklifListesiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TeklifListesiToolStripMenuItem.Click
        frmlstteklif.Show()
    End Sub

    Private Sub StokHareketRaporuToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StokHareketRaporuToolStripMenuItem.Click
        rpstokhareket.Show()
    End Sub

    Private Sub MaliyetListesiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MaliyetListesiToolStripMenuItem.Click
        rpmaliyetlistesi.Show()
    End Sub

    Private Sub AylikAlisSatisToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AylikAlisSatisToolStripMenuItem.Click
        rpaylikalissatis.Show()
    End Sub

    Private Sub DepolarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DepolarToolStripMenuItem.Click
        WarehouseTableForm.Show()
    End Sub

    Private Sub BirimlerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BirimlerToolStripMenuItem.Click
        UnitForm.Show()
    End Sub

    Private Sub StokGruplariToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StokGruplariToolStripMenuItem.Click
        frmsbtstokgrubu.Show()
    End Sub

    Private Sub StokAltGruplariToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StokAltGruplariToolStripMenuItem.Click
        frmsbtstokaltgrubu.Show()
    End Sub

    Private Sub CarilerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CarilerToolStripMenuItem.Click
        CustomerListForm.secim.Text = "menu"
        CustomerListForm.Show()
    End Sub

    Private Sub KullanicilarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KullanicilarToolStripMenuItem.Click
        frmtblkullanici.Show()
    End Sub

    Private Sub onmuhasebe_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Application.Exit()
    End Sub
End Class
