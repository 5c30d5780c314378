' Declares the fields behind a Windows Forms screen: its text boxes, labels, buttons, combo boxes
' and data grid columns, plus private working state such as a DataTable, the current DataRow,
' counters, Decimal totals and references to other forms. WithEvents lets the other part of the
' partial class attach handlers to these controls with Handles clauses. Nothing here runs on its
' own; the fields start as Nothing, zero or False until other code assigns them.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class StockEntryForm
    Inherits System.Windows.Forms.Form

    'Windows Form Designer tarafından gerekli
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents fields can be reached from anywhere in the assembly, and each can be wired
    ''' to events through Handles.
    ''' </summary>
    Friend WithEvents txt_mny_toplamkdvtutari As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents txt_mny_toplamaratoplam As TextBox
    Friend WithEvents Label30 As Label
    Friend WithEvents txt_mny_toplamiskonto As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents txt_int_fatura_id As TextBox
    Friend WithEvents btnyenistok As Button
    Friend WithEvents txtara As TextBox
    Friend WithEvents Label33 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents txt_nva_durumu As TextBox
    Friend WithEvents VatIncludedComboBox As ComboBox
    Friend WithEvents Label34 As Label
    Friend WithEvents txt_nva_barkod As TextBox
    Friend WithEvents btndepo As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents ddl_int_parabirimi_id As ComboBox
    ''' <summary>
    ''' Each grid column is a text-box column, so cell values are not typed or checked by the column
    ''' itself.
    ''' </summary>
    Friend WithEvents stok_id As DataGridViewTextBoxColumn
    Friend WithEvents stokhareket_id As DataGridViewTextBoxColumn
    Friend WithEvents fatura_id As DataGridViewTextBoxColumn
    Friend WithEvents ReceiptIdColumn As DataGridViewTextBoxColumn
    Friend WithEvents stokkodu As DataGridViewTextBoxColumn
    Friend WithEvents stokadi As DataGridViewTextBoxColumn
    Friend WithEvents miktar As DataGridViewTextBoxColumn
    Friend WithEvents birim As DataGridViewTextBoxColumn
    Friend WithEvents birim_id As DataGridViewTextBoxColumn
    Friend WithEvents birimfiyat As DataGridViewTextBoxColumn
    Friend WithEvents parabirimi As DataGridViewTextBoxColumn
    Friend WithEvents parabirimi_id As DataGridViewTextBoxColumn
    Friend WithEvents UnitPriceTlColumn As DataGridViewTextBoxColumn
    Friend WithEvents tutar As DataGridViewTextBoxColumn
    Friend WithEvents indirim As DataGridViewTextBoxColumn
    Friend WithEvents indirimtutari As DataGridViewTextBoxColumn
    Friend WithEvents VatRateColumn As DataGridViewTextBoxColumn
    Friend WithEvents VatAmountColumn As DataGridViewTextBoxColumn
    Friend WithEvents geneltutar As DataGridViewTextBoxColumn
    Friend WithEvents lbldoviz As Label

    'malzeme giriş paneli
    Dim _dataTable As DataTable
    Dim dtcari As DataTable
    Dim _currentRow As DataRow
    Dim drcari As DataRow
    ''' <summary>
    ''' In VB.NET the single As String applies to every name in this list.
    ''' </summary>
    Dim girissaat, islemtarihim, uyari, sql As String
    ''' <summary>
    ''' All six names are Integer and start at 0.
    ''' </summary>
    Dim taksitsayisi, stokmiktar, stokid, cariid, ddl_deg, fisno As Integer
    Dim birimfiyati, tutari, toplamtutar As Decimal
    Dim odemetarih As DateTime
    ''' <summary>
    ''' Public, unlike the other fields, so code outside this form can read or set these two Decimal
    ''' values.
    ''' </summary>
    Public dolarkuru, eurokuru As Decimal
    Dim childForm As StockEntryListForm
    Dim childForm1 As CustomerListForm
    Dim childForm3 As WarehouseTableForm
    Dim childForm4 As UnitForm
    ''' <summary>
    ''' Defaults to False until assigned.
    ''' </summary>
    Private _dBNull As Boolean
End Class
