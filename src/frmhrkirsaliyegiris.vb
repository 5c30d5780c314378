' Declares the state of one part of a designer-generated partial Windows Forms form: its controls,
' a grid with nineteen text box columns, and form-level fields that every member of the class
' shares for the life of the form instance. The controls are Friend WithEvents, so Handles clauses
' in the class bind to them, and code in the same assembly can reach them.
Imports System.Data
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmhrkirsaliyegiris
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Reassigning a WithEvents field moves any Handles-bound handlers from the old control to the
    ''' new one.
    ''' </summary>
    Friend WithEvents txt_int_irsaliye_id As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ddl_int_fisislemturu_id As System.Windows.Forms.ComboBox
    Friend WithEvents txt_nva_fisno As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A MaskedTextBox holds its value as text, so a date must be parsed out of Text before it is
    ''' used as a Date.
    ''' </summary>
    Friend WithEvents msk_dat_fistarihi As System.Windows.Forms.MaskedTextBox
    Friend WithEvents btnfaturatarihsec As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ddl_int_depogiris_id As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_int_siparis_id As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btndepo As System.Windows.Forms.Button
    Friend WithEvents btnvadetarihi As System.Windows.Forms.Button
    Friend WithEvents msk_dat_vadetarihi As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents ddl_int_parabirimi_id As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' The column fields below let code address grid columns by field rather than by index or name
    ''' string.
    ''' </summary>
    Friend WithEvents dgv_tbl_stokhareket As System.Windows.Forms.DataGridView
    Friend WithEvents lbldoviz As System.Windows.Forms.Label
    Friend WithEvents stok_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fatura_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents irsaliye_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stokhareket_id As System.Windows.Forms.DataGridViewTextBoxColumn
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

    ''' <summary>
    ''' The DataTable and DataRow fields are Nothing until assigned, so reading them first throws
    ''' NullReferenceException.
    ''' </summary>
    Dim _itemTable As DataTable
    Dim dtcari As DataTable
    Dim dtmalzemem As DataTable
    Dim _itemRow As DataRow
    Dim drcari As DataRow
    Dim drmalzemem As DataRow

    ''' <summary>
    ''' The String fields start as Nothing, not an empty string.
    ''' </summary>
    Dim girissaat As String
    Dim islemtarihim As String
    Dim _warningText As String
    Dim sql As String
    ''' <summary>
    ''' The Integer fields start at 0 and hold at most 2,147,483,647; arithmetic past that raises
    ''' OverflowException.
    ''' </summary>
    Dim taksitsayisi As Integer
    Dim stokmiktar As Integer
    Dim stokid As Integer
    Dim cariid As Integer
    Dim _dropdownValue As Integer

    Dim fisno As Integer
    ''' <summary>
    ''' Decimal stores base-10 values exactly, so 0.1D + 0.2D equals 0.3D, which Double does not
    ''' give.
    ''' </summary>
    Dim birimfiyati As Decimal
    Dim tutari As Decimal

    Dim toplamtutar As Decimal
    ''' <summary>
    ''' An unassigned Date holds #1/1/0001#.
    ''' </summary>
    Dim odemetarih As Date

    ''' <summary>
    ''' Public, so any code holding this form instance can read or set these values directly; both
    ''' start at 0.
    ''' </summary>
    Public dolarkuru As Decimal
    Public eurokuru As Decimal

    ''' <summary>
    ''' Each reference is Nothing until a form is created and stored in it.
    ''' </summary>
    Dim childForm As StockEntryListForm
    Dim childForm1 As CustomerListForm
    Dim childForm3 As WarehouseTableForm
    Dim childForm4 As UnitForm

    ''' <summary>
    ''' Starts as False.
    ''' </summary>
    Dim _dBNull As Boolean
End Class
