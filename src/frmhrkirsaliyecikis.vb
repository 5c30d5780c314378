' Declares the Windows Forms designer fields of a form (buttons, labels, text boxes, a masked date
' box, a combo box and a grid with typed text columns) together with the working state its code
' shares. All controls are WithEvents, so their events can be handled through Handles clauses. The
' grid fields, scalar fields and child-form references start at their defaults until other code
' assigns them.
Imports Microsoft.VisualBasic.DateAndTime
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmhrkirsaliyecikis
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnstokekle As Button
    Friend WithEvents lbldtyid As Label
    Friend WithEvents txt_int_stok_id As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents pnl_tbl_malzemehareketdetay As Panel
    Friend WithEvents Label11 As Label
    Friend WithEvents btnyeni As Button
    Friend WithEvents btnstokcikar As Button
    Friend WithEvents txt_nva_stokadi As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txt_int_siparis_id As TextBox
    Friend WithEvents btndepo As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents StatusLabel As Label
    Friend WithEvents msk_dat_vadetarihi As MaskedTextBox
    Friend WithEvents Label35 As Label
    Friend WithEvents btnvadetarihi As Button
    Friend WithEvents dgv_tbl_stokhareket As DataGridView

    ''' <summary>
    ''' Each column is a separate WithEvents field, so a column can be referenced directly rather
    ''' than by its index in the grid's Columns collection.
    ''' </summary>
    Friend WithEvents stok_id As DataGridViewTextBoxColumn
    Friend WithEvents fatura_id As DataGridViewTextBoxColumn
    Friend WithEvents irsaliye_id As DataGridViewTextBoxColumn
    Friend WithEvents stokhareket_id As DataGridViewTextBoxColumn
    Friend WithEvents stokkodu As DataGridViewTextBoxColumn
    Friend WithEvents stokadi As DataGridViewTextBoxColumn
    Friend WithEvents miktar As DataGridViewTextBoxColumn
    Friend WithEvents birim As DataGridViewTextBoxColumn
    Friend WithEvents birimfiyat As DataGridViewTextBoxColumn
    Friend WithEvents birim_id As DataGridViewTextBoxColumn
    Friend WithEvents parabirimi As DataGridViewTextBoxColumn
    Friend WithEvents TlUnitPriceColumn As DataGridViewTextBoxColumn
    Friend WithEvents parabirimi_id As DataGridViewTextBoxColumn
    Friend WithEvents tutar As DataGridViewTextBoxColumn
    Friend WithEvents indirim As DataGridViewTextBoxColumn
    Friend WithEvents indirimtutari As DataGridViewTextBoxColumn
    Friend WithEvents Kdv As DataGridViewTextBoxColumn
    Friend WithEvents TaxAmountColumn As DataGridViewTextBoxColumn
    Friend WithEvents geneltutar As DataGridViewTextBoxColumn
    Friend WithEvents ddl_int_parabirimi_id As ComboBox
    Friend WithEvents lbldoviz As Label

    ''' <summary>
    ''' Class-level Dim fields are Private, so only this class can reach these tables, rows and
    ''' strings.
    ''' </summary>
    Dim StockTable, dtcari As DataTable
    Dim CurrentRow, drcari As DataRow
    Dim girissaat, islemtarihim, _warning, sql As String
    ''' <summary>
    ''' Integer fields start at 0 and Decimal fields at 0D, so any of them read before assignment
    ''' yields zero rather than failing.
    ''' </summary>
    Dim taksitsayisi, stokmiktar, stokid, cariid, _dropdownValue, fisno As Integer
    Dim birimfiyati, tutari, toplamtutar As Decimal
    Dim odemetarih As Date
    ''' <summary>
    ''' These two Public fields are the only state here visible outside the assembly; Friend
    ''' controls stay assembly-wide.
    ''' </summary>
    Public dolarkuru As Decimal
    Public eurokuru As Decimal
    ''' <summary>
    ''' Each child-form field holds Nothing until assigned, so code must check it before use.
    ''' </summary>
    Private childForm As StockEntryListForm
    Private childForm1 As CustomerListForm
    Private childForm3 As WarehouseTableForm
    Private childForm4 As UnitForm

    Dim _dBNull As Boolean
End Class
