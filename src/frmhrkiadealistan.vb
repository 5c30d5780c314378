' Holds the control and field declarations for a Windows Forms form built around a DataGridView
' with one text column per value of a line (codes, names, quantity, unit, price, currency,
' discount, VAT, totals), alongside combo boxes, text boxes, a masked text box, buttons and a
' context menu. Every control is declared Friend WithEvents, so methods of this partial class can
' attach to its events through Handles clauses, and code elsewhere in the assembly can reach it.
' The class-level variables hold working state shared by every method of the class rather than
' passed between calls.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmhrkiadealistan
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for components disposed along with the form; like any reference field it is
    ''' Nothing until assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ddl_int_depocikis_id As System.Windows.Forms.ComboBox
    Friend WithEvents txt_int_iade_id As System.Windows.Forms.TextBox
    Friend WithEvents txt_int_stokhareket_id As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnfisliste As System.Windows.Forms.Button
    Friend WithEvents msk_dat_faturasaati As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ddl_int_hareket_id As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents pnl_tbl_malzemehareket As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    ''' <summary>
    ''' Context menu whose two items are declared just below; being WithEvents, their Click events
    ''' can be handled in this class.
    ''' </summary>
    Friend WithEvents fiyat As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents prknde As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WholesalePriceMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ddl_int_parabirimi_id As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Grid whose eighteen column fields follow; all are DataGridViewTextBoxColumn, so a cell's
    ''' Value is an Object and numeric work on it needs conversion.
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
    Friend WithEvents UnitPriceTryColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents parabirimi_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tutar As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents indirim As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents indirimtutari As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kdv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VatAmountColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents geneltutar As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lbldoviz As System.Windows.Forms.Label

    ''' <summary>
    ''' Dim at class level makes these Private fields, so a table or row loaded in one handler stays
    ''' visible to later handlers until overwritten.
    ''' </summary>
    Dim _dataTable, dtmalzeme, dtmalzemehareketdetay, dtcari, dtfisdetay, dtfaturabaslik As DataTable
    Dim _dataRow, drmalzeme, drstokfisdetay, drstokfisbaslik As DataRow
    Dim drcari, drhareket, drmalzemehareket, drmalzemehareketdetay, drfisdetay, drfaturabaslik As DataRow
    Dim girissaat, islemtarihim, uyari, sql, sqlmalzeme, sqlcari, sqlmalzemehareketdetay As String
    Dim taksitsayisi, malzememiktar, malzemeid, cariid, uyeid As Integer
    Dim malzemehareketid, malzemehareketdetayid, ddl_deg, faturano As Integer
    Dim birimfiyati, tutari, toplamtutar As Decimal
    Dim odemetarih As Date
    ''' <summary>
    ''' Public, unlike the surrounding Dim fields, so code outside the form can read or set these
    ''' two Decimal values; both are 0 until assigned.
    ''' </summary>
    Public dolarkuru As Decimal
    Public eurokuru As Decimal


    ''' <summary>
    ''' Form references kept as fields, so one instance can outlive a single handler call; each is
    ''' Nothing until assigned.
    ''' </summary>
    Dim childForm As StockEntryListForm
    Dim childForm1 As CustomerListForm
    Dim childForm3 As WarehouseTableForm
    Dim childForm4 As UnitForm
End Class
