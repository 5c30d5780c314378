Imports FastReport
Imports System.Data.OleDb
Partial Public Class StockExitForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim _operationLogic As New operator1
    Dim _database As New veritabani
    Dim _mode As Integer = 1
    Private str As String = "%"
    Private fisid As Integer = -1

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose, never from the finalizer, and
            ' the field may be Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally lets the base form release its resources even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
