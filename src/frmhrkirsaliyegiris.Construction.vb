Partial Public Class frmhrkirsaliyegiris
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim _operations As New operator1
    Dim _database As New veritabani

    Dim _currentMode As Integer = 1
    Dim str As String = "%"
    Dim fisid As Integer = -1

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on explicit disposal, never from a finalizer, and only
            ' if the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally ensures the base form still disposes even if releasing the component list
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
