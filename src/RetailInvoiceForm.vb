' Declares the controls and per-instance state of a Windows Forms form, as one part of a partial
' class marked as designer-generated. It covers text boxes, combo boxes and labels, plus a context
' menu with two items and a masked text box with a button beside it. It also declares a data grid
' whose nineteen text columns define the cells of each row. Class-level fields hold six data
' tables, ten data rows, SQL text, integer ids and counters, decimal amounts, and references to
' four other form types. None is initialised here, so each holds its type's default until other
' code assigns it.
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.Threading.Thread


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class RetailInvoiceForm
    Inherits System.Windows.Forms.Form

    'Windows Form Designer için gerekli
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes each control reachable from any code in the same assembly, and WithEvents lets
    ''' methods bind to its events with a Handles clause; assigning a new instance to such a field
    ''' moves those bindings to the new object.
    ''' </summary>
    Friend WithEvents txt_nva_stokadi As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents ddl_int_birim_id As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_mny_tutar As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnmalzemekartiac As System.Windows.Forms.Button
    Friend WithEvents pnl_tbl_malzemehareketdetay As System.Windows.Forms.Panel
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents ddl_int_kdvdahilharic_id As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents ddl_int_odemeturu As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents ddl_int_odeme As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lbluyari As System.Windows.Forms.Label
    Friend WithEvents txt_mny_geneltoplam As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txt_mny_toplamkdvtutari As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txt_mny_toplamaratoplam As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txt_mny_toplamiskonto As System.Windows.Forms.TextBox
    Friend WithEvents msk_dat_vadetarihi As MaskedTextBox
    Friend WithEvents btnvadetarihi As Button
    Friend WithEvents Label37 As Label
    Friend WithEvents fiyat As ContextMenuStrip
    Friend WithEvents prknde As ToolStripMenuItem
    Friend WithEvents tptn As ToolStripMenuItem
    ''' <summary>
    ''' The grid's columns are the nineteen DataGridViewTextBoxColumn fields that follow; code can
    ''' address a row's cells through these column objects or their names.
    ''' </summary>
    Friend WithEvents dgv_tbl_stokhareket As DataGridView
    Friend WithEvents ddl_int_parabirimi_id As ComboBox
    Friend WithEvents stok_id As DataGridViewTextBoxColumn
    Friend WithEvents stokhareket_id As DataGridViewTextBoxColumn
    Friend WithEvents fatura_id As DataGridViewTextBoxColumn
    Friend WithEvents fis_id As DataGridViewTextBoxColumn
    Friend WithEvents stokkodu As DataGridViewTextBoxColumn
    Friend WithEvents stokadi As DataGridViewTextBoxColumn
    Friend WithEvents miktar As DataGridViewTextBoxColumn
    Friend WithEvents birim As DataGridViewTextBoxColumn
    Friend WithEvents birim_id As DataGridViewTextBoxColumn
    Friend WithEvents birimfiyat As DataGridViewTextBoxColumn
    Friend WithEvents parabirimi_id As DataGridViewTextBoxColumn
    Friend WithEvents parabirimi As DataGridViewTextBoxColumn
    Friend WithEvents tlbirimfiyat As DataGridViewTextBoxColumn
    Friend WithEvents tutar As DataGridViewTextBoxColumn
    Friend WithEvents indirim As DataGridViewTextBoxColumn
    Friend WithEvents indirimtutari As DataGridViewTextBoxColumn
    Friend WithEvents Kdv As DataGridViewTextBoxColumn
    Friend WithEvents kdvtutari As DataGridViewTextBoxColumn
    Friend WithEvents geneltutar As DataGridViewTextBoxColumn
    Friend WithEvents lbldoviz As Label

    ''' <summary>
    ''' Fields declared with Dim at class level are Private, visible only inside this class and its
    ''' other partial parts; reference types such as these tables and rows start as Nothing, so they
    ''' must be assigned before their members are used.
    ''' </summary>
    Dim _itemTable As DataTable
    Dim dtmalzeme As DataTable
    Dim dtmalzemehareketdetay As DataTable
    Dim dtcari As DataTable
    Dim dtfisdetay As DataTable
    Dim dtfaturabaslik As DataTable
    Dim _currentRow As DataRow
    Dim drmalzeme As DataRow
    Dim drstokfisdetay As DataRow
    Dim drstokfisbaslik As DataRow
    Dim drcari As DataRow
    Dim drhareket As DataRow
    Dim drmalzemehareket As DataRow
    Dim drmalzemehareketdetay As DataRow
    Dim drfisdetay As DataRow
    Dim drfaturabaslik As DataRow
    Dim girissaat As String
    Dim islemtarihim As String
    Dim uyari As String
    Dim sql As String
    Dim sqlmalzeme As String
    Dim sqlcari As String
    Dim sqlmalzemehareketdetay As String
    ''' <summary>
    ''' Integer fields start at 0 and the Date field at its minimum value, so a zero read before any
    ''' assignment is only the default.
    ''' </summary>
    Dim taksitsayisi As Integer
    Dim malzememiktar As Integer
    Dim malzemeid As Integer
    Dim cariid As Integer
    Dim uyeid As Integer
    Dim malzemehareketid As Integer
    Dim malzemehareketdetayid As Integer
    Dim ddl_deg As Integer
    Dim faturano As Integer
    ''' <summary>
    ''' Money values use Decimal, which stores base-ten digits exactly, so sums of prices avoid the
    ''' binary rounding of Double.
    ''' </summary>
    Dim birimfiyati As Decimal
    Dim tutari As Decimal
    Dim toplamtutar As Decimal
    Dim odemetarih As Date
    ''' <summary>
    ''' Unlike the other fields, these two are Public, so code outside the class can set or read
    ''' them on an instance.
    ''' </summary>
    Public dolarkuru As Decimal
    Public eurokuru As Decimal

    ''' <summary>
    ''' Each field holds at most one instance of another form type and is Nothing until assigned;
    ''' being a field, the reference outlives any single method call of this form.
    ''' </summary>
    Private childForm As StockEntryListForm
    Private childForm1 As CustomerListForm
    Private childForm3 As WarehouseTableForm
    Private childForm4 As UnitForm

End Class
