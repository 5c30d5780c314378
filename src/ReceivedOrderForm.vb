' Declares a designer-generated partial Windows Forms form whose fields hold its controls (text
' boxes, combo boxes, a masked text box, buttons, labels and a DataGridView with text columns) and
' the working state its code shares. Fields declared WithEvents can be wired to handlers with
' Handles clauses, and the rest are plain fields. Two helper objects are created along with the
' form. The tables, rows, numbers and child-form references start as Nothing or zero and get
' values only when assigned.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ReceivedOrderForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, assigning a new control to one moves its
    ''' Handles-wired handlers from the old control to the new one.
    ''' </summary>
    Friend WithEvents txt_nva_carikodu As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents ddl_int_faturaislemturu_id As ComboBox
    Friend WithEvents txt_nva_faturano As TextBox
    Friend WithEvents msk_dat_faturatarihi As MaskedTextBox
    Friend WithEvents btnfaturatarihsec As Button
    Friend WithEvents Label14 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents txt_mny_toplamiskonto As TextBox
    Friend WithEvents btnfaturalandir As Button
    Friend WithEvents DeliveryNoteButton As Button
    Friend WithEvents Label23 As Label
    Friend WithEvents txt_int_irsaliye_id As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Label35 As Label
    Friend WithEvents txt_int_teklifbaslik_id As TextBox
    Friend WithEvents ddl_int_parabirimi_id As ComboBox
    Friend WithEvents dgv_tbl_stokhareket As DataGridView
    Friend WithEvents stok_id As DataGridViewTextBoxColumn
    Friend WithEvents siparisdetay_id As DataGridViewTextBoxColumn
    Friend WithEvents fatura_id As DataGridViewTextBoxColumn
    Friend WithEvents siparisbaslik_id As DataGridViewTextBoxColumn
    Friend WithEvents stokkodu As DataGridViewTextBoxColumn
    Friend WithEvents stokadi As DataGridViewTextBoxColumn
    Friend WithEvents miktar As DataGridViewTextBoxColumn
    Friend WithEvents birim As DataGridViewTextBoxColumn
    Friend WithEvents birim_id As DataGridViewTextBoxColumn
    Friend WithEvents birimfiyat As DataGridViewTextBoxColumn
    Friend WithEvents parabirimi_id As DataGridViewTextBoxColumn
    Friend WithEvents parabirimi As DataGridViewTextBoxColumn
    Friend WithEvents TlBirimFiyat As DataGridViewTextBoxColumn
    Friend WithEvents tutar As DataGridViewTextBoxColumn
    Friend WithEvents indirim As DataGridViewTextBoxColumn
    Friend WithEvents indirimtutari As DataGridViewTextBoxColumn
    Friend WithEvents VatRateColumn As DataGridViewTextBoxColumn
    Friend WithEvents VatAmountColumn As DataGridViewTextBoxColumn
    Friend WithEvents geneltutar As DataGridViewTextBoxColumn
    Friend WithEvents lbldoviz As Label

    ''' <summary>
    ''' Field initializers run in each form's constructor before the constructor's own body, so
    ''' every form instance gets its own pair of these objects.
    ''' </summary>
    Dim _operationHelper As New operator1
    Dim _database As New veritabani
    ''' <summary>
    ''' These are declared without New, so every table and row stays Nothing until assigned, and
    ''' reading a member before that throws NullReferenceException.
    ''' </summary>
    Dim _itemTable, _secondaryTable, dtmalzeme, dtmalzemehareketdetay, dtcari, dtfisdetay, dtfaturabaslik As DataTable
    Dim _itemRow, _secondaryRow, drmalzeme, drstokfisdetay, drstokfisbaslik, drcari, drhareket, drmalzemehareket, drmalzemehareketdetay, drfisdetay, drfaturabaslik As DataRow
    Dim girissaat, islemtarihim, _warningText As String
    Dim sql, sqlmalzeme, sqlcari, sqlmalzemehareketdetay As String
    Dim taksitsayisi, malzememiktar, malzemeid, cariid As Integer
    Dim _memberId As Integer
    Dim malzemehareketid, malzemehareketdetayid, _selectedComboValue, faturano As Integer
    Dim birimfiyati, tutari, toplamtutar As Decimal
    Dim _rowIndex, faturaid As Integer
    Dim str As String
    Dim odemetarih As Date
    ''' <summary>
    ''' These are Public so other code can set them, and both hold 0 until something assigns them.
    ''' </summary>
    Public dolarkuru, eurokuru As Decimal
    ''' <summary>
    ''' Each reference is Nothing until assigned and can point to at most one form of its type at a
    ''' time.
    ''' </summary>
    Dim childForm As StockEntryListForm
    Dim childForm1 As CustomerListForm
    Dim childForm3 As WarehouseTableForm
    Dim childForm4 As UnitForm

End Class
