' Sets up the form's fields and constructor, which builds the controls through
' InitializeComponent, and its disposal, which frees the designer's component list before the base
' form cleans up.
Imports System
Imports System.Data.SqlClient
Imports FastReport.Export
Imports System.Windows.Forms

Partial Public Class frmhrkiadealistan
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim _operations As New operator1
    Dim _database As New veritabani
    Dim _mode As Integer = 1

    Dim faturaid As Integer = -1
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
            ' This sits in Finally so the base form is still disposed even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
