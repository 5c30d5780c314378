<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomerListForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtara = New System.Windows.Forms.TextBox()
        Me.dgv_view_cari = New System.Windows.Forms.DataGridView()
        Me.cari_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.carikodu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cariadi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.secim = New System.Windows.Forms.Label()
        CType(Me.dgv_view_cari, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtara
        '
        Me.txtara.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtara.Location = New System.Drawing.Point(130, 5)
        Me.txtara.Name = "txtara"
        Me.txtara.Size = New System.Drawing.Size(300, 20)
        Me.txtara.TabIndex = 0
        '
        'dgv_view_cari
        '
        Me.dgv_view_cari.AllowUserToAddRows = False
        Me.dgv_view_cari.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgv_view_cari.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv_view_cari.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_view_cari.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cari_id, Me.carikodu, Me.cariadi})
        Me.dgv_view_cari.Location = New System.Drawing.Point(4, 31)
        Me.dgv_view_cari.Name = "dgv_view_cari"
        Me.dgv_view_cari.ReadOnly = True
        Me.dgv_view_cari.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_view_cari.Size = New System.Drawing.Size(592, 365)
        Me.dgv_view_cari.TabIndex = 1
        '
        'cari_id
        '
        Me.cari_id.DataPropertyName = "cari_id"
        Me.cari_id.HeaderText = "cari_id"
        Me.cari_id.Name = "cari_id"
        Me.cari_id.Visible = False
        '
        'carikodu
        '
        Me.carikodu.DataPropertyName = "carikodu"
        Me.carikodu.HeaderText = "Cari Kodu"
        Me.carikodu.Name = "carikodu"
        '
        'cariadi
        '
        Me.cariadi.DataPropertyName = "cariadi"
        Me.cariadi.HeaderText = "Cari Adı"
        Me.cariadi.Name = "cariadi"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(113, 13)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "Cari Kodu/Adı Arama:"
        '
        'secim
        '
        Me.secim.AutoSize = True
        Me.secim.Location = New System.Drawing.Point(440, 8)
        Me.secim.Name = "secim"
        Me.secim.Size = New System.Drawing.Size(33, 13)
        Me.secim.TabIndex = 3
        Me.secim.Text = "menu"
        Me.secim.Visible = False
        '
        'CustomerListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(600, 400)
        Me.Controls.Add(Me.secim)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.dgv_view_cari)
        Me.Controls.Add(Me.txtara)
        Me.Name = "CustomerListForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cari Liste"
        CType(Me.dgv_view_cari, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtara As System.Windows.Forms.TextBox
    Friend WithEvents dgv_view_cari As System.Windows.Forms.DataGridView
    Friend WithEvents cari_id As DataGridViewTextBoxColumn
    Friend WithEvents carikodu As DataGridViewTextBoxColumn
    Friend WithEvents cariadi As DataGridViewTextBoxColumn
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents secim As System.Windows.Forms.Label
End Class
