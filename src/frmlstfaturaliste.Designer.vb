<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmlstfaturaliste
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
        Me.txt_nva_faturano = New System.Windows.Forms.TextBox()
        Me.dgv_tbl_faturaliste = New System.Windows.Forms.DataGridView()
        Me.fatura_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.faturano = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.faturatarihi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.faturasaati = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.faturaislemturu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cariadi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.toplamaratoplam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.toplamkdvtutari = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.geneltoplam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.faturaislemturu_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grbislem = New System.Windows.Forms.GroupBox()
        Me.btnalisfaturasi = New System.Windows.Forms.Button()
        Me.btnsatisfaturasi = New System.Windows.Forms.Button()
        Me.btnhizlisatisfaturasi = New System.Windows.Forms.Button()
        Me.btnduzelt = New System.Windows.Forms.Button()
        Me.lbluyari = New System.Windows.Forms.Label()
        CType(Me.dgv_tbl_faturaliste, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbislem.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Fatura No:"
        '
        'txt_nva_faturano
        '
        Me.txt_nva_faturano.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_faturano.Location = New System.Drawing.Point(80, 18)
        Me.txt_nva_faturano.Name = "txt_nva_faturano"
        Me.txt_nva_faturano.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_faturano.TabIndex = 0
        '
        'dgv_tbl_faturaliste
        '
        Me.dgv_tbl_faturaliste.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv_tbl_faturaliste.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_tbl_faturaliste.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.fatura_id, Me.faturano, Me.faturatarihi, Me.faturasaati, Me.faturaislemturu, Me.cariadi, Me.toplamaratoplam, Me.toplamkdvtutari, Me.geneltoplam, Me.faturaislemturu_id})
        Me.dgv_tbl_faturaliste.Location = New System.Drawing.Point(3, 45)
        Me.dgv_tbl_faturaliste.Name = "dgv_tbl_faturaliste"
        Me.dgv_tbl_faturaliste.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_tbl_faturaliste.Size = New System.Drawing.Size(900, 338)
        Me.dgv_tbl_faturaliste.TabIndex = 1
        '
        'fatura_id
        '
        Me.fatura_id.DataPropertyName = "fatura_id"
        Me.fatura_id.HeaderText = "fatura_id"
        Me.fatura_id.Name = "fatura_id"
        Me.fatura_id.Visible = False
        '
        'faturano
        '
        Me.faturano.DataPropertyName = "faturano"
        Me.faturano.HeaderText = "Fatura No"
        Me.faturano.Name = "faturano"
        '
        'faturatarihi
        '
        Me.faturatarihi.DataPropertyName = "faturatarihi"
        Me.faturatarihi.HeaderText = "Fatura Tarihi"
        Me.faturatarihi.Name = "faturatarihi"
        '
        'faturasaati
        '
        Me.faturasaati.DataPropertyName = "faturasaati"
        Me.faturasaati.HeaderText = "Fatura Saati"
        Me.faturasaati.Name = "faturasaati"
        '
        'faturaislemturu
        '
        Me.faturaislemturu.DataPropertyName = "faturaislemturu"
        Me.faturaislemturu.HeaderText = "Fatura Türü"
        Me.faturaislemturu.Name = "faturaislemturu"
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
        'faturaislemturu_id
        '
        Me.faturaislemturu_id.DataPropertyName = "faturaislemturu_id"
        Me.faturaislemturu_id.HeaderText = "faturaislemturu_id"
        Me.faturaislemturu_id.Name = "faturaislemturu_id"
        Me.faturaislemturu_id.Visible = False
        '
        'grbislem
        '
        Me.grbislem.Controls.Add(Me.btnalisfaturasi)
        Me.grbislem.Controls.Add(Me.btnsatisfaturasi)
        Me.grbislem.Controls.Add(Me.btnhizlisatisfaturasi)
        Me.grbislem.Controls.Add(Me.btnduzelt)
        Me.grbislem.Location = New System.Drawing.Point(5, 384)
        Me.grbislem.Name = "grbislem"
        Me.grbislem.Size = New System.Drawing.Size(898, 50)
        Me.grbislem.TabIndex = 2
        Me.grbislem.TabStop = False
        '
        'btnalisfaturasi
        '
        Me.btnalisfaturasi.Location = New System.Drawing.Point(7, 14)
        Me.btnalisfaturasi.Name = "btnalisfaturasi"
        Me.btnalisfaturasi.Size = New System.Drawing.Size(100, 30)
        Me.btnalisfaturasi.TabIndex = 0
        Me.btnalisfaturasi.Text = "&Alış Faturası"
        Me.btnalisfaturasi.UseVisualStyleBackColor = True
        '
        'btnsatisfaturasi
        '
        Me.btnsatisfaturasi.Location = New System.Drawing.Point(113, 14)
        Me.btnsatisfaturasi.Name = "btnsatisfaturasi"
        Me.btnsatisfaturasi.Size = New System.Drawing.Size(100, 30)
        Me.btnsatisfaturasi.TabIndex = 1
        Me.btnsatisfaturasi.Text = "&Satış Faturası"
        Me.btnsatisfaturasi.UseVisualStyleBackColor = True
        '
        'btnhizlisatisfaturasi
        '
        Me.btnhizlisatisfaturasi.Location = New System.Drawing.Point(219, 14)
        Me.btnhizlisatisfaturasi.Name = "btnhizlisatisfaturasi"
        Me.btnhizlisatisfaturasi.Size = New System.Drawing.Size(130, 30)
        Me.btnhizlisatisfaturasi.TabIndex = 2
        Me.btnhizlisatisfaturasi.Text = "&Hızlı Satış Faturası"
        Me.btnhizlisatisfaturasi.UseVisualStyleBackColor = True
        '
        'btnduzelt
        '
        Me.btnduzelt.Location = New System.Drawing.Point(355, 14)
        Me.btnduzelt.Name = "btnduzelt"
        Me.btnduzelt.Size = New System.Drawing.Size(66, 30)
        Me.btnduzelt.TabIndex = 3
        Me.btnduzelt.Text = "Değiştir"
        Me.btnduzelt.UseVisualStyleBackColor = True
        '
        'lbluyari
        '
        Me.lbluyari.AutoSize = True
        Me.lbluyari.Location = New System.Drawing.Point(9, 437)
        Me.lbluyari.Name = "lbluyari"
        '
        'frmlstfaturaliste
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(906, 456)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txt_nva_faturano)
        Me.Controls.Add(Me.dgv_tbl_faturaliste)
        Me.Controls.Add(Me.grbislem)
        Me.Controls.Add(Me.lbluyari)
        Me.Name = "frmlstfaturaliste"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fatura Listesi"
        CType(Me.dgv_tbl_faturaliste, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbislem.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Label4 As Label
    Friend WithEvents txt_nva_faturano As TextBox
    Friend WithEvents dgv_tbl_faturaliste As DataGridView
    Friend WithEvents fatura_id As DataGridViewTextBoxColumn
    Friend WithEvents faturano As DataGridViewTextBoxColumn
    Friend WithEvents faturatarihi As DataGridViewTextBoxColumn
    Friend WithEvents faturasaati As DataGridViewTextBoxColumn
    Friend WithEvents faturaislemturu As DataGridViewTextBoxColumn
    Friend WithEvents cariadi As DataGridViewTextBoxColumn
    Friend WithEvents toplamaratoplam As DataGridViewTextBoxColumn
    Friend WithEvents toplamkdvtutari As DataGridViewTextBoxColumn
    Friend WithEvents geneltoplam As DataGridViewTextBoxColumn
    Friend WithEvents faturaislemturu_id As DataGridViewTextBoxColumn
    Friend WithEvents grbislem As GroupBox
    Friend WithEvents btnalisfaturasi As Button
    Friend WithEvents btnsatisfaturasi As Button
    Friend WithEvents btnhizlisatisfaturasi As Button
    Friend WithEvents btnduzelt As Button
    Friend WithEvents lbluyari As Label
End Class
