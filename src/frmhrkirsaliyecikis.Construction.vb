Imports System.Data.SqlClient
Imports System.Data.OleDb


Partial Public Class frmhrkirsaliyecikis
    Inherits System.Windows.Forms.Form

    Public Sub New()


        ' Bu çağrı Windows Form Tasarımcısı için gereklidir.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when the designer adds no components, so it is checked
            ' before use.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is still released even when disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

    Private Operations As New operator1()
    Private _database As New veritabani
    Private _mode As Integer = 1
    Private str As String = "%"
    Private fisid As Integer = -1

End Class
