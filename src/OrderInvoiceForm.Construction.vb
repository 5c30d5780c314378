Partial Public Class OrderInvoiceForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim _currentOperator As New operator1
    Dim _database As New veritabani
    Dim _currentPage As Integer = 1
    ''' <summary>
    ''' Minus one means no invoice is selected yet.
    ''' </summary>
    Dim faturaid As Integer = -1
    ''' <summary>
    ''' Starts as the match-all wildcard, so searches list every invoice until a filter is entered.
    ''' </summary>
    Dim str As String = "%"



    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sits in Finally so the base form is still disposed even if disposing components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
