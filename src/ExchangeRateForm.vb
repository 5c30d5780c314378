' Declares the state of a Windows Forms form class: WithEvents controls, including a grid with
' nineteen text-box columns, plus form-wide tables, rows, strings, counters and decimals shared by
' its members. Nothing here runs by itself; fields stay Nothing, zero or empty until assigned,
' except _operations and _database, created with each instance. Importing System.Convert lets its
' methods be called unqualified, such as ToDecimal(x).
Imports System.Convert
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ExchangeRateForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the form's components container and stays Nothing until assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach handlers to these controls; until assigned they are
    ''' Nothing, so using one earlier throws NullReferenceException.
    ''' </summary>
    Friend WithEvents txt_int_toplammiktar As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents txt_nva_aciklama As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents lbluyari As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents dgv_tbl_stokhareket As DataGridView
    Friend WithEvents txt_mny_geneltoplam As TextBox
    Friend WithEvents Label32 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents txt_mny_toplamiskonto As TextBox
    Friend WithEvents pnl_tbl_malzemehareket As Panel
    Friend WithEvents txt_int_siparis_id As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents btnirsaliye As Button
    Friend WithEvents Label29 As Label
    Friend WithEvents txt_int_irsaliye_id As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents ddl_int_parabirimi_id As ComboBox
    ''' <summary>
    ''' Column objects exist apart from any grid and only show once added to a DataGridView's
    ''' Columns.
    ''' </summary>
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
    Friend WithEvents Kdv As DataGridViewTextBoxColumn
    Friend WithEvents VatAmountColumn As DataGridViewTextBoxColumn
    Friend WithEvents geneltutar As DataGridViewTextBoxColumn
    Friend WithEvents lbldoviz As Label

    ''' <summary>
    ''' New in the declaration gives each form instance its own objects before its constructor body
    ''' runs.
    ''' </summary>
    Dim _operations As New operator1
    Dim _database As New veritabani
    ''' <summary>
    ''' Class-level Dim makes these Private; each DataTable is Nothing until filled.
    ''' </summary>
    Dim _orderDetailTable, _secondTable, dtmalzeme, dtmalzemehareketdetay, dtcari, dtfisdetay, dtfaturabaslik As DataTable

    Dim _currentRow, _movementRow, drmalzeme, drstokfisdetay, drstokfisbaslik, drcari, drhareket, drmalzemehareket, drmalzemehareketdetay As DataRow
    Dim drfisdetay, drfaturabaslik As DataRow
    Dim girissaat, islemtarihim, uyari As String
    Dim sql, sqlmalzeme, sqlcari, sqlmalzemehareketdetay As String
    ''' <summary>
    ''' Int32 fields start at 0 until assigned.
    ''' </summary>
    Dim taksitsayisi, malzememiktar, malzemeid, cariid, uyeid, malzemehareketid, malzemehareketdetayid, ddl_deg, faturano As Int32
    Dim birimfiyati, tutari, toplamtutar As Decimal
    Dim ViewMode, faturaid As Int32
    Dim str As String
    ''' <summary>
    ''' Starts at the Date type's default value until set.
    ''' </summary>
    Dim odemetarih As Date
    ''' <summary>
    ''' Public, so other objects holding this form can read or set these rates; both default to 0.
    ''' </summary>
    Public dolarkuru As Decimal
    Public eurokuru As Decimal
    ''' <summary>
    ''' References to other forms, Nothing until assigned.
    ''' </summary>
    Private childForm As StockEntryListForm
    Private childForm1 As CustomerListForm
    Private childForm3 As WarehouseTableForm
    Private childForm4 As UnitForm
End Class
