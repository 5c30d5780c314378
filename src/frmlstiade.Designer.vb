<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmlstiade
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmlstiade))
        Me.btnfaturatarihsec = New System.Windows.Forms.Button()
        Me.txt_nva_malzemeadi = New System.Windows.Forms.TextBox()
        Me.grbislem = New System.Windows.Forms.GroupBox()
        Me.btntemizle = New System.Windows.Forms.Button()
        Me.btntasarla = New System.Windows.Forms.Button()
        Me.btnrapor = New System.Windows.Forms.Button()
        Me.btnsatisfaturasi = New System.Windows.Forms.Button()
        Me.btnduzelt = New System.Windows.Forms.Button()
        Me.btnsil = New System.Windows.Forms.Button()
        Me.btnalisfaturasi = New System.Windows.Forms.Button()
        Me.lbluyari = New System.Windows.Forms.Label()
        Me.txt_nva_firmaadi = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ddl_int_depo_id = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dgv_tbl_faturaliste = New System.Windows.Forms.DataGridView()
        Me.msk_dat_faturatarihi = New System.Windows.Forms.MaskedTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ddl_int_iadeislemturu_id = New System.Windows.Forms.ComboBox()
        Me.txt_nva_iadeno = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.iade_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.iadeno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.iadetarihi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.iadesaati = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.iadeislemturu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cariadi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.toplamaratoplam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.toplamkdvtutari = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.geneltoplam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stokadi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ozelkod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stokkodu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.iadeislemturu_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cari_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grbislem.SuspendLayout()
        CType(Me.dgv_tbl_faturaliste, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnfaturatarihsec
        '
        Me.btnfaturatarihsec.BackgroundImage = CType(resources.GetObject("btnfaturatarihsec.BackgroundImage"), System.Drawing.Image)
        Me.btnfaturatarihsec.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnfaturatarihsec.Image = CType(resources.GetObject("btnfaturatarihsec.Image"), System.Drawing.Image)
        Me.btnfaturatarihsec.Location = New System.Drawing.Point(1175, 18)
        Me.btnfaturatarihsec.Name = "btnfaturatarihsec"
        Me.btnfaturatarihsec.Size = New System.Drawing.Size(28, 25)
        Me.btnfaturatarihsec.TabIndex = 158
        Me.btnfaturatarihsec.UseVisualStyleBackColor = True
        '
        'txt_nva_malzemeadi
        '
        Me.txt_nva_malzemeadi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_malzemeadi.Location = New System.Drawing.Point(642, 18)
        Me.txt_nva_malzemeadi.Name = "txt_nva_malzemeadi"
        Me.txt_nva_malzemeadi.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_malzemeadi.TabIndex = 160
        '
        'grbislem
        '
        Me.grbislem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.grbislem.Controls.Add(Me.btntemizle)
        Me.grbislem.Controls.Add(Me.btntasarla)
        Me.grbislem.Controls.Add(Me.btnrapor)
        Me.grbislem.Controls.Add(Me.btnsatisfaturasi)
        Me.grbislem.Controls.Add(Me.btnduzelt)
        Me.grbislem.Controls.Add(Me.btnsil)
        Me.grbislem.Controls.Add(Me.btnalisfaturasi)
        Me.grbislem.Location = New System.Drawing.Point(5, 384)
        Me.grbislem.Name = "grbislem"
        Me.grbislem.Size = New System.Drawing.Size(1198, 76)
        Me.grbislem.TabIndex = 159
        Me.grbislem.TabStop = False
        '
        'btntemizle
        '
        Me.btntemizle.Image = CType(resources.GetObject("btntemizle.Image"), System.Drawing.Image)
        Me.btntemizle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btntemizle.Location = New System.Drawing.Point(198, 14)
        Me.btntemizle.Name = "btntemizle"
        Me.btntemizle.Size = New System.Drawing.Size(64, 30)
        Me.btntemizle.TabIndex = 168
        Me.btntemizle.Text = "Temizle"
        Me.btntemizle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btntemizle.UseVisualStyleBackColor = True
        '
        'btntasarla
        '
        Me.btntasarla.Image = CType(resources.GetObject("btntasarla.Image"), System.Drawing.Image)
        Me.btntasarla.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btntasarla.Location = New System.Drawing.Point(482, 13)
        Me.btntasarla.Name = "btntasarla"
        Me.btntasarla.Size = New System.Drawing.Size(54, 55)
        Me.btntasarla.TabIndex = 164
        Me.btntasarla.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btntasarla.UseVisualStyleBackColor = True
        '
        'btnrapor
        '
        Me.btnrapor.AutoSize = True
        Me.btnrapor.Image = CType(resources.GetObject("btnrapor.Image"), System.Drawing.Image)
        Me.btnrapor.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnrapor.Location = New System.Drawing.Point(420, 13)
        Me.btnrapor.Name = "btnrapor"
        Me.btnrapor.Size = New System.Drawing.Size(56, 56)
        Me.btnrapor.TabIndex = 163
        Me.btnrapor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnrapor.UseVisualStyleBackColor = True
        '
        'btnsatisfaturasi
        '
        Me.btnsatisfaturasi.Image = CType(resources.GetObject("btnsatisfaturasi.Image"), System.Drawing.Image)
        Me.btnsatisfaturasi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnsatisfaturasi.Location = New System.Drawing.Point(7, 14)
        Me.btnsatisfaturasi.Name = "btnsatisfaturasi"
        Me.btnsatisfaturasi.Size = New System.Drawing.Size(91, 30)
        Me.btnsatisfaturasi.TabIndex = 39
        Me.btnsatisfaturasi.Text = "&Alıştan İade"
        Me.btnsatisfaturasi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnsatisfaturasi.UseVisualStyleBackColor = True
        '
        'btnduzelt
        '
        Me.btnduzelt.Image = CType(resources.GetObject("btnduzelt.Image"), System.Drawing.Image)
        Me.btnduzelt.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnduzelt.Location = New System.Drawing.Point(264, 14)
        Me.btnduzelt.Name = "btnduzelt"
        Me.btnduzelt.Size = New System.Drawing.Size(66, 30)
        Me.btnduzelt.TabIndex = 38
        Me.btnduzelt.Text = "Değiştir"
        Me.btnduzelt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnduzelt.UseVisualStyleBackColor = True
        '
        'btnsil
        '
        Me.btnsil.Image = CType(resources.GetObject("btnsil.Image"), System.Drawing.Image)
        Me.btnsil.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnsil.Location = New System.Drawing.Point(332, 14)
        Me.btnsil.Name = "btnsil"
        Me.btnsil.Size = New System.Drawing.Size(66, 30)
        Me.btnsil.TabIndex = 37
        Me.btnsil.Text = "Sil"
        Me.btnsil.UseVisualStyleBackColor = True
        '
        'btnalisfaturasi
        '
        Me.btnalisfaturasi.Image = CType(resources.GetObject("btnalisfaturasi.Image"), System.Drawing.Image)
        Me.btnalisfaturasi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnalisfaturasi.Location = New System.Drawing.Point(104, 13)
        Me.btnalisfaturasi.Name = "btnalisfaturasi"
        Me.btnalisfaturasi.Size = New System.Drawing.Size(91, 30)
        Me.btnalisfaturasi.TabIndex = 35
        Me.btnalisfaturasi.Text = "&Satıştan İade"
        Me.btnalisfaturasi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnalisfaturasi.UseVisualStyleBackColor = True
        '
        'lbluyari
        '
        Me.lbluyari.AutoSize = True
        Me.lbluyari.Location = New System.Drawing.Point(9, 463)
        Me.lbluyari.Name = "lbluyari"
        Me.lbluyari.Size = New System.Drawing.Size(0, 13)
        Me.lbluyari.TabIndex = 166
        '
        'txt_nva_firmaadi
        '
        Me.txt_nva_firmaadi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_firmaadi.Location = New System.Drawing.Point(378, 18)
        Me.txt_nva_firmaadi.Name = "txt_nva_firmaadi"
        Me.txt_nva_firmaadi.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_firmaadi.TabIndex = 165
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(484, 21)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(36, 13)
        Me.Label17.TabIndex = 164
        Me.Label17.Text = "Depo:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(340, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 161
        Me.Label1.Text = "Firma:"
        '
        'ddl_int_depo_id
        '
        Me.ddl_int_depo_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ddl_int_depo_id.FormattingEnabled = True
        Me.ddl_int_depo_id.Location = New System.Drawing.Point(523, 18)
        Me.ddl_int_depo_id.Name = "ddl_int_depo_id"
        Me.ddl_int_depo_id.Size = New System.Drawing.Size(78, 21)
        Me.ddl_int_depo_id.TabIndex = 163
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(607, 21)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(32, 13)
        Me.Label21.TabIndex = 162
        Me.Label21.Text = "Stok:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(1041, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 13)
        Me.Label2.TabIndex = 157
        Me.Label2.Text = "İade Tarihi:"
        '
        'dgv_tbl_faturaliste
        '
        Me.dgv_tbl_faturaliste.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedHeaders
        Me.dgv_tbl_faturaliste.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv_tbl_faturaliste.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_tbl_faturaliste.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.iade_id, Me.iadeno, Me.iadetarihi, Me.iadesaati, Me.iadeislemturu, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn2, Me.cariadi, Me.toplamaratoplam, Me.toplamkdvtutari, Me.geneltoplam, Me.DataGridViewTextBoxColumn5, Me.stokadi, Me.DataGridViewTextBoxColumn6, Me.ozelkod, Me.stokkodu, Me.iadeislemturu_id, Me.DataGridViewTextBoxColumn4, Me.cari_id, Me.DataGridViewTextBoxColumn1})
        Me.dgv_tbl_faturaliste.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgv_tbl_faturaliste.Location = New System.Drawing.Point(3, 45)
        Me.dgv_tbl_faturaliste.Name = "dgv_tbl_faturaliste"
        Me.dgv_tbl_faturaliste.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_tbl_faturaliste.Size = New System.Drawing.Size(1200, 338)
        Me.dgv_tbl_faturaliste.TabIndex = 167
        '
        'msk_dat_faturatarihi
        '
        Me.msk_dat_faturatarihi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.msk_dat_faturatarihi.Location = New System.Drawing.Point(1105, 18)
        Me.msk_dat_faturatarihi.Mask = "00/00/0000"
        Me.msk_dat_faturatarihi.Name = "msk_dat_faturatarihi"
        Me.msk_dat_faturatarihi.Size = New System.Drawing.Size(69, 20)
        Me.msk_dat_faturatarihi.TabIndex = 156
        Me.msk_dat_faturatarihi.ValidatingType = GetType(Date)
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(176, 22)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 200
        Me.Label3.Text = "İade Türü:"
        '
        'ddl_int_iadeislemturu_id
        '
        Me.ddl_int_iadeislemturu_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ddl_int_iadeislemturu_id.FormattingEnabled = True
        Me.ddl_int_iadeislemturu_id.Location = New System.Drawing.Point(235, 18)
        Me.ddl_int_iadeislemturu_id.Name = "ddl_int_iadeislemturu_id"
        Me.ddl_int_iadeislemturu_id.Size = New System.Drawing.Size(78, 21)
        Me.ddl_int_iadeislemturu_id.TabIndex = 199
        '
        'txt_nva_iadeno
        '
        Me.txt_nva_iadeno.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_iadeno.Location = New System.Drawing.Point(62, 18)
        Me.txt_nva_iadeno.Name = "txt_nva_iadeno"
        Me.txt_nva_iadeno.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_iadeno.TabIndex = 198
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 13)
        Me.Label4.TabIndex = 197
        Me.Label4.Text = "İade No:"
        '
        'iade_id
        '
        Me.iade_id.DataPropertyName = "iade_id"
        Me.iade_id.HeaderText = "iade_id"
        Me.iade_id.Name = "iade_id"
        Me.iade_id.Visible = False
        Me.iade_id.Width = 66
        '
        'iadeno
        '
        Me.iadeno.DataPropertyName = "iadeno"
        Me.iadeno.HeaderText = "İade No"
        Me.iadeno.Name = "iadeno"
        Me.iadeno.Width = 70
        '
        'iadetarihi
        '
        Me.iadetarihi.DataPropertyName = "iadetarihi"
        Me.iadetarihi.HeaderText = "İade Tarihi"
        Me.iadetarihi.Name = "iadetarihi"
        Me.iadetarihi.Width = 82
        '
        'iadesaati
        '
        Me.iadesaati.DataPropertyName = "iadesaati"
        Me.iadesaati.HeaderText = "İade Saati"
        Me.iadesaati.Name = "iadesaati"
        Me.iadesaati.Width = 80
        '
        'iadeislemturu
        '
        Me.iadeislemturu.DataPropertyName = "iadeislemturu"
        Me.iadeislemturu.HeaderText = "İade Türü"
        Me.iadeislemturu.Name = "iadeislemturu"
        Me.iadeislemturu.Width = 78
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "depogiris"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Depo Giriş"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 81
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "depocikis"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Depo Çıkış"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 83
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
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "odeme"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Açık/Kapalı Fatura"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 110
        '
        'stokadi
        '
        Me.stokadi.DataPropertyName = "stokadi"
        Me.stokadi.HeaderText = "stokadi"
        Me.stokadi.Name = "stokadi"
        Me.stokadi.Visible = False
        Me.stokadi.Width = 66
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "aciklama"
        Me.DataGridViewTextBoxColumn6.HeaderText = "Açıklama"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 75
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
        'iadeislemturu_id
        '
        Me.iadeislemturu_id.DataPropertyName = "iadeislemturu_id"
        Me.iadeislemturu_id.HeaderText = "iadeislemturu_id"
        Me.iadeislemturu_id.Name = "iadeislemturu_id"
        Me.iadeislemturu_id.Visible = False
        Me.iadeislemturu_id.Width = 107
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "odeme_id"
        Me.DataGridViewTextBoxColumn4.HeaderText = "odeme_id"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Visible = False
        Me.DataGridViewTextBoxColumn4.Width = 78
        '
        'cari_id
        '
        Me.cari_id.DataPropertyName = "cari_id"
        Me.cari_id.HeaderText = "cari_id"
        Me.cari_id.Name = "cari_id"
        Me.cari_id.Visible = False
        Me.cari_id.Width = 63
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "stokhareket_id"
        Me.DataGridViewTextBoxColumn1.HeaderText = "stokhareket_id"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Visible = False
        Me.DataGridViewTextBoxColumn1.Width = 102
        '
        'frmlstiade
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(1210, 464)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ddl_int_iadeislemturu_id)
        Me.Controls.Add(Me.txt_nva_iadeno)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.btnfaturatarihsec)
        Me.Controls.Add(Me.txt_nva_malzemeadi)
        Me.Controls.Add(Me.grbislem)
        Me.Controls.Add(Me.lbluyari)
        Me.Controls.Add(Me.txt_nva_firmaadi)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ddl_int_depo_id)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dgv_tbl_faturaliste)
        Me.Controls.Add(Me.msk_dat_faturatarihi)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmlstiade"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "İade Listesi"
        Me.grbislem.ResumeLayout(False)
        Me.grbislem.PerformLayout()
        CType(Me.dgv_tbl_faturaliste, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnfaturatarihsec As Button
    Friend WithEvents txt_nva_malzemeadi As TextBox
    Friend WithEvents grbislem As GroupBox
    Friend WithEvents btntasarla As Button
    Friend WithEvents btnrapor As Button
    Friend WithEvents btnsatisfaturasi As Button
    Friend WithEvents btnduzelt As Button
    Friend WithEvents btnsil As Button
    Friend WithEvents btnalisfaturasi As Button
    Friend WithEvents lbluyari As Label
    Friend WithEvents txt_nva_firmaadi As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ddl_int_depo_id As ComboBox
    Friend WithEvents Label21 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents dgv_tbl_faturaliste As DataGridView
    Friend WithEvents msk_dat_faturatarihi As MaskedTextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ddl_int_iadeislemturu_id As ComboBox
    Friend WithEvents txt_nva_iadeno As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents btntemizle As Button
    Friend WithEvents iade_id As DataGridViewTextBoxColumn
    Friend WithEvents iadeno As DataGridViewTextBoxColumn
    Friend WithEvents iadetarihi As DataGridViewTextBoxColumn
    Friend WithEvents iadesaati As DataGridViewTextBoxColumn
    Friend WithEvents iadeislemturu As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents cariadi As DataGridViewTextBoxColumn
    Friend WithEvents toplamaratoplam As DataGridViewTextBoxColumn
    Friend WithEvents toplamkdvtutari As DataGridViewTextBoxColumn
    Friend WithEvents geneltoplam As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As DataGridViewTextBoxColumn
    Friend WithEvents stokadi As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As DataGridViewTextBoxColumn
    Friend WithEvents ozelkod As DataGridViewTextBoxColumn
    Friend WithEvents stokkodu As DataGridViewTextBoxColumn
    Friend WithEvents iadeislemturu_id As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents cari_id As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
End Class
