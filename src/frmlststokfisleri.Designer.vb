<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmlststokfisleri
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
        Me.txt_nva_fisno = New System.Windows.Forms.TextBox()
        Me.dgv_tbl_stokfisliste = New System.Windows.Forms.DataGridView()
        Me.fis_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fisno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fistarihi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fissaati = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fisislemturu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cariadi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.toplammiktar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.toplamtutar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.toplamkdvtutari = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.geneltoplam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fisislemturu_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grbislem = New System.Windows.Forms.GroupBox()
        Me.btngirisfisi = New System.Windows.Forms.Button()
        Me.btncikisfisi = New System.Windows.Forms.Button()
        Me.btnacilisfisi = New System.Windows.Forms.Button()
        Me.btnguncelle = New System.Windows.Forms.Button()
        Me.lbluyari = New System.Windows.Forms.Label()
        CType(Me.dgv_tbl_stokfisliste, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbislem.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Fiş No:"
        '
        'txt_nva_fisno
        '
        Me.txt_nva_fisno.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_fisno.Location = New System.Drawing.Point(80, 18)
        Me.txt_nva_fisno.Name = "txt_nva_fisno"
        Me.txt_nva_fisno.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_fisno.TabIndex = 0
        '
        'dgv_tbl_stokfisliste
        '
        Me.dgv_tbl_stokfisliste.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv_tbl_stokfisliste.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_tbl_stokfisliste.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.fis_id, Me.fisno, Me.fistarihi, Me.fissaati, Me.fisislemturu, Me.cariadi, Me.toplammiktar, Me.toplamtutar, Me.toplamkdvtutari, Me.geneltoplam, Me.fisislemturu_id})
        Me.dgv_tbl_stokfisliste.Location = New System.Drawing.Point(3, 45)
        Me.dgv_tbl_stokfisliste.Name = "dgv_tbl_stokfisliste"
        Me.dgv_tbl_stokfisliste.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_tbl_stokfisliste.Size = New System.Drawing.Size(900, 338)
        Me.dgv_tbl_stokfisliste.TabIndex = 1
        '
        'fis_id
        '
        Me.fis_id.DataPropertyName = "fis_id"
        Me.fis_id.HeaderText = "fis_id"
        Me.fis_id.Name = "fis_id"
        Me.fis_id.Visible = False
        '
        'fisno
        '
        Me.fisno.DataPropertyName = "fisno"
        Me.fisno.HeaderText = "Fiş No"
        Me.fisno.Name = "fisno"
        '
        'fistarihi
        '
        Me.fistarihi.DataPropertyName = "fistarihi"
        Me.fistarihi.HeaderText = "Fiş Tarihi"
        Me.fistarihi.Name = "fistarihi"
        '
        'fissaati
        '
        Me.fissaati.DataPropertyName = "fissaati"
        Me.fissaati.HeaderText = "Fiş Saati"
        Me.fissaati.Name = "fissaati"
        '
        'fisislemturu
        '
        Me.fisislemturu.DataPropertyName = "fisislemturu"
        Me.fisislemturu.HeaderText = "Fiş Türü"
        Me.fisislemturu.Name = "fisislemturu"
        '
        'cariadi
        '
        Me.cariadi.DataPropertyName = "cariadi"
        Me.cariadi.HeaderText = "Cari"
        Me.cariadi.Name = "cariadi"
        '
        'toplammiktar
        '
        Me.toplammiktar.DataPropertyName = "toplammiktar"
        Me.toplammiktar.HeaderText = "Miktar"
        Me.toplammiktar.Name = "toplammiktar"
        '
        'toplamtutar
        '
        Me.toplamtutar.DataPropertyName = "toplamtutar"
        Me.toplamtutar.HeaderText = "Tutar"
        Me.toplamtutar.Name = "toplamtutar"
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
        Me.geneltoplam.HeaderText = "Genel Toplam"
        Me.geneltoplam.Name = "geneltoplam"
        '
        'fisislemturu_id
        '
        Me.fisislemturu_id.DataPropertyName = "fisislemturu_id"
        Me.fisislemturu_id.HeaderText = "fisislemturu_id"
        Me.fisislemturu_id.Name = "fisislemturu_id"
        Me.fisislemturu_id.Visible = False
        '
        'grbislem
        '
        Me.grbislem.Controls.Add(Me.btngirisfisi)
        Me.grbislem.Controls.Add(Me.btncikisfisi)
        Me.grbislem.Controls.Add(Me.btnacilisfisi)
        Me.grbislem.Controls.Add(Me.btnguncelle)
        Me.grbislem.Location = New System.Drawing.Point(5, 384)
        Me.grbislem.Name = "grbislem"
        Me.grbislem.Size = New System.Drawing.Size(898, 50)
        Me.grbislem.TabIndex = 2
        Me.grbislem.TabStop = False
        '
        'btngirisfisi
        '
        Me.btngirisfisi.Location = New System.Drawing.Point(7, 14)
        Me.btngirisfisi.Name = "btngirisfisi"
        Me.btngirisfisi.Size = New System.Drawing.Size(100, 30)
        Me.btngirisfisi.TabIndex = 0
        Me.btngirisfisi.Text = "&Giriş Fişi"
        Me.btngirisfisi.UseVisualStyleBackColor = True
        '
        'btncikisfisi
        '
        Me.btncikisfisi.Location = New System.Drawing.Point(113, 14)
        Me.btncikisfisi.Name = "btncikisfisi"
        Me.btncikisfisi.Size = New System.Drawing.Size(100, 30)
        Me.btncikisfisi.TabIndex = 1
        Me.btncikisfisi.Text = "&Çıkış Fişi"
        Me.btncikisfisi.UseVisualStyleBackColor = True
        '
        'btnacilisfisi
        '
        Me.btnacilisfisi.Location = New System.Drawing.Point(219, 14)
        Me.btnacilisfisi.Name = "btnacilisfisi"
        Me.btnacilisfisi.Size = New System.Drawing.Size(100, 30)
        Me.btnacilisfisi.TabIndex = 2
        Me.btnacilisfisi.Text = "Aç&ılış Fişi"
        Me.btnacilisfisi.UseVisualStyleBackColor = True
        '
        'btnguncelle
        '
        Me.btnguncelle.Location = New System.Drawing.Point(325, 14)
        Me.btnguncelle.Name = "btnguncelle"
        Me.btnguncelle.Size = New System.Drawing.Size(66, 30)
        Me.btnguncelle.TabIndex = 3
        Me.btnguncelle.Text = "Değiştir"
        Me.btnguncelle.UseVisualStyleBackColor = True
        '
        'lbluyari
        '
        Me.lbluyari.AutoSize = True
        Me.lbluyari.Location = New System.Drawing.Point(9, 437)
        Me.lbluyari.Name = "lbluyari"
        '
        'frmlststokfisleri
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(906, 456)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txt_nva_fisno)
        Me.Controls.Add(Me.dgv_tbl_stokfisliste)
        Me.Controls.Add(Me.grbislem)
        Me.Controls.Add(Me.lbluyari)
        Me.Name = "frmlststokfisleri"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stok Fişleri"
        CType(Me.dgv_tbl_stokfisliste, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbislem.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Label4 As Label
    Friend WithEvents txt_nva_fisno As TextBox
    Friend WithEvents dgv_tbl_stokfisliste As DataGridView
    Friend WithEvents fis_id As DataGridViewTextBoxColumn
    Friend WithEvents fisno As DataGridViewTextBoxColumn
    Friend WithEvents fistarihi As DataGridViewTextBoxColumn
    Friend WithEvents fissaati As DataGridViewTextBoxColumn
    Friend WithEvents fisislemturu As DataGridViewTextBoxColumn
    Friend WithEvents cariadi As DataGridViewTextBoxColumn
    Friend WithEvents toplammiktar As DataGridViewTextBoxColumn
    Friend WithEvents toplamtutar As DataGridViewTextBoxColumn
    Friend WithEvents toplamkdvtutari As DataGridViewTextBoxColumn
    Friend WithEvents geneltoplam As DataGridViewTextBoxColumn
    Friend WithEvents fisislemturu_id As DataGridViewTextBoxColumn
    Friend WithEvents grbislem As GroupBox
    Friend WithEvents btngirisfisi As Button
    Friend WithEvents btncikisfisi As Button
    Friend WithEvents btnacilisfisi As Button
    Friend WithEvents btnguncelle As Button
    Friend WithEvents lbluyari As Label
End Class
