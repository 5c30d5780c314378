<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class rpmaliyetlistesi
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_mny_ortalamamaliyet = New System.Windows.Forms.TextBox()
        Me.dgv_tbl_stokhareket = New System.Windows.Forms.DataGridView()
        Me.tarih = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.belgeno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.miktar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tlbirimfiyat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tutar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgv_tbl_stokhareket, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(230, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Ortalama Maliyet:"
        '
        'txt_mny_ortalamamaliyet
        '
        Me.txt_mny_ortalamamaliyet.Location = New System.Drawing.Point(330, 12)
        Me.txt_mny_ortalamamaliyet.Name = "txt_mny_ortalamamaliyet"
        Me.txt_mny_ortalamamaliyet.ReadOnly = True
        Me.txt_mny_ortalamamaliyet.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_ortalamamaliyet.TabIndex = 5
        '
        'dgv_tbl_stokhareket
        '
        Me.dgv_tbl_stokhareket.AllowUserToAddRows = False
        Me.dgv_tbl_stokhareket.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgv_tbl_stokhareket.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv_tbl_stokhareket.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_tbl_stokhareket.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.tarih, Me.belgeno, Me.miktar, Me.tlbirimfiyat, Me.tutar})
        Me.dgv_tbl_stokhareket.Location = New System.Drawing.Point(12, 45)
        Me.dgv_tbl_stokhareket.Name = "dgv_tbl_stokhareket"
        Me.dgv_tbl_stokhareket.ReadOnly = True
        Me.dgv_tbl_stokhareket.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_tbl_stokhareket.Size = New System.Drawing.Size(760, 340)
        Me.dgv_tbl_stokhareket.TabIndex = 3
        '
        'tarih
        '
        Me.tarih.DataPropertyName = "tarih"
        Me.tarih.DefaultCellStyle.Format = "d"
        Me.tarih.HeaderText = "Tarih"
        Me.tarih.Name = "tarih"
        Me.tarih.ReadOnly = True
        '
        'belgeno
        '
        Me.belgeno.DataPropertyName = "belgeno"
        Me.belgeno.HeaderText = "Belge No"
        Me.belgeno.Name = "belgeno"
        Me.belgeno.ReadOnly = True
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
        'tutar
        '
        Me.tutar.DataPropertyName = "tutar"
        Me.tutar.DefaultCellStyle.Format = "N2"
        Me.tutar.HeaderText = "Tutar"
        Me.tutar.Name = "tutar"
        Me.tutar.ReadOnly = True
        '
        'rpmaliyetlistesi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(784, 397)
        Me.Controls.Add(Me.dgv_tbl_stokhareket)
        Me.Controls.Add(Me.txt_mny_ortalamamaliyet)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnmalzemekartiac)
        Me.Controls.Add(Me.txt_int_stok_id)
        Me.Controls.Add(Me.Label1)
        Me.Name = "rpmaliyetlistesi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Maliyet Listesi"
        CType(Me.dgv_tbl_stokhareket, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents txt_int_stok_id As TextBox
    Friend WithEvents btnmalzemekartiac As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents txt_mny_ortalamamaliyet As TextBox
    Friend WithEvents dgv_tbl_stokhareket As DataGridView
    Friend WithEvents tarih As DataGridViewTextBoxColumn
    Friend WithEvents belgeno As DataGridViewTextBoxColumn
    Friend WithEvents miktar As DataGridViewTextBoxColumn
    Friend WithEvents tlbirimfiyat As DataGridViewTextBoxColumn
    Friend WithEvents tutar As DataGridViewTextBoxColumn
End Class
