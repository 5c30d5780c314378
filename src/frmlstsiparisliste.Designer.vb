<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmlstsiparisliste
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
        Me.txt_nva_siparisno = New System.Windows.Forms.TextBox()
        Me.dgv_tbl_siparisliste = New System.Windows.Forms.DataGridView()
        Me.siparisbaslik_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.siparisno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.siparistarihi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.siparissaati = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.siparisislemturu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cariadi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.toplamaratoplam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.toplamkdvtutari = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.geneltoplam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.siparisislemturu_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grbislem = New System.Windows.Forms.GroupBox()
        Me.btnalinansiparis = New System.Windows.Forms.Button()
        Me.btnverilensiparis = New System.Windows.Forms.Button()
        Me.btnduzelt = New System.Windows.Forms.Button()
        Me.lbluyari = New System.Windows.Forms.Label()
        CType(Me.dgv_tbl_siparisliste, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbislem.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Sipariş No:"
        '
        'txt_nva_siparisno
        '
        Me.txt_nva_siparisno.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_siparisno.Location = New System.Drawing.Point(80, 18)
        Me.txt_nva_siparisno.Name = "txt_nva_siparisno"
        Me.txt_nva_siparisno.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_siparisno.TabIndex = 0
        '
        'dgv_tbl_siparisliste
        '
        Me.dgv_tbl_siparisliste.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv_tbl_siparisliste.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_tbl_siparisliste.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.siparisbaslik_id, Me.siparisno, Me.siparistarihi, Me.siparissaati, Me.siparisislemturu, Me.cariadi, Me.toplamaratoplam, Me.toplamkdvtutari, Me.geneltoplam, Me.siparisislemturu_id})
        Me.dgv_tbl_siparisliste.Location = New System.Drawing.Point(3, 45)
        Me.dgv_tbl_siparisliste.Name = "dgv_tbl_siparisliste"
        Me.dgv_tbl_siparisliste.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_tbl_siparisliste.Size = New System.Drawing.Size(900, 338)
        Me.dgv_tbl_siparisliste.TabIndex = 1
        '
        'siparisbaslik_id
        '
        Me.siparisbaslik_id.DataPropertyName = "siparisbaslik_id"
        Me.siparisbaslik_id.HeaderText = "siparisbaslik_id"
        Me.siparisbaslik_id.Name = "siparisbaslik_id"
        Me.siparisbaslik_id.Visible = False
        '
        'siparisno
        '
        Me.siparisno.DataPropertyName = "siparisno"
        Me.siparisno.HeaderText = "Sipariş No"
        Me.siparisno.Name = "siparisno"
        '
        'siparistarihi
        '
        Me.siparistarihi.DataPropertyName = "siparistarihi"
        Me.siparistarihi.HeaderText = "Sipariş Tarihi"
        Me.siparistarihi.Name = "siparistarihi"
        '
        'siparissaati
        '
        Me.siparissaati.DataPropertyName = "siparissaati"
        Me.siparissaati.HeaderText = "Sipariş Saati"
        Me.siparissaati.Name = "siparissaati"
        '
        'siparisislemturu
        '
        Me.siparisislemturu.DataPropertyName = "siparisislemturu"
        Me.siparisislemturu.HeaderText = "Sipariş Türü"
        Me.siparisislemturu.Name = "siparisislemturu"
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
        'siparisislemturu_id
        '
        Me.siparisislemturu_id.DataPropertyName = "siparisislemturu_id"
        Me.siparisislemturu_id.HeaderText = "siparisislemturu_id"
        Me.siparisislemturu_id.Name = "siparisislemturu_id"
        Me.siparisislemturu_id.Visible = False
        '
        'grbislem
        '
        Me.grbislem.Controls.Add(Me.btnalinansiparis)
        Me.grbislem.Controls.Add(Me.btnverilensiparis)
        Me.grbislem.Controls.Add(Me.btnduzelt)
        Me.grbislem.Location = New System.Drawing.Point(5, 384)
        Me.grbislem.Name = "grbislem"
        Me.grbislem.Size = New System.Drawing.Size(898, 50)
        Me.grbislem.TabIndex = 2
        Me.grbislem.TabStop = False
        '
        'btnalinansiparis
        '
        Me.btnalinansiparis.Location = New System.Drawing.Point(7, 14)
        Me.btnalinansiparis.Name = "btnalinansiparis"
        Me.btnalinansiparis.Size = New System.Drawing.Size(110, 30)
        Me.btnalinansiparis.TabIndex = 0
        Me.btnalinansiparis.Text = "&Alınan Sipariş"
        Me.btnalinansiparis.UseVisualStyleBackColor = True
        '
        'btnverilensiparis
        '
        Me.btnverilensiparis.Location = New System.Drawing.Point(123, 14)
        Me.btnverilensiparis.Name = "btnverilensiparis"
        Me.btnverilensiparis.Size = New System.Drawing.Size(110, 30)
        Me.btnverilensiparis.TabIndex = 1
        Me.btnverilensiparis.Text = "&Verilen Sipariş"
        Me.btnverilensiparis.UseVisualStyleBackColor = True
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
        'frmlstsiparisliste
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(906, 456)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txt_nva_siparisno)
        Me.Controls.Add(Me.dgv_tbl_siparisliste)
        Me.Controls.Add(Me.grbislem)
        Me.Controls.Add(Me.lbluyari)
        Me.Name = "frmlstsiparisliste"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sipariş Listesi"
        CType(Me.dgv_tbl_siparisliste, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbislem.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Label4 As Label
    Friend WithEvents txt_nva_siparisno As TextBox
    Friend WithEvents dgv_tbl_siparisliste As DataGridView
    Friend WithEvents siparisbaslik_id As DataGridViewTextBoxColumn
    Friend WithEvents siparisno As DataGridViewTextBoxColumn
    Friend WithEvents siparistarihi As DataGridViewTextBoxColumn
    Friend WithEvents siparissaati As DataGridViewTextBoxColumn
    Friend WithEvents siparisislemturu As DataGridViewTextBoxColumn
    Friend WithEvents cariadi As DataGridViewTextBoxColumn
    Friend WithEvents toplamaratoplam As DataGridViewTextBoxColumn
    Friend WithEvents toplamkdvtutari As DataGridViewTextBoxColumn
    Friend WithEvents geneltoplam As DataGridViewTextBoxColumn
    Friend WithEvents siparisislemturu_id As DataGridViewTextBoxColumn
    Friend WithEvents grbislem As GroupBox
    Friend WithEvents btnalinansiparis As Button
    Friend WithEvents btnverilensiparis As Button
    Friend WithEvents btnduzelt As Button
    Friend WithEvents lbluyari As Label
End Class
