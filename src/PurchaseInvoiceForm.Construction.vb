Imports FastReport

Partial Public Class PurchaseInvoiceForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim _operations As New operator1
    Dim _database As New veritabani
    Dim ItemCounter As Integer = 1
    Dim faturaid As Integer = -1
    Dim str As String = "%"

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components is Nothing when the designer created no components, so it is checked
            ' before disposing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Called in Finally so the base form is still disposed even if disposing the component
            ' list throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
