<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DateTimeForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.secim = New System.Windows.Forms.Label()
        Me.secim.Location = New System.Drawing.Point(10, 10)
        Me.secim.Name = "secim"
        Me.secim.Visible = False
        Me.Controls.Add(Me.secim)
        Me.ClientSize = New System.Drawing.Size(600, 400)
        Me.Name = "DateTimeForm"
        Me.Text = "Tarih Seç"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents secim As Label
End Class
