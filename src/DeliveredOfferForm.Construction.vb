' Sets up the form's starting field values and constructor, and frees its designer components when
' the form is disposed.
Imports System.Drawing.Printing
Imports FastReport
Imports FastReport.Data
Imports FastReport.Export.Pdf
Imports System.Management
Imports FastReport.Utils
Imports System.Data.SqlClient

Partial Public Class DeliveredOfferForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim _operatorHelper As New operator1
    Dim _database As New veritabani
    Dim _mode As Integer = 1
    Dim faturaid As Integer = -1
    Dim str As String = "%"

    ''' <summary>
    ''' InitializeComponent creates the designer controls, so any code that touches them must run
    ''' after it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are freed only on explicit disposal, and the check skips forms whose
            ' component list was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The Finally block makes the base form's disposal run even if freeing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
