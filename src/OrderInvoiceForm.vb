' Keeps the invoice form's shared state as class-level fields: data tables with their current
' rows, SQL text, record ids, counts, amounts, exchange rates and child form references.
Imports System.Data.SqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OrderInvoiceForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' DataTable and DataRow fields start as Nothing, so each must be assigned before any member is
    ''' read.
    ''' </summary>
    Dim _productTable As DataTable
    Dim _orderDetailTable As DataTable
    Dim dtmalzeme As DataTable
    Dim dtmalzemehareketdetay As DataTable
    Dim dtcari As DataTable
    Dim dtfisdetay As DataTable
    Dim dtfaturabaslik As DataTable

    Dim _currentRow As DataRow
    Dim _orderDetailRow As DataRow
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
    Dim _warningMessage As String

    ''' <summary>
    ''' SQL text lives at class scope, so a string built in one method stays available to later ones
    ''' until overwritten.
    ''' </summary>
    Dim sql As String
    Dim sqlmalzeme As String
    Dim sqlcari As String
    Dim sqlmalzemehareketdetay As String


    ''' <summary>
    ''' Integer and Decimal fields start at zero, so an unset id or amount reads as 0 rather than
    ''' Nothing.
    ''' </summary>
    Dim taksitsayisi As Integer
    Dim malzememiktar As Integer
    Dim malzemeid As Integer

    Dim cariid As Integer
    Dim _memberId As Integer
    Dim malzemehareketid As Integer
    Dim malzemehareketdetayid As Integer
    Dim _selectedValue As Integer
    Dim faturano As Integer
    Dim birimfiyati As Decimal
    Dim tutari As Decimal 'toplam tutar 
    Dim toplamtutar As Decimal

    Dim odemetarih As Date

    ''' <summary>
    ''' Unlike the Dim fields, which are private, these are Public, so code outside this class can
    ''' read or set the rates directly.
    ''' </summary>
    Public dolarkuru As Decimal
    Public eurokuru As Decimal

    ''' <summary>
    ''' Each field holds at most one instance of its form type and is Nothing until assigned.
    ''' </summary>
    Private childForm As StockEntryListForm
    Private childForm1 As CustomerListForm
    Private childForm3 As WarehouseTableForm
    Private childForm4 As UnitForm

End Class
