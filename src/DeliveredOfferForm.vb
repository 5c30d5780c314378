' Declares the designer-managed part of a Windows Forms form: text boxes, masked text boxes, a
' combo box, a button, labels and data-grid text columns, plus form-level state made of
' DataTables, DataRows, SQL strings, integer ids, decimal amounts, a date and references to four
' other forms. Because the class is Partial, these members merge with the form's other
' declarations into one type, and each field lives as long as the form instance, so its event
' handlers can share values between calls.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DeliveredOfferForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets methods in the class attach to this control's events with a Handles
    ''' clause, and lets other code in the same assembly reach the control.
    ''' </summary>
    Friend WithEvents txt_nva_durumu As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txt_int_teklifbaslik_id As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A MaskedTextBox accepts only characters that fit its Mask, but its Text can still hold an
    ''' incomplete entry when the user leaves positions blank.
    ''' </summary>
    Friend WithEvents msk_dat_faturasaati As System.Windows.Forms.MaskedTextBox
    Friend WithEvents btnfaturatarihsec As System.Windows.Forms.Button
    Friend WithEvents msk_dat_faturatarihi As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txt_mny_toplamiskonto As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txt_mny_toplamkdvtutari As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txt_mny_toplamaratoplam As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txt_mny_geneltoplam As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txt_int_siparis_id As System.Windows.Forms.TextBox
    Friend WithEvents ddl_int_parabirimi_id As System.Windows.Forms.ComboBox
    Friend WithEvents stok_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents teklifdetay_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents teklifbaslik_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stokkodu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stokadi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents miktar As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents birim As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents birim_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents birimfiyat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents parabirimi_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents parabirimi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tlbirimfiyat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tutar As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents indirim As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents indirimtutari As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Kdv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents kdvtutari As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents geneltutar As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lbldoviz As System.Windows.Forms.Label

    ''' <summary>
    ''' In a VB Dim list with one trailing As clause every name gets that type, so all seven are
    ''' DataTable; Dim at class level makes them Private fields that start as Nothing.
    ''' </summary>
    Dim _mainTable, _orderDetailTable, dtmalzeme, dtmalzemehareketdetay, dtcari, dtfisdetay, dtfaturabaslik As DataTable
    Dim _quoteDetailRow, _orderDetailRow, drmalzeme, drstokfisdetay, drstokfisbaslik, drcari, drhareket As DataRow
    Dim drmalzemehareket, drmalzemehareketdetay, drfisdetay, drfaturabaslik As DataRow
    Dim girissaat, islemtarihim, _warningText, sql, sqlmalzeme, sqlcari, sqlmalzemehareketdetay As String
    ''' <summary>
    ''' Integer fields start at 0 and the Decimal fields below at 0D, so a value read before
    ''' assignment is zero rather than Nothing.
    ''' </summary>
    Dim taksitsayisi, malzememiktar, malzemeid, cariid, _memberId, malzemehareketid, malzemehareketdetayid, _comboValue, faturano As Integer
    Dim birimfiyati, tutari, toplamtutar As Decimal
    Dim odemetarih As Date
    ''' <summary>
    ''' Public, unlike the surrounding Dim fields, so code outside the class can set these two rates
    ''' on the form instance.
    ''' </summary>
    Public dolarkuru, eurokuru As Decimal
    ''' <summary>
    ''' Held as fields so each child form reference stays reachable after the handler that creates
    ''' it returns.
    ''' </summary>
    Dim childForm As StockEntryListForm
    Dim childForm1 As CustomerListForm
    Dim childForm3 As WarehouseTableForm
    Dim childForm4 As UnitForm
End Class
