Imports System.Data.SqlClient
Imports FastReport
Imports System.Management
Partial Public Class StockEntryForm
    Inherits Form

    'Required by the Windows Form Designer

    Dim _operations As New operator1
    Dim _database As New veritabani
    Dim FisRowCounter As Integer = 1
    Dim str As String = "%"
    Dim fisid As Integer = -1

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Skipped during finalization, where managed objects must not be touched, and when
            ' components is Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' In Finally so the base form is still disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
