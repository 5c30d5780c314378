Partial Public Class frmhrkiadesatistan
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim _operatorInstance As New operator1
    Dim _database As New veritabani
    Dim _displayMode As Integer = 1
    ''' <summary>
    ''' Starts at -1 until an invoice identifier is assigned.
    ''' </summary>
    Dim faturaid As Integer = -1
    Dim str As String = "%"

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is still disposed even if disposing the
        ' component list throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
