' Declares the controls and working state of a Windows Forms form. It has combo boxes for payment
' and currency, read-out text boxes for quantity, discount, subtotal, VAT and grand totals, a grid
' of stock movement lines, and a two-item context menu. It also holds data tables, rows, counters,
' amounts and references to four other forms. Because the controls are declared WithEvents,
' methods of this class can bind to their events with Handles clauses.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmhrkiadesatistan
    Inherits System.Windows.Forms.Form

    'Windows Form Designer tarafından gerektirilir
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents ddl_int_odemeturu As System.Windows.Forms.ComboBox
    Friend WithEvents ddl_int_odeme As System.Windows.Forms.ComboBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lbluyari As System.Windows.Forms.Label
    Friend WithEvents txt_mny_toplamkdvtutari As System.Windows.Forms.TextBox
    Friend WithEvents txt_int_toplammiktar As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txt_mny_geneltoplam As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txt_mny_toplamaratoplam As System.Windows.Forms.TextBox
    Friend WithEvents txt_mny_toplamiskonto As System.Windows.Forms.TextBox
    Friend WithEvents pnl_tbl_malzemehareket As System.Windows.Forms.Panel
    Friend WithEvents Label31 As System.Windows.Forms.Label
    ''' <summary>
    ''' The context menu only groups the two ToolStripMenuItem fields that follow; each item raises
    ''' its own Click event.
    ''' </summary>
    Friend WithEvents fiyat As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents prknde As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tptn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ddl_int_parabirimi_id As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Each column of this grid is a DataGridViewTextBoxColumn, so quantities, prices, discounts
    ''' and VAT figures are held as cell text and must be converted before arithmetic.
    ''' </summary>
    Friend WithEvents dgv_tbl_stokhareket As System.Windows.Forms.DataGridView
    Friend WithEvents stok_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stokhareket_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents iade_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stokkodu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stokadi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents miktar As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents birim As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents birimfiyat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents birim_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents parabirimi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tlbirimfiyat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents parabirimi_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tutar As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents indirim As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents indirimtutari As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kdv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents kdvtutari As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents geneltutar As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lbldoviz As System.Windows.Forms.Label

    ''' <summary>
    ''' In Visual Basic one As clause types every name in the list, so all six are DataTable fields
    ''' and start as Nothing until assigned.
    ''' </summary>
    Private _resultTable, dtmalzeme, dtmalzemehareketdetay, dtcari, dtfisdetay, dtfaturabaslik As DataTable
    Private _resultRow, drmalzeme, drstokfisdetay, drstokfisbaslik, drcari, drhareket, drmalzemehareket, drmalzemehareketdetay, drfisdetay, drfaturabaslik As DataRow
    Private girissaat, islemtarihim, uyari As String
    Private sql, sqlmalzeme, sqlcari, sqlmalzemehareketdetay As String
    ''' <summary>
    ''' All nine names are Integer fields and start at 0, so a zero id or count can mean either
    ''' never set or a real zero.
    ''' </summary>
    Private taksitsayisi, malzememiktar, malzemeid, cariid, uyeid, malzemehareketid, malzemehareketdetayid, _dropdownValue, faturano As Integer
    ''' <summary>
    ''' Decimal keeps money amounts in base ten, so sums such as 0.1 + 0.2 give exactly 0.3.
    ''' </summary>
    Private birimfiyati, tutari, toplamtutar As Decimal
    ''' <summary>
    ''' Until assigned this holds the default value of the Date type.
    ''' </summary>
    Private odemetarih As Date
    ''' <summary>
    ''' These two are Public, unlike the other state fields, so code outside the form can read and
    ''' write them directly.
    ''' </summary>
    Public dolarkuru, eurokuru As Decimal
    ''' <summary>
    ''' Dim at class level declares private fields; these form references stay Nothing until a form
    ''' instance is assigned.
    ''' </summary>
    Dim childForm As StockEntryListForm
    Dim childForm1 As CustomerListForm
    Dim childForm3 As WarehouseTableForm
    Dim childForm4 As UnitForm

End Class
