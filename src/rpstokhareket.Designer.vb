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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_int_stok_id = New System.Windows.Forms.TextBox()
        Me.btnmalzemekartiac = New System.Windows.Forms.Button()
        Me.dgv_view_stokhareket = New System.Windows.Forms.DataGridView()
        Me.tarih = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.belge = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.belgeno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.hareket = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.depoadi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.miktar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tlbirimfiyat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgv_view_stokhareket, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'dgv_view_stokhareket
        '
        Me.dgv_view_stokhareket.AllowUserToAddRows = False
        Me.dgv_view_stokhareket.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgv_view_stokhareket.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv_view_stokhareket.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_view_stokhareket.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.tarih, Me.belge, Me.belgeno, Me.hareket, Me.depoadi, Me.miktar, Me.tlbirimfiyat})
        Me.dgv_view_stokhareket.Location = New System.Drawing.Point(12, 45)
        Me.dgv_view_stokhareket.Name = "dgv_view_stokhareket"
        Me.dgv_view_stokhareket.ReadOnly = True
        Me.dgv_view_stokhareket.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_view_stokhareket.Size = New System.Drawing.Size(760, 340)
        Me.dgv_view_stokhareket.TabIndex = 3
        '
        'tarih
        '
        Me.tarih.DataPropertyName = "tarih"
        Me.tarih.DefaultCellStyle.Format = "d"
        Me.tarih.HeaderText = "Tarih"
        Me.tarih.Name = "tarih"
        Me.tarih.ReadOnly = True
        '
        'belge
        '
        Me.belge.DataPropertyName = "belge"
        Me.belge.HeaderText = "Belge"
        Me.belge.Name = "belge"
        Me.belge.ReadOnly = True
        '
        'belgeno
        '
        Me.belgeno.DataPropertyName = "belgeno"
        Me.belgeno.HeaderText = "Belge No"
        Me.belgeno.Name = "belgeno"
        Me.belgeno.ReadOnly = True
        '
        'hareket
        '
        Me.hareket.DataPropertyName = "hareket"
        Me.hareket.HeaderText = "Hareket"
        Me.hareket.Name = "hareket"
        Me.hareket.ReadOnly = True
        '
        'depoadi
        '
        Me.depoadi.DataPropertyName = "depoadi"
        Me.depoadi.HeaderText = "Depo"
        Me.depoadi.Name = "depoadi"
        Me.depoadi.ReadOnly = True
        '
        'miktar
        '
        Me.miktar.DataPropertyName = "miktar"
        Me.miktar.HeaderText = "Miktar"
        Me.miktar.Name = "miktar"
        Me.miktar.ReadOnly = True
        '
        'tlbirimfiyat
        '
        Me.tlbirimfiyat.DataPropertyName = "tlbirimfiyat"
        Me.tlbirimfiyat.DefaultCellStyle.Format = "N2"
        Me.tlbirimfiyat.HeaderText = "TL Birim Fiyat"
        Me.tlbirimfiyat.Name = "tlbirimfiyat"
        Me.tlbirimfiyat.ReadOnly = True
        '
        'rpstokhareket
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(784, 397)
        Me.Controls.Add(Me.dgv_view_stokhareket)
        Me.Controls.Add(Me.btnmalzemekartiac)
        Me.Controls.Add(Me.txt_int_stok_id)
        Me.Controls.Add(Me.Label1)
        Me.Name = "rpstokhareket"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stok Hareket Raporu"
        CType(Me.dgv_view_stokhareket, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents txt_int_stok_id As TextBox
    Friend WithEvents btnmalzemekartiac As Button
    Friend WithEvents dgv_view_stokhareket As DataGridView
    Friend WithEvents tarih As DataGridViewTextBoxColumn
    Friend WithEvents belge As DataGridViewTextBoxColumn
    Friend WithEvents belgeno As DataGridViewTextBoxColumn
    Friend WithEvents hareket As DataGridViewTextBoxColumn
    Friend WithEvents depoadi As DataGridViewTextBoxColumn
    Friend WithEvents miktar As DataGridViewTextBoxColumn
    Friend WithEvents tlbirimfiyat As DataGridViewTextBoxColumn
End Class
