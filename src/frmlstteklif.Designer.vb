<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmlstteklif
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
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txt_nva_teklifno = New System.Windows.Forms.TextBox()
        Me.dgv_tbl_teklifliste = New System.Windows.Forms.DataGridView()
        Me.teklifbaslik_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.teklifno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tekliftarihi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.teklifsaati = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.teklifislemturu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cariadi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.toplamaratoplam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.toplamkdvtutari = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.geneltoplam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.teklifislemturu_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grbislem = New System.Windows.Forms.GroupBox()
        Me.btnverilenteklif = New System.Windows.Forms.Button()
        Me.btnalinanteklif = New System.Windows.Forms.Button()
        Me.btnduzelt = New System.Windows.Forms.Button()
        Me.lbluyari = New System.Windows.Forms.Label()
        CType(Me.dgv_tbl_teklifliste, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbislem.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Teklif No:"
        '
        'txt_nva_teklifno
        '
        Me.txt_nva_teklifno.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_teklifno.Location = New System.Drawing.Point(80, 18)
        Me.txt_nva_teklifno.Name = "txt_nva_teklifno"
        Me.txt_nva_teklifno.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_teklifno.TabIndex = 0
        '
        'dgv_tbl_teklifliste
        '
        Me.dgv_tbl_teklifliste.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv_tbl_teklifliste.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_tbl_teklifliste.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.teklifbaslik_id, Me.teklifno, Me.tekliftarihi, Me.teklifsaati, Me.teklifislemturu, Me.cariadi, Me.toplamaratoplam, Me.toplamkdvtutari, Me.geneltoplam, Me.teklifislemturu_id})
        Me.dgv_tbl_teklifliste.Location = New System.Drawing.Point(3, 45)
        Me.dgv_tbl_teklifliste.Name = "dgv_tbl_teklifliste"
        Me.dgv_tbl_teklifliste.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_tbl_teklifliste.Size = New System.Drawing.Size(900, 338)
        Me.dgv_tbl_teklifliste.TabIndex = 1
        '
        'teklifbaslik_id
        '
        Me.teklifbaslik_id.DataPropertyName = "teklifbaslik_id"
        Me.teklifbaslik_id.HeaderText = "teklifbaslik_id"
        Me.teklifbaslik_id.Name = "teklifbaslik_id"
        Me.teklifbaslik_id.Visible = False
        '
        'teklifno
        '
        Me.teklifno.DataPropertyName = "teklifno"
        Me.teklifno.HeaderText = "Teklif No"
        Me.teklifno.Name = "teklifno"
        '
        'tekliftarihi
        '
        Me.tekliftarihi.DataPropertyName = "tekliftarihi"
        Me.tekliftarihi.HeaderText = "Teklif Tarihi"
        Me.tekliftarihi.Name = "tekliftarihi"
        '
        'teklifsaati
        '
        Me.teklifsaati.DataPropertyName = "teklifsaati"
        Me.teklifsaati.HeaderText = "Teklif Saati"
        Me.teklifsaati.Name = "teklifsaati"
        '
        'teklifislemturu
        '
        Me.teklifislemturu.DataPropertyName = "teklifislemturu"
        Me.teklifislemturu.HeaderText = "Teklif Türü"
        Me.teklifislemturu.Name = "teklifislemturu"
        '
        'cariadi
        '
        Me.cariadi.DataPropertyName = "cariadi"
        Me.cariadi.HeaderText = "Cari"
        Me.cariadi.Name = "cariadi"
        '
        'toplamaratoplam
        '
        Me.toplamaratoplam.DataPropertyName = "toplamaratoplam"
        Me.toplamaratoplam.HeaderText = "Ara Toplam"
        Me.toplamaratoplam.Name = "toplamaratoplam"
        '
        'toplamkdvtutari
        '
        Me.toplamkdvtutari.DataPropertyName = "toplamkdvtutari"
        Me.toplamkdvtutari.HeaderText = "Kdv Tutarı"
        Me.toplamkdvtutari.Name = "toplamkdvtutari"
        '
        'geneltoplam
        '
        Me.geneltoplam.DataPropertyName = "geneltoplam"
        Me.geneltoplam.HeaderText = "Tutar"
        Me.geneltoplam.Name = "geneltoplam"
        '
        'teklifislemturu_id
        '
        Me.teklifislemturu_id.DataPropertyName = "teklifislemturu_id"
        Me.teklifislemturu_id.HeaderText = "teklifislemturu_id"
        Me.teklifislemturu_id.Name = "teklifislemturu_id"
        Me.teklifislemturu_id.Visible = False
        '
        'grbislem
        '
        Me.grbislem.Controls.Add(Me.btnverilenteklif)
        Me.grbislem.Controls.Add(Me.btnalinanteklif)
        Me.grbislem.Controls.Add(Me.btnduzelt)
        Me.grbislem.Location = New System.Drawing.Point(5, 384)
        Me.grbislem.Name = "grbislem"
        Me.grbislem.Size = New System.Drawing.Size(898, 50)
        Me.grbislem.TabIndex = 2
        Me.grbislem.TabStop = False
        '
        'btnverilenteklif
        '
        Me.btnverilenteklif.Location = New System.Drawing.Point(7, 14)
        Me.btnverilenteklif.Name = "btnverilenteklif"
        Me.btnverilenteklif.Size = New System.Drawing.Size(110, 30)
        Me.btnverilenteklif.TabIndex = 0
        Me.btnverilenteklif.Text = "&Verilen Teklif"
        Me.btnverilenteklif.UseVisualStyleBackColor = True
        '
        'btnalinanteklif
        '
        Me.btnalinanteklif.Location = New System.Drawing.Point(123, 14)
        Me.btnalinanteklif.Name = "btnalinanteklif"
        Me.btnalinanteklif.Size = New System.Drawing.Size(110, 30)
        Me.btnalinanteklif.TabIndex = 1
        Me.btnalinanteklif.Text = "&Alınan Teklif"
        Me.btnalinanteklif.UseVisualStyleBackColor = True
        '
        'btnduzelt
        '
        Me.btnduzelt.Location = New System.Drawing.Point(239, 14)
        Me.btnduzelt.Name = "btnduzelt"
        Me.btnduzelt.Size = New System.Drawing.Size(66, 30)
        Me.btnduzelt.TabIndex = 2
        Me.btnduzelt.Text = "Değiştir"
        Me.btnduzelt.UseVisualStyleBackColor = True
        '
        'lbluyari
        '
        Me.lbluyari.AutoSize = True
        Me.lbluyari.Location = New System.Drawing.Point(9, 437)
        Me.lbluyari.Name = "lbluyari"
        '
        'frmlstteklif
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(906, 456)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txt_nva_teklifno)
        Me.Controls.Add(Me.dgv_tbl_teklifliste)
        Me.Controls.Add(Me.grbislem)
        Me.Controls.Add(Me.lbluyari)
        Me.Name = "frmlstteklif"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Teklif Listesi"
        CType(Me.dgv_tbl_teklifliste, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbislem.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Label4 As Label
    Friend WithEvents txt_nva_teklifno As TextBox
    Friend WithEvents dgv_tbl_teklifliste As DataGridView
    Friend WithEvents teklifbaslik_id As DataGridViewTextBoxColumn
    Friend WithEvents teklifno As DataGridViewTextBoxColumn
    Friend WithEvents tekliftarihi As DataGridViewTextBoxColumn
    Friend WithEvents teklifsaati As DataGridViewTextBoxColumn
    Friend WithEvents teklifislemturu As DataGridViewTextBoxColumn
    Friend WithEvents cariadi As DataGridViewTextBoxColumn
    Friend WithEvents toplamaratoplam As DataGridViewTextBoxColumn
    Friend WithEvents toplamkdvtutari As DataGridViewTextBoxColumn
    Friend WithEvents geneltoplam As DataGridViewTextBoxColumn
    Friend WithEvents teklifislemturu_id As DataGridViewTextBoxColumn
    Friend WithEvents grbislem As GroupBox
    Friend WithEvents btnverilenteklif As Button
    Friend WithEvents btnalinanteklif As Button
    Friend WithEvents btnduzelt As Button
    Friend WithEvents lbluyari As Label
End Class
