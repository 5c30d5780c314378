' Declares the designer-generated controls of a purchase invoice form, along with the class-level
' working state its logic uses. The controls are header inputs, buttons, a line-item grid with
' named columns and a two-item context menu. Each control is declared WithEvents, so Handles
' clauses anywhere in this partial class can bind to its events. The Dim fields hold DataTables,
' DataRows, SQL strings, counters, amounts, two public rates and child-form references, all shared
' by every member of the class.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PurchaseInvoiceForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lbluyari As System.Windows.Forms.Label
    Friend WithEvents btnfaturaguncelle As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents ddl_int_odeme As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents ddl_int_odemeturu As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txt_int_fis_id As System.Windows.Forms.TextBox
    Friend WithEvents btnyenistok As System.Windows.Forms.Button
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents txt_nva_durumu As System.Windows.Forms.TextBox
    Friend WithEvents VatInclusionComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents dgv_tbl_stokhareket As System.Windows.Forms.DataGridView
    Friend WithEvents txtara As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txt_int_siparis_id As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txt_int_irsaliye_id As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents msk_dat_vadetarihi As System.Windows.Forms.MaskedTextBox
    Friend WithEvents btnvadetarihi As System.Windows.Forms.Button
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents fiyat As ContextMenuStrip
    Friend WithEvents prknde As ToolStripMenuItem
    Friend WithEvents TotalMenuItem As ToolStripMenuItem
    Friend WithEvents ddl_int_parabirimi_id As ComboBox
    ''' <summary>
    ''' Holding each grid column as a field lets code reach a cell through the column object instead
    ''' of a string name, so a renamed column header does not break lookups.
    ''' </summary>
    Friend WithEvents stok_id As DataGridViewTextBoxColumn
    Friend WithEvents stokhareket_id As DataGridViewTextBoxColumn
    Friend WithEvents fatura_id As DataGridViewTextBoxColumn
    Friend WithEvents FishIdColumn As DataGridViewTextBoxColumn
    Friend WithEvents stokkodu As DataGridViewTextBoxColumn
    Friend WithEvents stokadi As DataGridViewTextBoxColumn
    Friend WithEvents miktar As DataGridViewTextBoxColumn
    Friend WithEvents birim As DataGridViewTextBoxColumn
    Friend WithEvents birim_id As DataGridViewTextBoxColumn
    Friend WithEvents birimfiyat As DataGridViewTextBoxColumn
    Friend WithEvents parabirimi As DataGridViewTextBoxColumn
    Friend WithEvents UnitPriceTlColumn As DataGridViewTextBoxColumn
    Friend WithEvents parabirimi_id As DataGridViewTextBoxColumn
    Friend WithEvents tutar As DataGridViewTextBoxColumn
    Friend WithEvents indirim As DataGridViewTextBoxColumn
    Friend WithEvents indirimtutari As DataGridViewTextBoxColumn
    Friend WithEvents VatColumn As DataGridViewTextBoxColumn
    Friend WithEvents VatAmountColumn As DataGridViewTextBoxColumn
    Friend WithEvents geneltutar As DataGridViewTextBoxColumn
    Friend WithEvents lbldoviz As Label

    ''' <summary>
    ''' A class-level Dim is Private, and one As clause after several names gives every listed name
    ''' that type, so all six are DataTables.
    ''' </summary>
    Dim dt, dtmalzeme, dtmalzemehareketdetay, dtcari, dtfisdetay, dtfaturabaslik As DataTable
    Dim dr, drmalzeme, drstokfisdetay, drstokfisbaslik, drcari, drhareket, drmalzemehareket, drmalzemehareketdetay, drfisdetay, drfaturabaslik As DataRow
    Dim girissaat, islemtarihim, uyari, sql, sqlmalzeme, sqlcari, sqlmalzemehareketdetay As String
    ''' <summary>
    ''' Integer fields start at 0, so code reading them before assignment sees 0 rather than an
    ''' error.
    ''' </summary>
    Dim taksitsayisi, malzememiktar, malzemeid, cariid, uyeid, malzemehareketid, malzemehareketdetayid, ddl_deg, faturano As Integer
    ''' <summary>
    ''' Decimal keeps base-10 values exact: 0.1D + 0.2D equals 0.3D, where Double would give
    ''' 0.30000000000000004.
    ''' </summary>
    Dim birimfiyati, tutari, toplamtutar As Decimal
    ''' <summary>
    ''' Until it is assigned, this holds DateTime.MinValue.
    ''' </summary>
    Dim odemetarih As DateTime
    ''' <summary>
    ''' Public lets code outside the class read or set the rate directly; it stays 0 until assigned.
    ''' </summary>
    Public dolarkuru As Decimal
    Public eurokuru As Decimal
    ''' <summary>
    ''' With no As clause the field is Object, so member calls on it are resolved at run time.
    ''' </summary>
    Dim client
    Dim childForm As StockEntryListForm 'Stok Giris Listesi
    Dim childForm1 As CustomerListForm 'Cari Listesi
    ''' <summary>
    ''' These child-form references start as Nothing until a form instance is assigned.
    ''' </summary>
    Dim childForm3 As WarehouseTableForm
    Dim childForm4 As UnitForm
End Class
