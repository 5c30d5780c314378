Partial Public Class RetailInvoiceForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private Operations As New operator1
    Private _database As New veritabani
    Private DisplayMode As Integer = 1
    ''' <summary>
    ''' Starts at -1, meaning no invoice is selected yet.
    ''' </summary>
    Private faturaid As Integer = -1
    Private str As String = "%"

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
            ' Kept in Finally so the base form still releases its resources even if disposing the
            ' component list throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
