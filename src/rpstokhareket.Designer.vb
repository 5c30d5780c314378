<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rpstokhareket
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
        Me.txt_int_stok_id = New System.Windows.Forms.TextBox()
        Me.txt_int_stok_id.Location = New System.Drawing.Point(10, 10)
        Me.txt_int_stok_id.Name = "txt_int_stok_id"
        Me.Controls.Add(Me.txt_int_stok_id)
        Me.ClientSize = New System.Drawing.Size(600, 400)
        Me.Name = "rpstokhareket"
        Me.Text = "Stok Hareket Raporu"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents txt_int_stok_id As TextBox
End Class
