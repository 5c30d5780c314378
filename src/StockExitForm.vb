' Declares the controls and form-level state of a Windows Forms stock-exit form, with no methods
' of its own. The header inputs, the line-item grid with its columns, and the working fields are
' shared by every part of this partial class. With Option Strict Off, late binding and implicit
' narrowing conversions compile here, so text-to-number casts can fail only at run time.
Option Strict Off
Imports System.Data.SqlClient
Imports System.IO.StringWriter
Imports System.Object
Imports System.Data
Imports System.Windows.Forms.MessageBox
Imports System.Math

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class StockExitForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Friend WithEvents fields let handlers attach through Handles clauses; assigning a new
    ''' control to one of these fields moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ddl_int_fisislemturu_id As System.Windows.Forms.ComboBox
    Friend WithEvents txt_nva_fisno As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents msk_dat_fistarihi As System.Windows.Forms.MaskedTextBox
    Friend WithEvents btnfaturatarihsec As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ddl_int_depocikis_id As System.Windows.Forms.ComboBox
    Friend WithEvents txt_nva_aciklama As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txt_mny_toplamtutar As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txt_int_toplammiktar As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents btndepo As System.Windows.Forms.Button
    Friend WithEvents ddl_int_parabirimi_id As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Every column below is a text box column, so cell values arrive as objects and must be
    ''' converted before any arithmetic.
    ''' </summary>
    Friend WithEvents dgv_tbl_stokhareket As System.Windows.Forms.DataGridView
    Friend WithEvents stok_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stokhareket_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fatura_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fis_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stokkodu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stokadi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents miktar As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents birim As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents birim_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents birimfiyat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents parabirimi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents parabirimi_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UnitPriceTlColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tutar As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents indirim As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents indirimtutari As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents VatRateColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents kdvtutari As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents geneltutar As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lbldoviz As System.Windows.Forms.Label

    ''' <summary>
    ''' Class-level Dim is Private, so these tables and rows are shared by all methods of this
    ''' partial class. They hold Nothing until some code assigns them.
    ''' </summary>
    Dim _stockTable As DataTable
    Dim dtcari As DataTable
    Dim _stockRow As DataRow
    Dim drcari As DataRow
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string.
    ''' </summary>
    Dim girissaat, islemtarihim As String
    Dim _warningText As String
    Dim sql As String
    ''' <summary>
    ''' Integer fields start at 0, so a 0 can mean either never set or a real zero.
    ''' </summary>
    Dim taksitsayisi, stokmiktar, stokid, cariid As Integer
    Dim _dropdownValue As Integer
    Dim fisno As Integer
    Dim birimfiyati, tutari, toplamtutar As Decimal
    ''' <summary>
    ''' Defaults to DateTime.MinValue until assigned.
    ''' </summary>
    Dim odemetarih As DateTime
    ''' <summary>
    ''' Public so code outside the form can set these rates. Each stays 0 until some code assigns
    ''' it.
    ''' </summary>
    Public dolarkuru As Decimal
    Public eurokuru As Decimal
    ''' <summary>
    ''' Each child-form reference is Nothing until an instance is created and assigned.
    ''' </summary>
    Dim childForm As StockEntryListForm
    Dim childForm1 As CustomerListForm
    Dim childForm3 As WarehouseTableForm
    Dim childForm4 As UnitForm
    ''' <summary>
    ''' Defaults to False.
    ''' </summary>
    Private _dBNull As Boolean

End Class
