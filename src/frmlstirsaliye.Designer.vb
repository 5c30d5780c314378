<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmlstirsaliye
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmlstirsaliye))
        Me.txt_nva_firmaadi = New System.Windows.Forms.TextBox()
        Me.lbluyari = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btntemizle = New System.Windows.Forms.Button()
        Me.btntasarla = New System.Windows.Forms.Button()
        Me.btnrapor = New System.Windows.Forms.Button()
        Me.OutgoingSlipButton = New System.Windows.Forms.Button()
        Me.btngirisfisi = New System.Windows.Forms.Button()
        Me.btnguncelle = New System.Windows.Forms.Button()
        Me.btnfissil = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_nva_stokadi = New System.Windows.Forms.TextBox()
        Me.btnfaturatarihsec = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ddl_int_depocikis_id = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.msk_dat_fistarihi = New System.Windows.Forms.MaskedTextBox()
        Me.txtara = New System.Windows.Forms.TextBox()
        Me.dgv_tbl_stokfisliste = New System.Windows.Forms.DataGridView()
        Me.irsaliye_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.irsaliyeno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.irsaliyetarihi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.irsaliyesaati = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.durumu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WaybillTypeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.depogiris = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.depocikis = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cariadi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.toplamaratoplam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.toplamkdvtutari = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.geneltoplam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.odeme = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.aciklama = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stokadi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ozelkod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stokkodu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WaybillTypeIdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stokhareket_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.odeme_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txt_nva_irsaliyeno = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.WaybillTypeCombo = New System.Windows.Forms.ComboBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgv_tbl_stokfisliste, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txt_nva_firmaadi
        '
        Me.txt_nva_firmaadi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_firmaadi.Location = New System.Drawing.Point(388, 7)
        Me.txt_nva_firmaadi.Name = "txt_nva_firmaadi"
        Me.txt_nva_firmaadi.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_firmaadi.TabIndex = 186
        '
        'lbluyari
        '
        Me.lbluyari.AutoSize = True
        Me.lbluyari.Location = New System.Drawing.Point(23, 475)
        Me.lbluyari.Name = "lbluyari"
        Me.lbluyari.Size = New System.Drawing.Size(0, 13)
        Me.lbluyari.TabIndex = 184
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(339, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 13)
        Me.Label5.TabIndex = 185
        Me.Label5.Text = "Firma:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(835, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 182
        Me.Label4.Text = "İrsaliye Tarihi:"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.GroupBox1.Controls.Add(Me.btntemizle)
        Me.GroupBox1.Controls.Add(Me.btntasarla)
        Me.GroupBox1.Controls.Add(Me.btnrapor)
        Me.GroupBox1.Controls.Add(Me.OutgoingSlipButton)
        Me.GroupBox1.Controls.Add(Me.btngirisfisi)
        Me.GroupBox1.Controls.Add(Me.btnguncelle)
        Me.GroupBox1.Controls.Add(Me.btnfissil)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 399)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1143, 67)
        Me.GroupBox1.TabIndex = 183
        Me.GroupBox1.TabStop = False
        '
        'btntemizle
        '
        Me.btntemizle.Image = CType(resources.GetObject("btntemizle.Image"), System.Drawing.Image)
        Me.btntemizle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btntemizle.Location = New System.Drawing.Point(215, 12)
        Me.btntemizle.Name = "btntemizle"
        Me.btntemizle.Size = New System.Drawing.Size(64, 30)
        Me.btntemizle.TabIndex = 167
        Me.btntemizle.Text = "Temizle"
        Me.btntemizle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btntemizle.UseVisualStyleBackColor = True
        '
        'btntasarla
        '
        Me.btntasarla.Image = CType(resources.GetObject("btntasarla.Image"), System.Drawing.Image)
        Me.btntasarla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btntasarla.Location = New System.Drawing.Point(548, 11)
        Me.btntasarla.Name = "btntasarla"
        Me.btntasarla.Size = New System.Drawing.Size(54, 55)
        Me.btntasarla.TabIndex = 166
        Me.btntasarla.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btntasarla.UseVisualStyleBackColor = True
        '
        'btnrapor
        '
        Me.btnrapor.AutoSize = True
        Me.btnrapor.Image = CType(resources.GetObject("btnrapor.Image"), System.Drawing.Image)
        Me.btnrapor.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnrapor.Location = New System.Drawing.Point(493, 10)
        Me.btnrapor.Name = "btnrapor"
        Me.btnrapor.Size = New System.Drawing.Size(56, 56)
        Me.btnrapor.TabIndex = 165
        Me.btnrapor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnrapor.UseVisualStyleBackColor = True
        '
        'OutgoingSlipButton
        '
        Me.OutgoingSlipButton.Image = CType(resources.GetObject("btncikisfisi.Image"), System.Drawing.Image)
        Me.OutgoingSlipButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.OutgoingSlipButton.Location = New System.Drawing.Point(109, 10)
        Me.OutgoingSlipButton.Name = "btncikisfisi"
        Me.OutgoingSlipButton.Size = New System.Drawing.Size(100, 30)
        Me.OutgoingSlipButton.TabIndex = 40
        Me.OutgoingSlipButton.Text = "Sevk İrsaliyesi"
        Me.OutgoingSlipButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.OutgoingSlipButton.UseVisualStyleBackColor = True
        '
        'btngirisfisi
        '
        Me.btngirisfisi.Image = CType(resources.GetObject("btngirisfisi.Image"), System.Drawing.Image)
        Me.btngirisfisi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btngirisfisi.Location = New System.Drawing.Point(7, 10)
        Me.btngirisfisi.Name = "btngirisfisi"
        Me.btngirisfisi.Size = New System.Drawing.Size(96, 30)
        Me.btngirisfisi.TabIndex = 39
        Me.btngirisfisi.Text = "Alım İrsaliyesi"
        Me.btngirisfisi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btngirisfisi.UseVisualStyleBackColor = True
        '
        'btnguncelle
        '
        Me.btnguncelle.Image = CType(resources.GetObject("btnguncelle.Image"), System.Drawing.Image)
        Me.btnguncelle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnguncelle.Location = New System.Drawing.Point(285, 12)
        Me.btnguncelle.Name = "btnguncelle"
        Me.btnguncelle.Size = New System.Drawing.Size(108, 30)
        Me.btnguncelle.TabIndex = 38
        Me.btnguncelle.Text = "İrsaliye Güncelle"
        Me.btnguncelle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnguncelle.UseVisualStyleBackColor = True
        '
        'btnfissil
        '
        Me.btnfissil.Image = CType(resources.GetObject("btnfissil.Image"), System.Drawing.Image)
        Me.btnfissil.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnfissil.Location = New System.Drawing.Point(399, 11)
        Me.btnfissil.Name = "btnfissil"
        Me.btnfissil.Size = New System.Drawing.Size(80, 30)
        Me.btnfissil.TabIndex = 37
        Me.btnfissil.Text = "İrsaliye Sil"
        Me.btnfissil.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnfissil.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(133, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(0, 13)
        Me.Label3.TabIndex = 23
        '
        'txt_nva_stokadi
        '
        Me.txt_nva_stokadi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_stokadi.Location = New System.Drawing.Point(548, 7)
        Me.txt_nva_stokadi.Name = "txt_nva_stokadi"
        Me.txt_nva_stokadi.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_stokadi.TabIndex = 181
        '
        'btnfaturatarihsec
        '
        Me.btnfaturatarihsec.BackgroundImage = CType(resources.GetObject("btnfaturatarihsec.BackgroundImage"), System.Drawing.Image)
        Me.btnfaturatarihsec.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnfaturatarihsec.Image = CType(resources.GetObject("btnfaturatarihsec.Image"), System.Drawing.Image)
        Me.btnfaturatarihsec.Location = New System.Drawing.Point(992, 3)
        Me.btnfaturatarihsec.Name = "btnfaturatarihsec"
        Me.btnfaturatarihsec.Size = New System.Drawing.Size(28, 25)
        Me.btnfaturatarihsec.TabIndex = 178
        Me.btnfaturatarihsec.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(197, 10)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(36, 13)
        Me.Label17.TabIndex = 176
        Me.Label17.Text = "Depo:"
        '
        'ddl_int_depocikis_id
        '
        Me.ddl_int_depocikis_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ddl_int_depocikis_id.FormattingEnabled = True
        Me.ddl_int_depocikis_id.Location = New System.Drawing.Point(247, 7)
        Me.ddl_int_depocikis_id.Name = "ddl_int_depocikis_id"
        Me.ddl_int_depocikis_id.Size = New System.Drawing.Size(78, 21)
        Me.ddl_int_depocikis_id.TabIndex = 175
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(502, 10)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(32, 13)
        Me.Label21.TabIndex = 170
        Me.Label21.Text = "Stok:"
        '
        'msk_dat_fistarihi
        '
        Me.msk_dat_fistarihi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.msk_dat_fistarihi.Location = New System.Drawing.Point(920, 7)
        Me.msk_dat_fistarihi.Mask = "00/00/0000"
        Me.msk_dat_fistarihi.Name = "msk_dat_fistarihi"
        Me.msk_dat_fistarihi.Size = New System.Drawing.Size(69, 20)
        Me.msk_dat_fistarihi.TabIndex = 174
        Me.msk_dat_fistarihi.ValidatingType = GetType(Date)
        '
        'txtara
        '
        Me.txtara.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtara.Location = New System.Drawing.Point(544, -157)
        Me.txtara.Name = "txtara"
        Me.txtara.Size = New System.Drawing.Size(98, 20)
        Me.txtara.TabIndex = 172
        '
        'dgv_tbl_stokfisliste
        '
        Me.dgv_tbl_stokfisliste.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedHeaders
        Me.dgv_tbl_stokfisliste.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv_tbl_stokfisliste.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_tbl_stokfisliste.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.irsaliye_id, Me.irsaliyeno, Me.irsaliyetarihi, Me.irsaliyesaati, Me.durumu, Me.WaybillTypeColumn, Me.depogiris, Me.depocikis, Me.cariadi, Me.toplamaratoplam, Me.toplamkdvtutari, Me.geneltoplam, Me.odeme, Me.aciklama, Me.stokadi, Me.ozelkod, Me.stokkodu, Me.WaybillTypeIdColumn, Me.stokhareket_id, Me.odeme_id})
        Me.dgv_tbl_stokfisliste.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgv_tbl_stokfisliste.Location = New System.Drawing.Point(7, 39)
        Me.dgv_tbl_stokfisliste.Name = "dgv_tbl_stokfisliste"
        Me.dgv_tbl_stokfisliste.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_tbl_stokfisliste.Size = New System.Drawing.Size(1145, 349)
        Me.dgv_tbl_stokfisliste.TabIndex = 171
        '
        'irsaliye_id
        '
        Me.irsaliye_id.DataPropertyName = "irsaliye_id"
        Me.irsaliye_id.HeaderText = "irsaliye_id"
        Me.irsaliye_id.Name = "irsaliye_id"
        Me.irsaliye_id.Visible = False
        Me.irsaliye_id.Width = 77
        '
        'irsaliyeno
        '
        Me.irsaliyeno.DataPropertyName = "irsaliyeno"
        Me.irsaliyeno.HeaderText = "İrsaliye No"
        Me.irsaliyeno.Name = "irsaliyeno"
        Me.irsaliyeno.Width = 81
        '
        'irsaliyetarihi
        '
        Me.irsaliyetarihi.DataPropertyName = "irsaliyetarihi"
        Me.irsaliyetarihi.HeaderText = "İrsaliye Tarihi"
        Me.irsaliyetarihi.Name = "irsaliyetarihi"
        Me.irsaliyetarihi.Width = 93
        '
        'irsaliyesaati
        '
        Me.irsaliyesaati.DataPropertyName = "irsaliyesaati"
        Me.irsaliyesaati.HeaderText = "İrsaliye Saati"
        Me.irsaliyesaati.Name = "irsaliyesaati"
        Me.irsaliyesaati.Width = 91
        '
        'durumu
        '
        Me.durumu.DataPropertyName = "durumu"
        Me.durumu.HeaderText = "Durumu"
        Me.durumu.Name = "durumu"
        Me.durumu.Width = 69
        '
        'WaybillTypeColumn
        '
        Me.WaybillTypeColumn.DataPropertyName = "irsaliyeislemturu"
        Me.WaybillTypeColumn.HeaderText = "İrsaliye Türü"
        Me.WaybillTypeColumn.Name = "irsaliyeislemturu"
        Me.WaybillTypeColumn.Width = 89
        '
        'depogiris
        '
        Me.depogiris.DataPropertyName = "depogiris"
        Me.depogiris.HeaderText = "Depo Giriş"
        Me.depogiris.Name = "depogiris"
        Me.depogiris.Width = 81
        '
        'depocikis
        '
        Me.depocikis.DataPropertyName = "depocikis"
        Me.depocikis.HeaderText = "Depo Çıkış"
        Me.depocikis.Name = "depocikis"
        Me.depocikis.Width = 83
        '
        'cariadi
        '
        Me.cariadi.DataPropertyName = "cariadi"
        Me.cariadi.HeaderText = "Cari"
        Me.cariadi.Name = "cariadi"
        Me.cariadi.Width = 50
        '
        'toplamaratoplam
        '
        Me.toplamaratoplam.DataPropertyName = "toplamaratoplam"
        Me.toplamaratoplam.HeaderText = "Ara Toplam"
        Me.toplamaratoplam.Name = "toplamaratoplam"
        Me.toplamaratoplam.Width = 86
        '
        'toplamkdvtutari
        '
        Me.toplamkdvtutari.DataPropertyName = "toplamkdvtutari"
        Me.toplamkdvtutari.HeaderText = "Kdv Tutarı"
        Me.toplamkdvtutari.Name = "toplamkdvtutari"
        Me.toplamkdvtutari.Width = 81
        '
        'geneltoplam
        '
        Me.geneltoplam.DataPropertyName = "geneltoplam"
        Me.geneltoplam.HeaderText = "Tutar"
        Me.geneltoplam.Name = "geneltoplam"
        Me.geneltoplam.Width = 57
        '
        'odeme
        '
        Me.odeme.DataPropertyName = "odeme"
        Me.odeme.HeaderText = "Açık/Kapalı "
        Me.odeme.Name = "odeme"
        Me.odeme.Width = 90
        '
        'aciklama
        '
        Me.aciklama.DataPropertyName = "aciklama"
        Me.aciklama.HeaderText = "Açıklama"
        Me.aciklama.Name = "aciklama"
        Me.aciklama.Width = 75
        '
        'stokadi
        '
        Me.stokadi.DataPropertyName = "stokadi"
        Me.stokadi.HeaderText = "stokadi"
        Me.stokadi.Name = "stokadi"
        Me.stokadi.Visible = False
        Me.stokadi.Width = 66
        '
        'ozelkod
        '
        Me.ozelkod.DataPropertyName = "ozelkod"
        Me.ozelkod.HeaderText = "ozelkod"
        Me.ozelkod.Name = "ozelkod"
        Me.ozelkod.Visible = False
        Me.ozelkod.Width = 69
        '
        'stokkodu
        '
        Me.stokkodu.DataPropertyName = "stokkodu"
        Me.stokkodu.HeaderText = "stokkodu"
        Me.stokkodu.Name = "stokkodu"
        Me.stokkodu.Visible = False
        Me.stokkodu.Width = 76
        '
        'WaybillTypeIdColumn
        '
        Me.WaybillTypeIdColumn.DataPropertyName = "irsaliyeislemturu_id"
        Me.WaybillTypeIdColumn.HeaderText = "irsaliyeislemturu_id"
        Me.WaybillTypeIdColumn.Name = "irsaliyeislemturu_id"
        Me.WaybillTypeIdColumn.Visible = False
        Me.WaybillTypeIdColumn.Width = 118
        '
        'stokhareket_id
        '
        Me.stokhareket_id.DataPropertyName = "stokhareket_id"
        Me.stokhareket_id.HeaderText = "stokhareket_id"
        Me.stokhareket_id.Name = "stokhareket_id"
        Me.stokhareket_id.Visible = False
        Me.stokhareket_id.Width = 102
        '
        'odeme_id
        '
        Me.odeme_id.DataPropertyName = "odeme_id"
        Me.odeme_id.HeaderText = "odeme_id"
        Me.odeme_id.Name = "odeme_id"
        Me.odeme_id.Visible = False
        Me.odeme_id.Width = 78
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(506, -154)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(32, 13)
        Me.Label14.TabIndex = 173
        Me.Label14.Text = "Stok:"
        '
        'txt_nva_irsaliyeno
        '
        Me.txt_nva_irsaliyeno.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_irsaliyeno.Location = New System.Drawing.Point(83, 7)
        Me.txt_nva_irsaliyeno.Name = "txt_nva_irsaliyeno"
        Me.txt_nva_irsaliyeno.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_irsaliyeno.TabIndex = 188
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 13)
        Me.Label1.TabIndex = 187
        Me.Label1.Text = "İrsaliye No:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(662, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 190
        Me.Label2.Text = "İrsaliye Türü:"
        '
        'WaybillTypeCombo
        '
        Me.WaybillTypeCombo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.WaybillTypeCombo.FormattingEnabled = True
        Me.WaybillTypeCombo.Location = New System.Drawing.Point(743, 7)
        Me.WaybillTypeCombo.Name = "ddl_int_irsaliyeislemturu_id"
        Me.WaybillTypeCombo.Size = New System.Drawing.Size(78, 21)
        Me.WaybillTypeCombo.TabIndex = 189
        '
        'frmlstirsaliye
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(1164, 499)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.WaybillTypeCombo)
        Me.Controls.Add(Me.txt_nva_irsaliyeno)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txt_nva_firmaadi)
        Me.Controls.Add(Me.lbluyari)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txt_nva_stokadi)
        Me.Controls.Add(Me.btnfaturatarihsec)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.ddl_int_depocikis_id)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.msk_dat_fistarihi)
        Me.Controls.Add(Me.txtara)
        Me.Controls.Add(Me.dgv_tbl_stokfisliste)
        Me.Controls.Add(Me.Label14)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmlstirsaliye"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "İrsaliye Liste"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.dgv_tbl_stokfisliste, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txt_nva_firmaadi As System.Windows.Forms.TextBox
    Friend WithEvents lbluyari As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btntasarla As System.Windows.Forms.Button
    Friend WithEvents btnrapor As System.Windows.Forms.Button
    Friend WithEvents OutgoingSlipButton As System.Windows.Forms.Button
    Friend WithEvents btngirisfisi As System.Windows.Forms.Button
    Friend WithEvents btnguncelle As System.Windows.Forms.Button
    Friend WithEvents btnfissil As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_nva_stokadi As System.Windows.Forms.TextBox
    Friend WithEvents btnfaturatarihsec As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ddl_int_depocikis_id As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents msk_dat_fistarihi As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtara As System.Windows.Forms.TextBox
    Friend WithEvents dgv_tbl_stokfisliste As System.Windows.Forms.DataGridView
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txt_nva_irsaliyeno As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents WaybillTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents btntemizle As System.Windows.Forms.Button
    Friend WithEvents irsaliye_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents irsaliyeno As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents irsaliyetarihi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents irsaliyesaati As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents durumu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WaybillTypeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents depogiris As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents depocikis As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cariadi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents toplamaratoplam As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents toplamkdvtutari As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents geneltoplam As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents odeme As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents aciklama As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stokadi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ozelkod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stokkodu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WaybillTypeIdColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents stokhareket_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents odeme_id As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
