' Declares one part of a partial Windows Forms class. It holds the form's controls, the data-grid
' columns, a context menu, and working state: data tables and rows, SQL text, counters, amounts
' and references to other forms. The fields are declared but given no values here, except two
' helper objects. So every control, table, row and child-form field is Nothing until other code of
' the class assigns it. Members declared WithEvents let methods elsewhere in the class bind
' handlers with Handles clauses.
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class SalesInvoiceForm
    Inherits System.Windows.Forms.Form

    'Form Designer tarafından gerekli
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these controls reachable from any code in the same assembly. WithEvents means
    ''' that assigning a new object to a field moves its Handles-bound event handlers to that new
    ''' object.
    ''' </summary>
    Friend WithEvents Label32 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents txt_int_fis_id As TextBox
    Friend WithEvents Label30 As Label
    Friend WithEvents ddl_int_hareket_id As ComboBox
    ''' <summary>
    ''' A MaskedTextBox limits typed input to its mask, so later code can parse the text into a time
    ''' or date value.
    ''' </summary>
    Friend WithEvents msk_dat_faturasaati As MaskedTextBox
    Friend WithEvents txt_nva_durumu As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents ddl_int_odemeturu As ComboBox
    Friend WithEvents ddl_int_kdvdahilharic_id As ComboBox
    Friend WithEvents Label34 As Label
    ''' <summary>
    ''' The grid's columns are declared further down as separate DataGridViewTextBoxColumn fields,
    ''' so code can refer to a column by field instead of by index or name string.
    ''' </summary>
    Friend WithEvents dgv_tbl_stokhareket As DataGridView
    Friend WithEvents ddl_int_odeme As ComboBox
    Friend WithEvents Label23 As Label
    Friend WithEvents lbluyari As Label
    Friend WithEvents txt_mny_geneltoplam As TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents txt_mny_toplamkdvtutari As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents txt_mny_toplamaratoplam As TextBox
    Friend WithEvents Label33 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents txt_mny_toplamiskonto As TextBox
    Friend WithEvents btnfisliste As Button
    Friend WithEvents btnfaturaguncelle As Button
    Friend WithEvents txt_mny_toplamtutar As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents txt_int_toplammiktar As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents pnl_tbl_malzemehareket As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents txt_int_stokhareket_id As TextBox
    Friend WithEvents txt_int_fatura_id As TextBox
    Friend WithEvents ddl_int_depocikis_id As ComboBox
    Friend WithEvents msk_dat_fiilisevktarihi As MaskedTextBox
    Friend WithEvents btnfiilisevktarih As Button
    Friend WithEvents Label10 As Label
    Friend WithEvents btnfaturaolustur As Button
    Friend WithEvents txt_int_cari_id As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents txt_nva_cariadi As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents btncarikartac As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents txt_nva_carikodu As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents ddl_int_faturaislemturu_id As ComboBox
    Friend WithEvents txt_nva_faturano As TextBox
    Friend WithEvents msk_dat_faturatarihi As MaskedTextBox
    Friend WithEvents btnfaturatarihsec As Button
    Friend WithEvents Label14 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents txtara As TextBox
    Friend WithEvents btnyenistok As Button
    Friend WithEvents txt_nva_barkod As TextBox
    Friend WithEvents btnyenifatura As Button
    Friend WithEvents btnstokcikar As Button
    Friend WithEvents btnstokekle As Button
    Friend WithEvents txt_mny_birimfiyat As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents txt_int_miktar As TextBox
    Friend WithEvents txt_int_iskonto As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents txt_int_kdv As TextBox
    Friend WithEvents txt_nva_aciklama As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents pnl_tbl_malzemehareketdetay As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents lbldtyid As Label
    Friend WithEvents txt_int_stok_id As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents txt_nva_stokadi As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents ddl_int_birim_id As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txt_mny_tutar As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents btnmalzemekartiac As Button
    Friend WithEvents txt_nva_stokkodu As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents txt_int_siparis_id As TextBox
    Friend WithEvents Label36 As Label
    Friend WithEvents txt_int_irsaliye_id As TextBox
    Friend WithEvents Button2 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents msk_dat_vadetarihi As MaskedTextBox
    Friend WithEvents btnvadetarihi As Button
    Friend WithEvents Label37 As Label
    ''' <summary>
    ''' A ContextMenuStrip and two ToolStripMenuItem fields are declared together; each item raises
    ''' its own Click event through WithEvents.
    ''' </summary>
    Friend WithEvents fiyat As ContextMenuStrip
    Friend WithEvents prknde As ToolStripMenuItem
    Friend WithEvents WholesaleMenuItem As ToolStripMenuItem
    Friend WithEvents ddl_int_parabirimi_id As ComboBox
    ''' <summary>
    ''' Each of these is a text-box column, so its cells are edited as text. Numeric cells such as
    ''' quantities or amounts must be converted before any arithmetic is done on them.
    ''' </summary>
    Friend WithEvents stok_id As DataGridViewTextBoxColumn
    Friend WithEvents stokhareket_id As DataGridViewTextBoxColumn
    Friend WithEvents fatura_id As DataGridViewTextBoxColumn
    Friend WithEvents ReceiptIdColumn As DataGridViewTextBoxColumn
    Friend WithEvents stokkodu As DataGridViewTextBoxColumn
    Friend WithEvents stokadi As DataGridViewTextBoxColumn
    Friend WithEvents miktar As DataGridViewTextBoxColumn
    Friend WithEvents birim As DataGridViewTextBoxColumn
    Friend WithEvents birimfiyat As DataGridViewTextBoxColumn
    Friend WithEvents birim_id As DataGridViewTextBoxColumn
    Friend WithEvents parabirimi As DataGridViewTextBoxColumn
    Friend WithEvents UnitPriceTryColumn As DataGridViewTextBoxColumn
    Friend WithEvents parabirimi_id As DataGridViewTextBoxColumn
    Friend WithEvents tutar As DataGridViewTextBoxColumn
    Friend WithEvents indirim As DataGridViewTextBoxColumn
    Friend WithEvents indirimtutari As DataGridViewTextBoxColumn
    Friend WithEvents VatColumn As DataGridViewTextBoxColumn
    Friend WithEvents VatAmountColumn As DataGridViewTextBoxColumn
    Friend WithEvents geneltutar As DataGridViewTextBoxColumn
    Friend WithEvents lbldoviz As Label

    ''' <summary>
    ''' Field initializers run when each form instance is built, before the constructor body. Each
    ''' form therefore owns its own instance of this object and the one below.
    ''' </summary>
    Private _currentOperator As New operator1
    Private vtb As New veritabani

    ''' <summary>
    ''' DataTable fields default to Nothing. Reading Rows or Columns before a table is assigned
    ''' throws NullReferenceException.
    ''' </summary>
    Dim dt As DataTable
    Dim dtmalzeme As DataTable
    Dim dtmalzemehareketdetay As DataTable
    Dim dtcari As DataTable
    Dim dtfisdetay As DataTable
    Dim dtfaturabaslik As DataTable

    ''' <summary>
    ''' DataRow fields also start as Nothing. They are meant to point at rows of the tables above,
    ''' so a row is only valid while its table holds it.
    ''' </summary>
    Dim dr As DataRow
    Dim drmalzeme As DataRow
    Dim drstokfisdetay As DataRow
    Dim drstokfisbaslik As DataRow
    Dim drcari As DataRow
    Dim drhareket As DataRow
    Dim drmalzemehareket As DataRow
    Dim drmalzemehareketdetay As DataRow
    Dim drfisdetay As DataRow
    Dim drfaturabaslik As DataRow

    ''' <summary>
    ''' String fields default to Nothing, not to a built text value.
    ''' </summary>
    Dim girissaat As String
    Dim islemtarihim As String
    Dim uyari As String
    Dim sql As String
    Dim sqlmalzeme As String
    Dim sqlcari As String
    Dim sqlmalzemehareketdetay As String

    ''' <summary>
    ''' Integer fields default to 0, so an id that was never set reads as 0 rather than failing.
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
    ''' Decimal keeps base-10 fractions exact, so 0.1D + 0.2D equals 0.3D. Doubles would not give
    ''' this result when summing line amounts.
    ''' </summary>
    Dim birimfiyati As Decimal
    Dim tutari As Decimal
    Dim toplamtutar As Decimal
    Dim RowIndex As Integer
    Dim faturaid As Integer
    Dim str As String
    ''' <summary>
    ''' A Date field defaults to Date.MinValue until code assigns it.
    ''' </summary>
    Dim odemetarih As Date

    ''' <summary>
    ''' These two Public Decimal fields can be set from outside the form and default to 0.
    ''' Multiplying by an unset rate gives 0, and Decimal division by it throws
    ''' DivideByZeroException.
    ''' </summary>
    Public dolarkuru, eurokuru As Decimal

    ''' <summary>
    ''' Each child-form field holds at most one reference. Assigning a new instance drops the
    ''' reference to the previous one, but does not close it.
    ''' </summary>
    Dim childForm As StockEntryListForm
    Dim childForm1 As CustomerListForm
    Dim childForm3 As WarehouseTableForm
    Dim childForm4 As UnitForm

End Class
