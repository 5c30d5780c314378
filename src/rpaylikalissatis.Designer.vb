<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rpaylikalissatis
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_int_stok_id = New System.Windows.Forms.TextBox()
        Me.btnmalzemekartiac = New System.Windows.Forms.Button()
        Me.dgv_aylikalissatis = New System.Windows.Forms.DataGridView()
        Me.ay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.alismiktar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.alistutar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.satismiktar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.satistutar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgv_aylikalissatis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Stok:"
        '
        'txt_int_stok_id
        '
        Me.txt_int_stok_id.Enabled = False
        Me.txt_int_stok_id.Location = New System.Drawing.Point(60, 12)
        Me.txt_int_stok_id.Name = "txt_int_stok_id"
        Me.txt_int_stok_id.ReadOnly = True
        Me.txt_int_stok_id.Size = New System.Drawing.Size(60, 20)
        Me.txt_int_stok_id.TabIndex = 1
        '
        'btnmalzemekartiac
        '
        Me.btnmalzemekartiac.Location = New System.Drawing.Point(126, 10)
        Me.btnmalzemekartiac.Name = "btnmalzemekartiac"
        Me.btnmalzemekartiac.Size = New System.Drawing.Size(77, 23)
        Me.btnmalzemekartiac.TabIndex = 2
        Me.btnmalzemekartiac.Text = "Stok Seç"
        Me.btnmalzemekartiac.UseVisualStyleBackColor = True
        '
        'dgv_aylikalissatis
        '
        Me.dgv_aylikalissatis.AllowUserToAddRows = False
        Me.dgv_aylikalissatis.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgv_aylikalissatis.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv_aylikalissatis.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_aylikalissatis.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ay, Me.alismiktar, Me.alistutar, Me.satismiktar, Me.satistutar})
        Me.dgv_aylikalissatis.Location = New System.Drawing.Point(12, 45)
        Me.dgv_aylikalissatis.Name = "dgv_aylikalissatis"
        Me.dgv_aylikalissatis.ReadOnly = True
        Me.dgv_aylikalissatis.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_aylikalissatis.Size = New System.Drawing.Size(760, 340)
        Me.dgv_aylikalissatis.TabIndex = 3
        '
        'ay
        '
        Me.ay.DataPropertyName = "ay"
        Me.ay.HeaderText = "Ay"
        Me.ay.Name = "ay"
        Me.ay.ReadOnly = True
        '
        'alismiktar
        '
        Me.alismiktar.DataPropertyName = "alismiktar"
        Me.alismiktar.HeaderText = "Alış Miktarı"
        Me.alismiktar.Name = "alismiktar"
        Me.alismiktar.ReadOnly = True
        '
        'alistutar
        '
        Me.alistutar.DataPropertyName = "alistutar"
        Me.alistutar.DefaultCellStyle.Format = "N2"
        Me.alistutar.HeaderText = "Alış Tutarı"
        Me.alistutar.Name = "alistutar"
        Me.alistutar.ReadOnly = True
        '
        'satismiktar
        '
        Me.satismiktar.DataPropertyName = "satismiktar"
        Me.satismiktar.HeaderText = "Satış Miktarı"
        Me.satismiktar.Name = "satismiktar"
        Me.satismiktar.ReadOnly = True
        '
        'satistutar
        '
        Me.satistutar.DataPropertyName = "satistutar"
        Me.satistutar.DefaultCellStyle.Format = "N2"
        Me.satistutar.HeaderText = "Satış Tutarı"
        Me.satistutar.Name = "satistutar"
        Me.satistutar.ReadOnly = True
        '
        'rpaylikalissatis
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(784, 397)
        Me.Controls.Add(Me.dgv_aylikalissatis)
        Me.Controls.Add(Me.btnmalzemekartiac)
        Me.Controls.Add(Me.txt_int_stok_id)
        Me.Controls.Add(Me.Label1)
        Me.Name = "rpaylikalissatis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Aylık Alış Satış Raporu"
        CType(Me.dgv_aylikalissatis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents txt_int_stok_id As TextBox
    Friend WithEvents btnmalzemekartiac As Button
    Friend WithEvents dgv_aylikalissatis As DataGridView
    Friend WithEvents ay As DataGridViewTextBoxColumn
    Friend WithEvents alismiktar As DataGridViewTextBoxColumn
    Friend WithEvents alistutar As DataGridViewTextBoxColumn
    Friend WithEvents satismiktar As DataGridViewTextBoxColumn
    Friend WithEvents satistutar As DataGridViewTextBoxColumn
End Class
