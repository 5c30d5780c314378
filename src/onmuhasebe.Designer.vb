<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class onmuhasebe
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.StokToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StokKartlariToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StokDurumuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StokListesiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StokFisleriToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DepoTransferToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FaturaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FaturaListesiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IadeListesiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IrsaliyeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IrsaliyeListesiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SiparisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SiparisListesiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeklifToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TeklifListesiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RaporlarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StokHareketRaporuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaliyetListesiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AylikAlisSatisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TanimlarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DepolarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BirimlerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StokGruplariToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StokAltGruplariToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CarilerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KullanıcıToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KullanicilarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StokToolStripMenuItem, Me.FaturaToolStripMenuItem, Me.IadeToolStripMenuItem, Me.IrsaliyeToolStripMenuItem, Me.SiparisToolStripMenuItem, Me.TeklifToolStripMenuItem, Me.RaporlarToolStripMenuItem, Me.TanimlarToolStripMenuItem, Me.KullanıcıToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.StokKartlariToolStripMenuItem.Name = "StokKartlariToolStripMenuItem"
        Me.StokKartlariToolStripMenuItem.Text = "Stok Kartları"
        Me.StokDurumuToolStripMenuItem.Name = "StokDurumuToolStripMenuItem"
        Me.StokDurumuToolStripMenuItem.Text = "Stok Durumu"
        Me.StokListesiToolStripMenuItem.Name = "StokListesiToolStripMenuItem"
        Me.StokListesiToolStripMenuItem.Text = "Stok Listesi"
        Me.StokFisleriToolStripMenuItem.Name = "StokFisleriToolStripMenuItem"
        Me.StokFisleriToolStripMenuItem.Text = "Stok Fişleri"
        Me.DepoTransferToolStripMenuItem.Name = "DepoTransferToolStripMenuItem"
        Me.DepoTransferToolStripMenuItem.Text = "Depolar Arası Aktarım"
        Me.StokToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StokKartlariToolStripMenuItem, Me.StokDurumuToolStripMenuItem, Me.StokListesiToolStripMenuItem, Me.StokFisleriToolStripMenuItem, Me.DepoTransferToolStripMenuItem})
        Me.StokToolStripMenuItem.Name = "StokToolStripMenuItem"
        Me.StokToolStripMenuItem.Text = "Stok"
        Me.FaturaListesiToolStripMenuItem.Name = "FaturaListesiToolStripMenuItem"
        Me.FaturaListesiToolStripMenuItem.Text = "Fatura Listesi"
        Me.FaturaToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FaturaListesiToolStripMenuItem})
        Me.FaturaToolStripMenuItem.Name = "FaturaToolStripMenuItem"
        Me.FaturaToolStripMenuItem.Text = "Fatura"
        Me.IadeListesiToolStripMenuItem.Name = "IadeListesiToolStripMenuItem"
        Me.IadeListesiToolStripMenuItem.Text = "İade Listesi"
        Me.IadeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IadeListesiToolStripMenuItem})
        Me.IadeToolStripMenuItem.Name = "IadeToolStripMenuItem"
        Me.IadeToolStripMenuItem.Text = "İade"
        Me.IrsaliyeListesiToolStripMenuItem.Name = "IrsaliyeListesiToolStripMenuItem"
        Me.IrsaliyeListesiToolStripMenuItem.Text = "İrsaliye Listesi"
        Me.IrsaliyeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IrsaliyeListesiToolStripMenuItem})
        Me.IrsaliyeToolStripMenuItem.Name = "IrsaliyeToolStripMenuItem"
        Me.IrsaliyeToolStripMenuItem.Text = "İrsaliye"
        Me.SiparisListesiToolStripMenuItem.Name = "SiparisListesiToolStripMenuItem"
        Me.SiparisListesiToolStripMenuItem.Text = "Sipariş Listesi"
        Me.SiparisToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SiparisListesiToolStripMenuItem})
        Me.SiparisToolStripMenuItem.Name = "SiparisToolStripMenuItem"
        Me.SiparisToolStripMenuItem.Text = "Sipariş"
        Me.TeklifListesiToolStripMenuItem.Name = "TeklifListesiToolStripMenuItem"
        Me.TeklifListesiToolStripMenuItem.Text = "Teklif Listesi"
        Me.TeklifToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TeklifListesiToolStripMenuItem})
        Me.TeklifToolStripMenuItem.Name = "TeklifToolStripMenuItem"
        Me.TeklifToolStripMenuItem.Text = "Teklif"
        Me.StokHareketRaporuToolStripMenuItem.Name = "StokHareketRaporuToolStripMenuItem"
        Me.StokHareketRaporuToolStripMenuItem.Text = "Stok Hareket Raporu"
        Me.MaliyetListesiToolStripMenuItem.Name = "MaliyetListesiToolStripMenuItem"
        Me.MaliyetListesiToolStripMenuItem.Text = "Maliyet Listesi"
        Me.AylikAlisSatisToolStripMenuItem.Name = "AylikAlisSatisToolStripMenuItem"
        Me.AylikAlisSatisToolStripMenuItem.Text = "Aylık Alış Satış"
        Me.RaporlarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StokHareketRaporuToolStripMenuItem, Me.MaliyetListesiToolStripMenuItem, Me.AylikAlisSatisToolStripMenuItem})
        Me.RaporlarToolStripMenuItem.Name = "RaporlarToolStripMenuItem"
        Me.RaporlarToolStripMenuItem.Text = "Raporlar"
        Me.DepolarToolStripMenuItem.Name = "DepolarToolStripMenuItem"
        Me.DepolarToolStripMenuItem.Text = "Depolar"
        Me.BirimlerToolStripMenuItem.Name = "BirimlerToolStripMenuItem"
        Me.BirimlerToolStripMenuItem.Text = "Birimler"
        Me.StokGruplariToolStripMenuItem.Name = "StokGruplariToolStripMenuItem"
        Me.StokGruplariToolStripMenuItem.Text = "Stok Grupları"
        Me.StokAltGruplariToolStripMenuItem.Name = "StokAltGruplariToolStripMenuItem"
        Me.StokAltGruplariToolStripMenuItem.Text = "Stok Alt Grupları"
        Me.CarilerToolStripMenuItem.Name = "CarilerToolStripMenuItem"
        Me.CarilerToolStripMenuItem.Text = "Cariler"
        Me.TanimlarToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DepolarToolStripMenuItem, Me.BirimlerToolStripMenuItem, Me.StokGruplariToolStripMenuItem, Me.StokAltGruplariToolStripMenuItem, Me.CarilerToolStripMenuItem})
        Me.TanimlarToolStripMenuItem.Name = "TanimlarToolStripMenuItem"
        Me.TanimlarToolStripMenuItem.Text = "Tanımlar"
        Me.KullanicilarToolStripMenuItem.Name = "KullanicilarToolStripMenuItem"
        Me.KullanicilarToolStripMenuItem.Text = "Kullanıcılar"
        Me.KullanıcıToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KullanicilarToolStripMenuItem})
        Me.KullanıcıToolStripMenuItem.Name = "KullanıcıToolStripMenuItem"
        Me.KullanıcıToolStripMenuItem.Text = "Kullanıcı"
        Me.ClientSize = New System.Drawing.Size(900, 500)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "onmuhasebe"
        Me.Text = "Ön Muhasebe"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents StokToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StokKartlariToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StokDurumuToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StokListesiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StokFisleriToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DepoTransferToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FaturaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FaturaListesiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IadeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IadeListesiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IrsaliyeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IrsaliyeListesiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SiparisToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SiparisListesiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TeklifToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TeklifListesiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RaporlarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StokHareketRaporuToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MaliyetListesiToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AylikAlisSatisToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TanimlarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DepolarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BirimlerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StokGruplariToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StokAltGruplariToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CarilerToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KullanıcıToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KullanicilarToolStripMenuItem As ToolStripMenuItem
End Class
