<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WarehouseTableForm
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_nva_depoadi = New System.Windows.Forms.TextBox()
        Me.btnkaydet = New System.Windows.Forms.Button()
        Me.btnguncelle = New System.Windows.Forms.Button()
        Me.btnsil = New System.Windows.Forms.Button()
        Me.dgv_sbt_depo = New System.Windows.Forms.DataGridView()
        Me.depo_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.depoadi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lbluyari = New System.Windows.Forms.Label()
        CType(Me.dgv_sbt_depo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Depo Adı:"
        '
        'txt_nva_depoadi
        '
        Me.txt_nva_depoadi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_depoadi.Location = New System.Drawing.Point(90, 12)
        Me.txt_nva_depoadi.Name = "txt_nva_depoadi"
        Me.txt_nva_depoadi.Size = New System.Drawing.Size(200, 20)
        Me.txt_nva_depoadi.TabIndex = 1
        '
        'btnkaydet
        '
        Me.btnkaydet.Location = New System.Drawing.Point(90, 40)
        Me.btnkaydet.Name = "btnkaydet"
        Me.btnkaydet.Size = New System.Drawing.Size(64, 25)
        Me.btnkaydet.TabIndex = 2
        Me.btnkaydet.Text = "Kaydet"
        Me.btnkaydet.UseVisualStyleBackColor = True
        '
        'btnguncelle
        '
        Me.btnguncelle.Location = New System.Drawing.Point(158, 40)
        Me.btnguncelle.Name = "btnguncelle"
        Me.btnguncelle.Size = New System.Drawing.Size(64, 25)
        Me.btnguncelle.TabIndex = 3
        Me.btnguncelle.Text = "Güncelle"
        Me.btnguncelle.UseVisualStyleBackColor = True
        '
        'btnsil
        '
        Me.btnsil.Location = New System.Drawing.Point(226, 40)
        Me.btnsil.Name = "btnsil"
        Me.btnsil.Size = New System.Drawing.Size(64, 25)
        Me.btnsil.TabIndex = 4
        Me.btnsil.Text = "Sil"
        Me.btnsil.UseVisualStyleBackColor = True
        '
        'dgv_sbt_depo
        '
        Me.dgv_sbt_depo.AllowUserToAddRows = False
        Me.dgv_sbt_depo.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgv_sbt_depo.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv_sbt_depo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_sbt_depo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.depo_id, Me.depoadi})
        Me.dgv_sbt_depo.Location = New System.Drawing.Point(12, 72)
        Me.dgv_sbt_depo.Name = "dgv_sbt_depo"
        Me.dgv_sbt_depo.ReadOnly = True
        Me.dgv_sbt_depo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_sbt_depo.Size = New System.Drawing.Size(300, 250)
        Me.dgv_sbt_depo.TabIndex = 5
        '
        'depo_id
        '
        Me.depo_id.DataPropertyName = "depo_id"
        Me.depo_id.HeaderText = "depo_id"
        Me.depo_id.Name = "depo_id"
        Me.depo_id.Visible = False
        '
        'depoadi
        '
        Me.depoadi.DataPropertyName = "depoadi"
        Me.depoadi.HeaderText = "Depo Adı"
        Me.depoadi.Name = "depoadi"
        '
        'lbluyari
        '
        Me.lbluyari.AutoSize = True
        Me.lbluyari.Location = New System.Drawing.Point(12, 327)
        Me.lbluyari.Name = "lbluyari"
        Me.lbluyari.Size = New System.Drawing.Size(0, 13)
        Me.lbluyari.TabIndex = 6
        '
        'WarehouseTableForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(324, 347)
        Me.Controls.Add(Me.lbluyari)
        Me.Controls.Add(Me.dgv_sbt_depo)
        Me.Controls.Add(Me.btnsil)
        Me.Controls.Add(Me.btnguncelle)
        Me.Controls.Add(Me.btnkaydet)
        Me.Controls.Add(Me.txt_nva_depoadi)
        Me.Controls.Add(Me.Label1)
        Me.Name = "WarehouseTableForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Depo Tanımları"
        CType(Me.dgv_sbt_depo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt_nva_depoadi As System.Windows.Forms.TextBox
    Friend WithEvents btnkaydet As System.Windows.Forms.Button
    Friend WithEvents btnguncelle As System.Windows.Forms.Button
    Friend WithEvents btnsil As System.Windows.Forms.Button
    Friend WithEvents dgv_sbt_depo As System.Windows.Forms.DataGridView
    Friend WithEvents depo_id As DataGridViewTextBoxColumn
    Friend WithEvents depoadi As DataGridViewTextBoxColumn
    Friend WithEvents lbluyari As System.Windows.Forms.Label
End Class
