Partial Class DeliveredOfferForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DeliveredOfferForm))
        Me.Button2 = New System.Windows.Forms.Button
        Me.txt_int_teklifdetay_id = New System.Windows.Forms.TextBox
        Me.msk_dat_teslimtarihi = New System.Windows.Forms.MaskedTextBox
        Me.ddl_int_depocikis_id = New System.Windows.Forms.ComboBox
        Me.btnfaturalandir = New System.Windows.Forms.Button
        Me.ActualShipDateButton = New System.Windows.Forms.Button
        Me.btnfaturaguncelle = New System.Windows.Forms.Button
        Me.txt_nva_aciklama = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.ddl_int_faturaislemturu_id = New System.Windows.Forms.ComboBox
        Me.txt_nva_faturano = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.txt_int_toplammiktar = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txt_int_cari_id = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txt_nva_cariadi = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btncarikartac = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.txt_nva_carikodu = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txt_mny_toplamtutar = New System.Windows.Forms.TextBox
        Me.btnfaturaolustur = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.pnl_tbl_malzemehareketdetay = New System.Windows.Forms.Panel
        Me.ddl_int_parabirimi_id = New System.Windows.Forms.ComboBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtara = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.VatInclusiveComboBox = New System.Windows.Forms.ComboBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.btnyenistok = New System.Windows.Forms.Button
        Me.btnfisliste = New System.Windows.Forms.Button
        Me.txt_nva_barkod = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnyenifatura = New System.Windows.Forms.Button
        Me.btnstokcikar = New System.Windows.Forms.Button
        Me.btnstokekle = New System.Windows.Forms.Button
        Me.txt_mny_birimfiyat = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.txt_int_miktar = New System.Windows.Forms.TextBox
        Me.txt_int_iskonto = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txt_int_kdv = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.lbldtyid = New System.Windows.Forms.Label
        Me.txt_int_stok_id = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txt_nva_stokadi = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.ddl_int_birim_id = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txt_mny_tutar = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.btnmalzemekartiac = New System.Windows.Forms.Button
        Me.txt_nva_stokkodu = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lbluyari = New System.Windows.Forms.Label
        Me.dgv_tbl_stokhareket = New System.Windows.Forms.DataGridView
        Me.pnl_tbl_malzemehareket = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.txt_int_siparis_id = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.txt_nva_durumu = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.txt_int_teklifbaslik_id = New System.Windows.Forms.TextBox
        Me.msk_dat_faturasaati = New System.Windows.Forms.MaskedTextBox
        Me.btnfaturatarihsec = New System.Windows.Forms.Button
        Me.msk_dat_faturatarihi = New System.Windows.Forms.MaskedTextBox
        Me.txt_mny_toplamiskonto = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.txt_mny_toplamkdvtutari = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txt_mny_toplamaratoplam = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.txt_mny_geneltoplam = New System.Windows.Forms.TextBox
        Me.lbldoviz = New System.Windows.Forms.Label
        Me.stok_id = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.teklifdetay_id = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.teklifbaslik_id = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.stokkodu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.stokadi = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.miktar = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.birim = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.birim_id = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.birimfiyat = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.parabirimi_id = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.parabirimi = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tlbirimfiyat = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tutar = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.indirim = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.indirimtutari = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Kdv = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.kdvtutari = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.geneltutar = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pnl_tbl_malzemehareketdetay.SuspendLayout()
        CType(Me.dgv_tbl_stokhareket, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_tbl_malzemehareket.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(184, 82)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(30, 25)
        Me.Button2.TabIndex = 172
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txt_int_teklifdetay_id
        '
        Me.txt_int_teklifdetay_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_teklifdetay_id.Enabled = False
        Me.txt_int_teklifdetay_id.Location = New System.Drawing.Point(358, 146)
        Me.txt_int_teklifdetay_id.Name = "txt_int_teklifdetay_id"
        Me.txt_int_teklifdetay_id.ReadOnly = True
        Me.txt_int_teklifdetay_id.Size = New System.Drawing.Size(34, 20)
        Me.txt_int_teklifdetay_id.TabIndex = 142
        Me.txt_int_teklifdetay_id.Text = "-1"
        Me.txt_int_teklifdetay_id.Visible = False
        '
        'msk_dat_teslimtarihi
        '
        Me.msk_dat_teslimtarihi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.msk_dat_teslimtarihi.Location = New System.Drawing.Point(105, 35)
        Me.msk_dat_teslimtarihi.Mask = "00/00/0000"
        Me.msk_dat_teslimtarihi.Name = "msk_dat_teslimtarihi"
        Me.msk_dat_teslimtarihi.Size = New System.Drawing.Size(69, 20)
        Me.msk_dat_teslimtarihi.TabIndex = 136
        Me.msk_dat_teslimtarihi.ValidatingType = GetType(Date)
        '
        'ddl_int_depocikis_id
        '
        Me.ddl_int_depocikis_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ddl_int_depocikis_id.FormattingEnabled = True
        Me.ddl_int_depocikis_id.Location = New System.Drawing.Point(105, 83)
        Me.ddl_int_depocikis_id.Name = "ddl_int_depocikis_id"
        Me.ddl_int_depocikis_id.Size = New System.Drawing.Size(78, 21)
        Me.ddl_int_depocikis_id.TabIndex = 140
        '
        'btnfaturalandir
        '
        Me.btnfaturalandir.Image = CType(resources.GetObject("btnfaturalandir.Image"), System.Drawing.Image)
        Me.btnfaturalandir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnfaturalandir.Location = New System.Drawing.Point(1167, 480)
        Me.btnfaturalandir.Name = "btnfaturalandir"
        Me.btnfaturalandir.Size = New System.Drawing.Size(82, 28)
        Me.btnfaturalandir.TabIndex = 236
        Me.btnfaturalandir.Text = "&Siparişlendir"
        Me.btnfaturalandir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnfaturalandir.UseVisualStyleBackColor = True
        '
        'ActualShipDateButton
        '
        Me.ActualShipDateButton.BackgroundImage = CType(resources.GetObject("btnfiilisevktarih.BackgroundImage"), System.Drawing.Image)
        Me.ActualShipDateButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ActualShipDateButton.Image = CType(resources.GetObject("btnfiilisevktarih.Image"), System.Drawing.Image)
        Me.ActualShipDateButton.Location = New System.Drawing.Point(175, 33)
        Me.ActualShipDateButton.Name = "btnfiilisevktarih"
        Me.ActualShipDateButton.Size = New System.Drawing.Size(28, 25)
        Me.ActualShipDateButton.TabIndex = 138
        Me.ActualShipDateButton.UseVisualStyleBackColor = True
        '
        'btnfaturaguncelle
        '
        Me.btnfaturaguncelle.Image = CType(resources.GetObject("btnfaturaguncelle.Image"), System.Drawing.Image)
        Me.btnfaturaguncelle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnfaturaguncelle.Location = New System.Drawing.Point(1253, 481)
        Me.btnfaturaguncelle.Name = "btnfaturaguncelle"
        Me.btnfaturaguncelle.Size = New System.Drawing.Size(95, 29)
        Me.btnfaturaguncelle.TabIndex = 234
        Me.btnfaturaguncelle.Text = "Teklif Kaydet"
        Me.btnfaturaguncelle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnfaturaguncelle.UseVisualStyleBackColor = True
        '
        'txt_nva_aciklama
        '
        Me.txt_nva_aciklama.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_aciklama.Location = New System.Drawing.Point(67, 333)
        Me.txt_nva_aciklama.Multiline = True
        Me.txt_nva_aciklama.Name = "txt_nva_aciklama"
        Me.txt_nva_aciklama.Size = New System.Drawing.Size(653, 57)
        Me.txt_nva_aciklama.TabIndex = 224
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 336)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 222
        Me.Label4.Text = "Açıklama:"
        '
        'ddl_int_faturaislemturu_id
        '
        Me.ddl_int_faturaislemturu_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ddl_int_faturaislemturu_id.Enabled = False
        Me.ddl_int_faturaislemturu_id.FormattingEnabled = True
        Me.ddl_int_faturaislemturu_id.Location = New System.Drawing.Point(105, 109)
        Me.ddl_int_faturaislemturu_id.Name = "ddl_int_faturaislemturu_id"
        Me.ddl_int_faturaislemturu_id.Size = New System.Drawing.Size(97, 21)
        Me.ddl_int_faturaislemturu_id.TabIndex = 122
        Me.ddl_int_faturaislemturu_id.Visible = False
        '
        'txt_nva_faturano
        '
        Me.txt_nva_faturano.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_faturano.Location = New System.Drawing.Point(105, 61)
        Me.txt_nva_faturano.Name = "txt_nva_faturano"
        Me.txt_nva_faturano.Size = New System.Drawing.Size(80, 20)
        Me.txt_nva_faturano.TabIndex = 121
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(33, 9)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(65, 13)
        Me.Label14.TabIndex = 99
        Me.Label14.Text = "Teklif Tarihi:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(32, 86)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 13)
        Me.Label17.TabIndex = 79
        Me.Label17.Text = "Çıkış Deposu:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(18, 64)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(83, 13)
        Me.Label15.TabIndex = 98
        Me.Label15.Text = "Teklif Numarası:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(1170, 356)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(73, 13)
        Me.Label13.TabIndex = 220
        Me.Label13.Text = "Toplam Tutar:"
        '
        'txt_int_toplammiktar
        '
        Me.txt_int_toplammiktar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_toplammiktar.Location = New System.Drawing.Point(1248, 325)
        Me.txt_int_toplammiktar.Name = "txt_int_toplammiktar"
        Me.txt_int_toplammiktar.ReadOnly = True
        Me.txt_int_toplammiktar.Size = New System.Drawing.Size(100, 20)
        Me.txt_int_toplammiktar.TabIndex = 217
        Me.txt_int_toplammiktar.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(1166, 329)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 13)
        Me.Label9.TabIndex = 218
        Me.Label9.Text = "Toplam Miktar:"
        '
        'txt_int_cari_id
        '
        Me.txt_int_cari_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_cari_id.Location = New System.Drawing.Point(328, 14)
        Me.txt_int_cari_id.Name = "txt_int_cari_id"
        Me.txt_int_cari_id.ReadOnly = True
        Me.txt_int_cari_id.Size = New System.Drawing.Size(100, 20)
        Me.txt_int_cari_id.TabIndex = 139
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(280, 17)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(45, 13)
        Me.Label16.TabIndex = 138
        Me.Label16.Text = "Cari No:"
        '
        'txt_nva_cariadi
        '
        Me.txt_nva_cariadi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_cariadi.Location = New System.Drawing.Point(327, 63)
        Me.txt_nva_cariadi.Name = "txt_nva_cariadi"
        Me.txt_nva_cariadi.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_cariadi.TabIndex = 137
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(278, 67)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 136
        Me.Label1.Text = "Cari Adı:"
        '
        'btncarikartac
        '
        Me.btncarikartac.Image = CType(resources.GetObject("btncarikartac.Image"), System.Drawing.Image)
        Me.btncarikartac.Location = New System.Drawing.Point(429, 13)
        Me.btncarikartac.Name = "btncarikartac"
        Me.btncarikartac.Size = New System.Drawing.Size(30, 25)
        Me.btncarikartac.TabIndex = 135
        Me.btncarikartac.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(41, 113)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 123
        Me.Label6.Text = "Teklif Türü:"
        Me.Label6.Visible = False
        '
        'txt_nva_carikodu
        '
        Me.txt_nva_carikodu.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_carikodu.Location = New System.Drawing.Point(327, 38)
        Me.txt_nva_carikodu.Name = "txt_nva_carikodu"
        Me.txt_nva_carikodu.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_carikodu.TabIndex = 134
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(268, 41)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 13)
        Me.Label11.TabIndex = 133
        Me.Label11.Text = "Cari Kodu:"
        '
        'txt_mny_toplamtutar
        '
        Me.txt_mny_toplamtutar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_toplamtutar.Location = New System.Drawing.Point(1248, 351)
        Me.txt_mny_toplamtutar.Name = "txt_mny_toplamtutar"
        Me.txt_mny_toplamtutar.ReadOnly = True
        Me.txt_mny_toplamtutar.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_toplamtutar.TabIndex = 219
        Me.txt_mny_toplamtutar.Text = "0"
        '
        'btnfaturaolustur
        '
        Me.btnfaturaolustur.Image = CType(resources.GetObject("btnfaturaolustur.Image"), System.Drawing.Image)
        Me.btnfaturaolustur.Location = New System.Drawing.Point(185, 62)
        Me.btnfaturaolustur.Name = "btnfaturaolustur"
        Me.btnfaturaolustur.Size = New System.Drawing.Size(22, 20)
        Me.btnfaturaolustur.TabIndex = 135
        Me.btnfaturaolustur.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(32, 38)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(69, 13)
        Me.Label10.TabIndex = 137
        Me.Label10.Text = "Teslim Tarihi:"
        '
        'pnl_tbl_malzemehareketdetay
        '
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.ddl_int_parabirimi_id)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Button1)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txtara)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label33)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.VatInclusiveComboBox)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label34)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.btnyenistok)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.btnfisliste)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txt_nva_barkod)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label5)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.btnyenifatura)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.btnstokcikar)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.btnstokekle)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txt_mny_birimfiyat)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label27)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label28)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txt_int_miktar)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txt_int_iskonto)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label19)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txt_int_kdv)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label18)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.lbldtyid)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txt_int_stok_id)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label26)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txt_nva_stokadi)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label21)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.ddl_int_birim_id)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label2)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txt_mny_tutar)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label12)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.btnmalzemekartiac)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txt_nva_stokkodu)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label3)
        Me.pnl_tbl_malzemehareketdetay.Location = New System.Drawing.Point(476, 7)
        Me.pnl_tbl_malzemehareketdetay.Name = "pnl_tbl_malzemehareketdetay"
        Me.pnl_tbl_malzemehareketdetay.Size = New System.Drawing.Size(872, 190)
        Me.pnl_tbl_malzemehareketdetay.TabIndex = 223
        '
        'ddl_int_parabirimi_id
        '
        Me.ddl_int_parabirimi_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ddl_int_parabirimi_id.ForeColor = System.Drawing.Color.Black
        Me.ddl_int_parabirimi_id.FormattingEnabled = True
        Me.ddl_int_parabirimi_id.Location = New System.Drawing.Point(436, 11)
        Me.ddl_int_parabirimi_id.Name = "ddl_int_parabirimi_id"
        Me.ddl_int_parabirimi_id.Size = New System.Drawing.Size(38, 21)
        Me.ddl_int_parabirimi_id.TabIndex = 175
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(157, 112)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(30, 25)
        Me.Button1.TabIndex = 171
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtara
        '
        Me.txtara.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtara.Location = New System.Drawing.Point(82, 152)
        Me.txtara.Name = "txtara"
        Me.txtara.Size = New System.Drawing.Size(162, 20)
        Me.txtara.TabIndex = 170
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(10, 158)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(69, 13)
        Me.Label33.TabIndex = 169
        Me.Label33.Text = "Stok Adı Ara:"
        '
        'VatInclusiveComboBox
        '
        Me.VatInclusiveComboBox.BackColor = System.Drawing.Color.Red
        Me.VatInclusiveComboBox.FormattingEnabled = True
        Me.VatInclusiveComboBox.Location = New System.Drawing.Point(334, 63)
        Me.VatInclusiveComboBox.Name = "ddl_int_kdvdahilharic_id"
        Me.VatInclusiveComboBox.Size = New System.Drawing.Size(78, 21)
        Me.VatInclusiveComboBox.TabIndex = 166
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(273, 66)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(56, 13)
        Me.Label34.TabIndex = 165
        Me.Label34.Text = "Kdv Dahil:"
        '
        'btnyenistok
        '
        Me.btnyenistok.Image = CType(resources.GetObject("btnyenistok.Image"), System.Drawing.Image)
        Me.btnyenistok.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnyenistok.Location = New System.Drawing.Point(345, 159)
        Me.btnyenistok.Name = "btnyenistok"
        Me.btnyenistok.Size = New System.Drawing.Size(75, 28)
        Me.btnyenistok.TabIndex = 154
        Me.btnyenistok.Text = "&Yeni Stok"
        Me.btnyenistok.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnyenistok.UseVisualStyleBackColor = True
        '
        'btnfisliste
        '
        Me.btnfisliste.Image = CType(resources.GetObject("btnfisliste.Image"), System.Drawing.Image)
        Me.btnfisliste.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnfisliste.Location = New System.Drawing.Point(584, 158)
        Me.btnfisliste.Name = "btnfisliste"
        Me.btnfisliste.Size = New System.Drawing.Size(88, 26)
        Me.btnfisliste.TabIndex = 145
        Me.btnfisliste.Text = "&Teklif Liste"
        Me.btnfisliste.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnfisliste.UseVisualStyleBackColor = True
        '
        'txt_nva_barkod
        '
        Me.txt_nva_barkod.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_barkod.Location = New System.Drawing.Point(79, 67)
        Me.txt_nva_barkod.Name = "txt_nva_barkod"
        Me.txt_nva_barkod.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_barkod.TabIndex = 153
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(32, 71)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 13)
        Me.Label5.TabIndex = 152
        Me.Label5.Text = "Barkod:"
        '
        'btnyenifatura
        '
        Me.btnyenifatura.Image = CType(resources.GetObject("btnyenifatura.Image"), System.Drawing.Image)
        Me.btnyenifatura.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnyenifatura.Location = New System.Drawing.Point(261, 159)
        Me.btnyenifatura.Name = "btnyenifatura"
        Me.btnyenifatura.Size = New System.Drawing.Size(84, 27)
        Me.btnyenifatura.TabIndex = 150
        Me.btnyenifatura.Text = "&Yeni Teklif"
        Me.btnyenifatura.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnyenifatura.UseVisualStyleBackColor = True
        '
        'btnstokcikar
        '
        Me.btnstokcikar.Image = CType(resources.GetObject("btnstokcikar.Image"), System.Drawing.Image)
        Me.btnstokcikar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnstokcikar.Location = New System.Drawing.Point(501, 158)
        Me.btnstokcikar.Name = "btnstokcikar"
        Me.btnstokcikar.Size = New System.Drawing.Size(82, 28)
        Me.btnstokcikar.TabIndex = 151
        Me.btnstokcikar.Text = "&Stok Çıkar"
        Me.btnstokcikar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnstokcikar.UseVisualStyleBackColor = True
        '
        'btnstokekle
        '
        Me.btnstokekle.Image = CType(resources.GetObject("btnstokekle.Image"), System.Drawing.Image)
        Me.btnstokekle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnstokekle.Location = New System.Drawing.Point(420, 158)
        Me.btnstokekle.Name = "btnstokekle"
        Me.btnstokekle.Size = New System.Drawing.Size(80, 29)
        Me.btnstokekle.TabIndex = 149
        Me.btnstokekle.Text = "&Stok Ekle"
        Me.btnstokekle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnstokekle.UseVisualStyleBackColor = True
        '
        'txt_mny_birimfiyat
        '
        Me.txt_mny_birimfiyat.BackColor = System.Drawing.Color.Red
        Me.txt_mny_birimfiyat.ForeColor = System.Drawing.Color.White
        Me.txt_mny_birimfiyat.Location = New System.Drawing.Point(334, 11)
        Me.txt_mny_birimfiyat.Name = "txt_mny_birimfiyat"
        Me.txt_mny_birimfiyat.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_birimfiyat.TabIndex = 148
        Me.txt_mny_birimfiyat.Text = "0"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(274, 15)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(57, 13)
        Me.Label27.TabIndex = 147
        Me.Label27.Text = "Birim Fiyat:"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(291, 95)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(39, 13)
        Me.Label28.TabIndex = 146
        Me.Label28.Text = "Miktar:"
        '
        'txt_int_miktar
        '
        Me.txt_int_miktar.BackColor = System.Drawing.Color.Red
        Me.txt_int_miktar.ForeColor = System.Drawing.Color.White
        Me.txt_int_miktar.Location = New System.Drawing.Point(334, 92)
        Me.txt_int_miktar.Multiline = True
        Me.txt_int_miktar.Name = "txt_int_miktar"
        Me.txt_int_miktar.Size = New System.Drawing.Size(66, 20)
        Me.txt_int_miktar.TabIndex = 145
        Me.txt_int_miktar.Text = "1"
        '
        'txt_int_iskonto
        '
        Me.txt_int_iskonto.BackColor = System.Drawing.Color.Red
        Me.txt_int_iskonto.ForeColor = System.Drawing.Color.White
        Me.txt_int_iskonto.Location = New System.Drawing.Point(334, 115)
        Me.txt_int_iskonto.Name = "txt_int_iskonto"
        Me.txt_int_iskonto.Size = New System.Drawing.Size(100, 20)
        Me.txt_int_iskonto.TabIndex = 142
        Me.txt_int_iskonto.Text = "0"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(291, 118)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(40, 13)
        Me.Label19.TabIndex = 143
        Me.Label19.Text = "İndirim:"
        '
        'txt_int_kdv
        '
        Me.txt_int_kdv.BackColor = System.Drawing.Color.Red
        Me.txt_int_kdv.ForeColor = System.Drawing.Color.White
        Me.txt_int_kdv.Location = New System.Drawing.Point(334, 37)
        Me.txt_int_kdv.Name = "txt_int_kdv"
        Me.txt_int_kdv.Size = New System.Drawing.Size(100, 20)
        Me.txt_int_kdv.TabIndex = 140
        Me.txt_int_kdv.Text = "0"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(302, 40)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(29, 13)
        Me.Label18.TabIndex = 141
        Me.Label18.Text = "Kdv:"
        '
        'lbldtyid
        '
        Me.lbldtyid.AutoSize = True
        Me.lbldtyid.Location = New System.Drawing.Point(4, 14)
        Me.lbldtyid.Name = "lbldtyid"
        Me.lbldtyid.Size = New System.Drawing.Size(0, 13)
        Me.lbldtyid.TabIndex = 130
        Me.lbldtyid.Visible = False
        '
        'txt_int_stok_id
        '
        Me.txt_int_stok_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_stok_id.Location = New System.Drawing.Point(79, 15)
        Me.txt_int_stok_id.Name = "txt_int_stok_id"
        Me.txt_int_stok_id.ReadOnly = True
        Me.txt_int_stok_id.Size = New System.Drawing.Size(100, 20)
        Me.txt_int_stok_id.TabIndex = 130
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(27, 18)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(49, 13)
        Me.Label26.TabIndex = 129
        Me.Label26.Text = "Stok No:"
        '
        'txt_nva_stokadi
        '
        Me.txt_nva_stokadi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_stokadi.Location = New System.Drawing.Point(79, 92)
        Me.txt_nva_stokadi.Name = "txt_nva_stokadi"
        Me.txt_nva_stokadi.Size = New System.Drawing.Size(166, 20)
        Me.txt_nva_stokadi.TabIndex = 128
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(26, 96)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(50, 13)
        Me.Label21.TabIndex = 127
        Me.Label21.Text = "Stok Adı:"
        '
        'ddl_int_birim_id
        '
        Me.ddl_int_birim_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ddl_int_birim_id.FormattingEnabled = True
        Me.ddl_int_birim_id.Location = New System.Drawing.Point(79, 113)
        Me.ddl_int_birim_id.Name = "ddl_int_birim_id"
        Me.ddl_int_birim_id.Size = New System.Drawing.Size(78, 21)
        Me.ddl_int_birim_id.TabIndex = 126
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(44, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 125
        Me.Label2.Text = "Birim:"
        '
        'txt_mny_tutar
        '
        Me.txt_mny_tutar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_tutar.Location = New System.Drawing.Point(334, 137)
        Me.txt_mny_tutar.Name = "txt_mny_tutar"
        Me.txt_mny_tutar.ReadOnly = True
        Me.txt_mny_tutar.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_tutar.TabIndex = 112
        Me.txt_mny_tutar.Text = "0"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(295, 140)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 13)
        Me.Label12.TabIndex = 113
        Me.Label12.Text = "Tutar:"
        '
        'btnmalzemekartiac
        '
        Me.btnmalzemekartiac.Image = CType(resources.GetObject("btnmalzemekartiac.Image"), System.Drawing.Image)
        Me.btnmalzemekartiac.Location = New System.Drawing.Point(180, 13)
        Me.btnmalzemekartiac.Name = "btnmalzemekartiac"
        Me.btnmalzemekartiac.Size = New System.Drawing.Size(30, 25)
        Me.btnmalzemekartiac.TabIndex = 87
        Me.btnmalzemekartiac.UseVisualStyleBackColor = True
        '
        'txt_nva_stokkodu
        '
        Me.txt_nva_stokkodu.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_stokkodu.Location = New System.Drawing.Point(79, 41)
        Me.txt_nva_stokkodu.Name = "txt_nva_stokkodu"
        Me.txt_nva_stokkodu.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_stokkodu.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Stok Kodu:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(285, 149)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 13)
        Me.Label8.TabIndex = 143
        Me.Label8.Text = "teklifdetay_id:"
        Me.Label8.Visible = False
        '
        'lbluyari
        '
        Me.lbluyari.AutoSize = True
        Me.lbluyari.Location = New System.Drawing.Point(22, 455)
        Me.lbluyari.Name = "lbluyari"
        Me.lbluyari.Size = New System.Drawing.Size(0, 13)
        Me.lbluyari.TabIndex = 233
        '
        'dgv_tbl_stokhareket
        '
        Me.dgv_tbl_stokhareket.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv_tbl_stokhareket.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_tbl_stokhareket.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.stok_id, Me.teklifdetay_id, Me.teklifbaslik_id, Me.stokkodu, Me.stokadi, Me.miktar, Me.birim, Me.birim_id, Me.birimfiyat, Me.parabirimi_id, Me.parabirimi, Me.tlbirimfiyat, Me.tutar, Me.indirim, Me.indirimtutari, Me.Kdv, Me.kdvtutari, Me.geneltutar})
        Me.dgv_tbl_stokhareket.Location = New System.Drawing.Point(4, 203)
        Me.dgv_tbl_stokhareket.Name = "dgv_tbl_stokhareket"
        Me.dgv_tbl_stokhareket.Size = New System.Drawing.Size(1344, 114)
        Me.dgv_tbl_stokhareket.TabIndex = 235
        '
        'pnl_tbl_malzemehareket
        '
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label7)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_int_siparis_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Button2)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label32)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_nva_durumu)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label31)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_int_teklifbaslik_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.msk_dat_faturasaati)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label8)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_int_teklifdetay_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.ddl_int_depocikis_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.msk_dat_teslimtarihi)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.ActualShipDateButton)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label10)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.btnfaturaolustur)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_int_cari_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label16)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_nva_cariadi)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label1)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.btncarikartac)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label6)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_nva_carikodu)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label11)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.ddl_int_faturaislemturu_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_nva_faturano)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label14)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.btnfaturatarihsec)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label17)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label15)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.msk_dat_faturatarihi)
        Me.pnl_tbl_malzemehareket.Location = New System.Drawing.Point(4, 7)
        Me.pnl_tbl_malzemehareket.Name = "pnl_tbl_malzemehareket"
        Me.pnl_tbl_malzemehareket.Size = New System.Drawing.Size(466, 190)
        Me.pnl_tbl_malzemehareket.TabIndex = 221
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(162, 149)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 13)
        Me.Label7.TabIndex = 174
        Me.Label7.Text = "Siparis_id:"
        Me.Label7.Visible = False
        '
        'txt_int_siparis_id
        '
        Me.txt_int_siparis_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_siparis_id.Enabled = False
        Me.txt_int_siparis_id.Location = New System.Drawing.Point(219, 146)
        Me.txt_int_siparis_id.Name = "txt_int_siparis_id"
        Me.txt_int_siparis_id.ReadOnly = True
        Me.txt_int_siparis_id.Size = New System.Drawing.Size(57, 20)
        Me.txt_int_siparis_id.TabIndex = 173
        Me.txt_int_siparis_id.Text = "-1"
        Me.txt_int_siparis_id.Visible = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(372, 121)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(47, 13)
        Me.Label32.TabIndex = 156
        Me.Label32.Text = "Durumu:"
        Me.Label32.Visible = False
        '
        'txt_nva_durumu
        '
        Me.txt_nva_durumu.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_durumu.Enabled = False
        Me.txt_nva_durumu.Location = New System.Drawing.Point(419, 118)
        Me.txt_nva_durumu.Name = "txt_nva_durumu"
        Me.txt_nva_durumu.ReadOnly = True
        Me.txt_nva_durumu.Size = New System.Drawing.Size(29, 20)
        Me.txt_nva_durumu.TabIndex = 155
        Me.txt_nva_durumu.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(26, 149)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(73, 13)
        Me.Label31.TabIndex = 154
        Me.Label31.Text = "teklifbaslik_id:"
        Me.Label31.Visible = False
        '
        'txt_int_teklifbaslik_id
        '
        Me.txt_int_teklifbaslik_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_teklifbaslik_id.Enabled = False
        Me.txt_int_teklifbaslik_id.Location = New System.Drawing.Point(105, 143)
        Me.txt_int_teklifbaslik_id.Name = "txt_int_teklifbaslik_id"
        Me.txt_int_teklifbaslik_id.ReadOnly = True
        Me.txt_int_teklifbaslik_id.Size = New System.Drawing.Size(57, 20)
        Me.txt_int_teklifbaslik_id.TabIndex = 153
        Me.txt_int_teklifbaslik_id.Text = "-1"
        Me.txt_int_teklifbaslik_id.Visible = False
        '
        'msk_dat_faturasaati
        '
        Me.msk_dat_faturasaati.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.msk_dat_faturasaati.Location = New System.Drawing.Point(175, 6)
        Me.msk_dat_faturasaati.Mask = "00:00:00"
        Me.msk_dat_faturasaati.Name = "msk_dat_faturasaati"
        Me.msk_dat_faturasaati.Size = New System.Drawing.Size(51, 20)
        Me.msk_dat_faturasaati.TabIndex = 147
        '
        'btnfaturatarihsec
        '
        Me.btnfaturatarihsec.BackgroundImage = CType(resources.GetObject("btnfaturatarihsec.BackgroundImage"), System.Drawing.Image)
        Me.btnfaturatarihsec.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnfaturatarihsec.Image = CType(resources.GetObject("btnfaturatarihsec.Image"), System.Drawing.Image)
        Me.btnfaturatarihsec.Location = New System.Drawing.Point(228, 4)
        Me.btnfaturatarihsec.Name = "btnfaturatarihsec"
        Me.btnfaturatarihsec.Size = New System.Drawing.Size(28, 25)
        Me.btnfaturatarihsec.TabIndex = 116
        Me.btnfaturatarihsec.UseVisualStyleBackColor = True
        '
        'msk_dat_faturatarihi
        '
        Me.msk_dat_faturatarihi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.msk_dat_faturatarihi.Location = New System.Drawing.Point(103, 6)
        Me.msk_dat_faturatarihi.Mask = "00/00/0000"
        Me.msk_dat_faturatarihi.Name = "msk_dat_faturatarihi"
        Me.msk_dat_faturatarihi.Size = New System.Drawing.Size(69, 20)
        Me.msk_dat_faturatarihi.TabIndex = 41
        Me.msk_dat_faturatarihi.ValidatingType = GetType(Date)
        '
        'txt_mny_toplamiskonto
        '
        Me.txt_mny_toplamiskonto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_toplamiskonto.Location = New System.Drawing.Point(1248, 377)
        Me.txt_mny_toplamiskonto.Name = "txt_mny_toplamiskonto"
        Me.txt_mny_toplamiskonto.ReadOnly = True
        Me.txt_mny_toplamiskonto.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_toplamiskonto.TabIndex = 225
        Me.txt_mny_toplamiskonto.Text = "0"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(1173, 460)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(70, 13)
        Me.Label25.TabIndex = 232
        Me.Label25.Text = "Fatura Tutarı:"
        '
        'txt_mny_toplamkdvtutari
        '
        Me.txt_mny_toplamkdvtutari.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_toplamkdvtutari.Location = New System.Drawing.Point(1248, 429)
        Me.txt_mny_toplamkdvtutari.Name = "txt_mny_toplamkdvtutari"
        Me.txt_mny_toplamkdvtutari.ReadOnly = True
        Me.txt_mny_toplamkdvtutari.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_toplamkdvtutari.TabIndex = 229
        Me.txt_mny_toplamkdvtutari.Text = "0"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(1176, 434)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(67, 13)
        Me.Label24.TabIndex = 230
        Me.Label24.Text = "Toplam Kdv:"
        '
        'txt_mny_toplamaratoplam
        '
        Me.txt_mny_toplamaratoplam.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_toplamaratoplam.Location = New System.Drawing.Point(1248, 403)
        Me.txt_mny_toplamaratoplam.Name = "txt_mny_toplamaratoplam"
        Me.txt_mny_toplamaratoplam.ReadOnly = True
        Me.txt_mny_toplamaratoplam.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_toplamaratoplam.TabIndex = 227
        Me.txt_mny_toplamaratoplam.Text = "0"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(1179, 406)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(64, 13)
        Me.Label22.TabIndex = 228
        Me.Label22.Text = "Ara Toplam:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(1165, 382)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(78, 13)
        Me.Label20.TabIndex = 226
        Me.Label20.Text = "Toplam İndirim:"
        '
        'txt_mny_geneltoplam
        '
        Me.txt_mny_geneltoplam.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_geneltoplam.Location = New System.Drawing.Point(1248, 455)
        Me.txt_mny_geneltoplam.Name = "txt_mny_geneltoplam"
        Me.txt_mny_geneltoplam.ReadOnly = True
        Me.txt_mny_geneltoplam.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_geneltoplam.TabIndex = 231
        Me.txt_mny_geneltoplam.Text = "0"
        '
        'lbldoviz
        '
        Me.lbldoviz.AutoSize = True
        Me.lbldoviz.Location = New System.Drawing.Point(11, 417)
        Me.lbldoviz.Name = "lbldoviz"
        Me.lbldoviz.Size = New System.Drawing.Size(0, 13)
        Me.lbldoviz.TabIndex = 237
        '
        'stok_id
        '
        Me.stok_id.DataPropertyName = "stok_id"
        Me.stok_id.HeaderText = "stok_id"
        Me.stok_id.Name = "stok_id"
        Me.stok_id.Visible = False
        '
        'teklifdetay_id
        '
        Me.teklifdetay_id.DataPropertyName = "teklifdetay_id"
        Me.teklifdetay_id.HeaderText = "teklifdetay_id"
        Me.teklifdetay_id.Name = "teklifdetay_id"
        Me.teklifdetay_id.Visible = False
        '
        'teklifbaslik_id
        '
        Me.teklifbaslik_id.DataPropertyName = "teklifbaslik_id"
        Me.teklifbaslik_id.HeaderText = "teklifbaslik_id"
        Me.teklifbaslik_id.Name = "teklifbaslik_id"
        Me.teklifbaslik_id.Visible = False
        '
        'stokkodu
        '
        Me.stokkodu.DataPropertyName = "stokkodu"
        Me.stokkodu.HeaderText = "Stok Kodu"
        Me.stokkodu.Name = "stokkodu"
        '
        'stokadi
        '
        Me.stokadi.DataPropertyName = "stokadi"
        Me.stokadi.HeaderText = "Stok Adı"
        Me.stokadi.Name = "stokadi"
        '
        'miktar
        '
        Me.miktar.DataPropertyName = "miktar"
        Me.miktar.HeaderText = "Miktar"
        Me.miktar.Name = "miktar"
        '
        'birim
        '
        Me.birim.DataPropertyName = "birim"
        Me.birim.HeaderText = "Birim"
        Me.birim.Name = "birim"
        '
        'birim_id
        '
        Me.birim_id.DataPropertyName = "birim_id"
        Me.birim_id.HeaderText = "birim_id"
        Me.birim_id.Name = "birim_id"
        Me.birim_id.Visible = False
        '
        'birimfiyat
        '
        Me.birimfiyat.DataPropertyName = "birimfiyat"
        Me.birimfiyat.HeaderText = "Birim Fiyatı"
        Me.birimfiyat.Name = "birimfiyat"
        '
        'parabirimi_id
        '
        Me.parabirimi_id.DataPropertyName = "parabirimi_id"
        Me.parabirimi_id.HeaderText = "parabirimi_id"
        Me.parabirimi_id.Name = "parabirimi_id"
        Me.parabirimi_id.Visible = False
        '
        'parabirimi
        '
        Me.parabirimi.DataPropertyName = "parabirimi"
        Me.parabirimi.HeaderText = "Para Birimi"
        Me.parabirimi.Name = "parabirimi"
        '
        'tlbirimfiyat
        '
        Me.tlbirimfiyat.DataPropertyName = "tlbirimfiyat"
        Me.tlbirimfiyat.HeaderText = "Tl Birim Fiyat"
        Me.tlbirimfiyat.Name = "tlbirimfiyat"
        '
        'tutar
        '
        Me.tutar.DataPropertyName = "tutar"
        Me.tutar.HeaderText = "Tutar"
        Me.tutar.Name = "tutar"
        '
        'indirim
        '
        Me.indirim.DataPropertyName = "indirimorani"
        Me.indirim.HeaderText = "İndirim"
        Me.indirim.Name = "indirim"
        '
        'indirimtutari
        '
        Me.indirimtutari.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.indirimtutari.DataPropertyName = "indirimtutari"
        Me.indirimtutari.HeaderText = "İndirim Tutarı"
        Me.indirimtutari.Name = "indirimtutari"
        Me.indirimtutari.Width = 92
        '
        'Kdv
        '
        Me.Kdv.DataPropertyName = "kdvorani"
        Me.Kdv.HeaderText = "Kdv"
        Me.Kdv.Name = "Kdv"
        '
        'kdvtutari
        '
        Me.kdvtutari.DataPropertyName = "kdvtutari"
        Me.kdvtutari.HeaderText = "Kdv Tutarı"
        Me.kdvtutari.Name = "kdvtutari"
        '
        'geneltutar
        '
        Me.geneltutar.DataPropertyName = "geneltutar"
        Me.geneltutar.HeaderText = "Genel Tutar"
        Me.geneltutar.Name = "geneltutar"
        '
        'DeliveredOfferForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(1353, 513)
        Me.Controls.Add(Me.lbldoviz)
        Me.Controls.Add(Me.btnfaturalandir)
        Me.Controls.Add(Me.btnfaturaguncelle)
        Me.Controls.Add(Me.txt_nva_aciklama)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txt_int_toplammiktar)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txt_mny_toplamtutar)
        Me.Controls.Add(Me.pnl_tbl_malzemehareketdetay)
        Me.Controls.Add(Me.lbluyari)
        Me.Controls.Add(Me.dgv_tbl_stokhareket)
        Me.Controls.Add(Me.pnl_tbl_malzemehareket)
        Me.Controls.Add(Me.txt_mny_toplamiskonto)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.txt_mny_toplamkdvtutari)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.txt_mny_toplamaratoplam)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txt_mny_geneltoplam)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmhrkverilenteklif"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Verilen Teklif"
        Me.pnl_tbl_malzemehareketdetay.ResumeLayout(False)
        Me.pnl_tbl_malzemehareketdetay.PerformLayout()
        CType(Me.dgv_tbl_stokhareket, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_tbl_malzemehareket.ResumeLayout(False)
        Me.pnl_tbl_malzemehareket.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
