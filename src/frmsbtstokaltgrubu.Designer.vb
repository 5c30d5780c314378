<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmsbtstokaltgrubu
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ddl_int_stokgrubu_id = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_nva_stokgrubu = New System.Windows.Forms.TextBox()
        Me.btnkaydet = New System.Windows.Forms.Button()
        Me.btnguncelle = New System.Windows.Forms.Button()
        Me.btnsil = New System.Windows.Forms.Button()
        Me.dgv_sbt_stokgrubu = New System.Windows.Forms.DataGridView()
        Me.stokgrubu_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stokgrubu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lbluyari = New System.Windows.Forms.Label()
        CType(Me.dgv_sbt_stokgrubu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Stok Grubu:"
        '
        'ddl_int_stokgrubu_id
        '
        Me.ddl_int_stokgrubu_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ddl_int_stokgrubu_id.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddl_int_stokgrubu_id.Location = New System.Drawing.Point(90, 12)
        Me.ddl_int_stokgrubu_id.Name = "ddl_int_stokgrubu_id"
        Me.ddl_int_stokgrubu_id.Size = New System.Drawing.Size(200, 21)
        Me.ddl_int_stokgrubu_id.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Stok Alt Grubu:"
        '
        'txt_nva_stokgrubu
        '
        Me.txt_nva_stokgrubu.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_stokgrubu.Location = New System.Drawing.Point(90, 40)
        Me.txt_nva_stokgrubu.Name = "txt_nva_stokgrubu"
        Me.txt_nva_stokgrubu.Size = New System.Drawing.Size(200, 20)
        Me.txt_nva_stokgrubu.TabIndex = 1
        '
        'btnkaydet
        '
        Me.btnkaydet.Location = New System.Drawing.Point(90, 68)
        Me.btnkaydet.Name = "btnkaydet"
        Me.btnkaydet.Size = New System.Drawing.Size(64, 25)
        Me.btnkaydet.TabIndex = 2
        Me.btnkaydet.Text = "Kaydet"
        Me.btnkaydet.UseVisualStyleBackColor = True
        '
        'btnguncelle
        '
        Me.btnguncelle.Location = New System.Drawing.Point(158, 68)
        Me.btnguncelle.Name = "btnguncelle"
        Me.btnguncelle.Size = New System.Drawing.Size(64, 25)
        Me.btnguncelle.TabIndex = 3
        Me.btnguncelle.Text = "Güncelle"
        Me.btnguncelle.UseVisualStyleBackColor = True
        '
        'btnsil
        '
        Me.btnsil.Location = New System.Drawing.Point(226, 68)
        Me.btnsil.Name = "btnsil"
        Me.btnsil.Size = New System.Drawing.Size(64, 25)
        Me.btnsil.TabIndex = 4
        Me.btnsil.Text = "Sil"
        Me.btnsil.UseVisualStyleBackColor = True
        '
        'dgv_sbt_stokgrubu
        '
        Me.dgv_sbt_stokgrubu.AllowUserToAddRows = False
        Me.dgv_sbt_stokgrubu.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgv_sbt_stokgrubu.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv_sbt_stokgrubu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_sbt_stokgrubu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.stokgrubu_id, Me.stokgrubu})
        Me.dgv_sbt_stokgrubu.Location = New System.Drawing.Point(12, 100)
        Me.dgv_sbt_stokgrubu.Name = "dgv_sbt_stokgrubu"
        Me.dgv_sbt_stokgrubu.ReadOnly = True
        Me.dgv_sbt_stokgrubu.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_sbt_stokgrubu.Size = New System.Drawing.Size(300, 250)
        Me.dgv_sbt_stokgrubu.TabIndex = 5
        '
        'stokgrubu_id
        '
        Me.stokgrubu_id.DataPropertyName = "stokgrubu_id"
        Me.stokgrubu_id.HeaderText = "stokgrubu_id"
        Me.stokgrubu_id.Name = "stokgrubu_id"
        Me.stokgrubu_id.Visible = False
        '
        'stokgrubu
        '
        Me.stokgrubu.DataPropertyName = "stokgrubu"
        Me.stokgrubu.HeaderText = "Stok Alt Grubu"
        Me.stokgrubu.Name = "stokgrubu"
        '
        'lbluyari
        '
        Me.lbluyari.AutoSize = True
        Me.lbluyari.Location = New System.Drawing.Point(12, 355)
        Me.lbluyari.Name = "lbluyari"
        Me.lbluyari.Size = New System.Drawing.Size(0, 13)
        Me.lbluyari.TabIndex = 6
        '
        'frmsbtstokaltgrubu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(324, 375)
        Me.Controls.Add(Me.lbluyari)
        Me.Controls.Add(Me.dgv_sbt_stokgrubu)
        Me.Controls.Add(Me.btnsil)
        Me.Controls.Add(Me.btnguncelle)
        Me.Controls.Add(Me.btnkaydet)
        Me.Controls.Add(Me.txt_nva_stokgrubu)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ddl_int_stokgrubu_id)
        Me.Controls.Add(Me.Label2)
        Me.Name = "frmsbtstokaltgrubu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stok Alt Grubu"
        CType(Me.dgv_sbt_stokgrubu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ddl_int_stokgrubu_id As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_nva_stokgrubu As System.Windows.Forms.TextBox
    Friend WithEvents btnkaydet As System.Windows.Forms.Button
    Friend WithEvents btnguncelle As System.Windows.Forms.Button
    Friend WithEvents btnsil As System.Windows.Forms.Button
    Friend WithEvents dgv_sbt_stokgrubu As System.Windows.Forms.DataGridView
    Friend WithEvents stokgrubu_id As DataGridViewTextBoxColumn
    Friend WithEvents stokgrubu As DataGridViewTextBoxColumn
    Friend WithEvents lbluyari As System.Windows.Forms.Label
End Class
