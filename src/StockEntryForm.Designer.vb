Partial Class StockEntryForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StockEntryForm))
        Me.txt_nva_aciklama = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txt_mny_toplamtutar = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txt_int_toplammiktar = New System.Windows.Forms.TextBox()
        Me.ddl_int_depogiris_id = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btnfaturatarihsec = New System.Windows.Forms.Button()
        Me.msk_dat_fistarihi = New System.Windows.Forms.MaskedTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_nva_fisno = New System.Windows.Forms.TextBox()
        Me.ddl_int_fisislemturu_id = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ddl_int_bolum_id = New System.Windows.Forms.ComboBox()
        Me.txt_int_fis_id = New System.Windows.Forms.TextBox()
        Me.txt_int_stokhareket_id = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.btnfisliste = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ddl_int_hareket_id = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.msk_dat_fissaati = New System.Windows.Forms.MaskedTextBox()
        Me.btnfaturaolustur = New System.Windows.Forms.Button()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txt_nva_carikodu = New System.Windows.Forms.TextBox()
        Me.btncarikartac = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txt_nva_cariadi = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txt_int_cari_id = New System.Windows.Forms.TextBox()
        Me.pnl_tbl_malzemehareket = New System.Windows.Forms.Panel()
        Me.btndepo = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txt_nva_durumu = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txt_int_fatura_id = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_nva_stokkodu = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txt_mny_tutar = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ddl_int_birim_id = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txt_nva_stokadi = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txt_int_stok_id = New System.Windows.Forms.TextBox()
        Me.lbldtyid = New System.Windows.Forms.Label()
        Me.btnstokekle = New System.Windows.Forms.Button()
        Me.btnstokcikar = New System.Windows.Forms.Button()
        Me.NewButton = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnmalzemekartiac = New System.Windows.Forms.Button()
        Me.txt_int_miktar = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txt_mny_birimfiyat = New System.Windows.Forms.TextBox()
        Me.pnl_tbl_malzemehareketdetay = New System.Windows.Forms.Panel()
        Me.ddl_int_parabirimi_id = New System.Windows.Forms.ComboBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.txt_nva_barkod = New System.Windows.Forms.TextBox()
        Me.VatIncludedComboBox = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtara = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.btnyenistok = New System.Windows.Forms.Button()
        Me.txt_int_iskonto = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txt_int_kdv = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.dgv_tbl_stokhareket = New System.Windows.Forms.DataGridView()
        Me.stok_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stokhareket_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fatura_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ReceiptIdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stokkodu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stokadi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.miktar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.birim = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.birim_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.birimfiyat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.parabirimi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.parabirimi_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UnitPriceTlColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tutar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.indirim = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.indirimtutari = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VatRateColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VatAmountColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.geneltutar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lbluyari = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.ddl_int_odemeturu = New System.Windows.Forms.ComboBox()
        Me.btnfisguncelle = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ddl_int_odeme = New System.Windows.Forms.ComboBox()
        Me.btnfaturalandir = New System.Windows.Forms.Button()
        Me.txt_mny_geneltoplam = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txt_mny_toplamkdvtutari = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txt_mny_toplamaratoplam = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txt_mny_toplamiskonto = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lbldoviz = New System.Windows.Forms.Label()
        Me.pnl_tbl_malzemehareket.SuspendLayout()
        Me.pnl_tbl_malzemehareketdetay.SuspendLayout()
        CType(Me.dgv_tbl_stokhareket, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txt_nva_aciklama
        '
        Me.txt_nva_aciklama.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_aciklama.Location = New System.Drawing.Point(67, 385)
        Me.txt_nva_aciklama.Multiline = True
        Me.txt_nva_aciklama.Name = "txt_nva_aciklama"
        Me.txt_nva_aciklama.Size = New System.Drawing.Size(579, 57)
        Me.txt_nva_aciklama.TabIndex = 133
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 388)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 132
        Me.Label4.Text = "Açıklama:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(1184, 415)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(73, 13)
        Me.Label13.TabIndex = 115
        Me.Label13.Text = "Toplam Tutar:"
        '
        'txt_mny_toplamtutar
        '
        Me.txt_mny_toplamtutar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_toplamtutar.Enabled = False
        Me.txt_mny_toplamtutar.Location = New System.Drawing.Point(1260, 411)
        Me.txt_mny_toplamtutar.Name = "txt_mny_toplamtutar"
        Me.txt_mny_toplamtutar.ReadOnly = True
        Me.txt_mny_toplamtutar.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_toplamtutar.TabIndex = 114
        Me.txt_mny_toplamtutar.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(1180, 389)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 13)
        Me.Label9.TabIndex = 65
        Me.Label9.Text = "Toplam Miktar:"
        '
        'txt_int_toplammiktar
        '
        Me.txt_int_toplammiktar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_toplammiktar.Enabled = False
        Me.txt_int_toplammiktar.Location = New System.Drawing.Point(1260, 385)
        Me.txt_int_toplammiktar.Name = "txt_int_toplammiktar"
        Me.txt_int_toplammiktar.ReadOnly = True
        Me.txt_int_toplammiktar.Size = New System.Drawing.Size(100, 20)
        Me.txt_int_toplammiktar.TabIndex = 64
        Me.txt_int_toplammiktar.Text = "0"
        '
        'ddl_int_depogiris_id
        '
        Me.ddl_int_depogiris_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ddl_int_depogiris_id.FormattingEnabled = True
        Me.ddl_int_depogiris_id.Location = New System.Drawing.Point(104, 48)
        Me.ddl_int_depogiris_id.Name = "ddl_int_depogiris_id"
        Me.ddl_int_depogiris_id.Size = New System.Drawing.Size(78, 21)
        Me.ddl_int_depogiris_id.TabIndex = 78
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(28, 29)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(70, 13)
        Me.Label15.TabIndex = 98
        Me.Label15.Text = "Fiş Numarası:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(28, 52)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(70, 13)
        Me.Label17.TabIndex = 79
        Me.Label17.Text = "Giriş Deposu:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(47, 6)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(52, 13)
        Me.Label14.TabIndex = 99
        Me.Label14.Text = "Fiş Tarihi:"
        '
        'btnfaturatarihsec
        '
        Me.btnfaturatarihsec.BackgroundImage = CType(resources.GetObject("btnfaturatarihsec.BackgroundImage"), System.Drawing.Image)
        Me.btnfaturatarihsec.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnfaturatarihsec.Image = CType(resources.GetObject("btnfaturatarihsec.Image"), System.Drawing.Image)
        Me.btnfaturatarihsec.Location = New System.Drawing.Point(185, 0)
        Me.btnfaturatarihsec.Name = "btnfaturatarihsec"
        Me.btnfaturatarihsec.Size = New System.Drawing.Size(28, 25)
        Me.btnfaturatarihsec.TabIndex = 116
        Me.btnfaturatarihsec.UseVisualStyleBackColor = True
        '
        'msk_dat_fistarihi
        '
        Me.msk_dat_fistarihi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.msk_dat_fistarihi.Location = New System.Drawing.Point(105, 3)
        Me.msk_dat_fistarihi.Mask = "00/00/0000"
        Me.msk_dat_fistarihi.Name = "msk_dat_fistarihi"
        Me.msk_dat_fistarihi.Size = New System.Drawing.Size(78, 20)
        Me.msk_dat_fistarihi.TabIndex = 41
        Me.msk_dat_fistarihi.ValidatingType = GetType(Date)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 83)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 120
        Me.Label1.Text = "Geldiği Bölüm:"
        '
        'txt_nva_fisno
        '
        Me.txt_nva_fisno.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_fisno.Location = New System.Drawing.Point(104, 26)
        Me.txt_nva_fisno.Name = "txt_nva_fisno"
        Me.txt_nva_fisno.Size = New System.Drawing.Size(80, 20)
        Me.txt_nva_fisno.TabIndex = 121
        '
        'ddl_int_fisislemturu_id
        '
        Me.ddl_int_fisislemturu_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ddl_int_fisislemturu_id.Enabled = False
        Me.ddl_int_fisislemturu_id.FormattingEnabled = True
        Me.ddl_int_fisislemturu_id.Location = New System.Drawing.Point(104, 100)
        Me.ddl_int_fisislemturu_id.Name = "ddl_int_fisislemturu_id"
        Me.ddl_int_fisislemturu_id.Size = New System.Drawing.Size(118, 21)
        Me.ddl_int_fisislemturu_id.TabIndex = 122
        Me.ddl_int_fisislemturu_id.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(59, 104)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 13)
        Me.Label6.TabIndex = 123
        Me.Label6.Text = "Fisturu:"
        Me.Label6.Visible = False
        '
        'ddl_int_bolum_id
        '
        Me.ddl_int_bolum_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ddl_int_bolum_id.FormattingEnabled = True
        Me.ddl_int_bolum_id.Location = New System.Drawing.Point(104, 75)
        Me.ddl_int_bolum_id.Name = "ddl_int_bolum_id"
        Me.ddl_int_bolum_id.Size = New System.Drawing.Size(78, 21)
        Me.ddl_int_bolum_id.TabIndex = 124
        '
        'txt_int_fis_id
        '
        Me.txt_int_fis_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_fis_id.Enabled = False
        Me.txt_int_fis_id.Location = New System.Drawing.Point(42, 161)
        Me.txt_int_fis_id.Name = "txt_int_fis_id"
        Me.txt_int_fis_id.ReadOnly = True
        Me.txt_int_fis_id.Size = New System.Drawing.Size(57, 20)
        Me.txt_int_fis_id.TabIndex = 131
        Me.txt_int_fis_id.Text = "-1"
        Me.txt_int_fis_id.Visible = False
        '
        'txt_int_stokhareket_id
        '
        Me.txt_int_stokhareket_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_stokhareket_id.Enabled = False
        Me.txt_int_stokhareket_id.Location = New System.Drawing.Point(194, 161)
        Me.txt_int_stokhareket_id.Name = "txt_int_stokhareket_id"
        Me.txt_int_stokhareket_id.ReadOnly = True
        Me.txt_int_stokhareket_id.Size = New System.Drawing.Size(79, 20)
        Me.txt_int_stokhareket_id.TabIndex = 132
        Me.txt_int_stokhareket_id.Text = "-1"
        Me.txt_int_stokhareket_id.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(109, 164)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 13)
        Me.Label8.TabIndex = 133
        Me.Label8.Text = "Stokhareket_id:"
        Me.Label8.Visible = False
        '
        'btnfisliste
        '
        Me.btnfisliste.Image = CType(resources.GetObject("btnfisliste.Image"), System.Drawing.Image)
        Me.btnfisliste.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnfisliste.Location = New System.Drawing.Point(577, 152)
        Me.btnfisliste.Name = "btnfisliste"
        Me.btnfisliste.Size = New System.Drawing.Size(70, 26)
        Me.btnfisliste.TabIndex = 135
        Me.btnfisliste.Text = "&Fiş Liste"
        Me.btnfisliste.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnfisliste.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 164)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 13)
        Me.Label7.TabIndex = 134
        Me.Label7.Text = "fis_id:"
        Me.Label7.Visible = False
        '
        'ddl_int_hareket_id
        '
        Me.ddl_int_hareket_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ddl_int_hareket_id.Enabled = False
        Me.ddl_int_hareket_id.FormattingEnabled = True
        Me.ddl_int_hareket_id.Location = New System.Drawing.Point(104, 127)
        Me.ddl_int_hareket_id.Name = "ddl_int_hareket_id"
        Me.ddl_int_hareket_id.Size = New System.Drawing.Size(69, 21)
        Me.ddl_int_hareket_id.TabIndex = 133
        Me.ddl_int_hareket_id.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(28, 130)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(73, 13)
        Me.Label10.TabIndex = 134
        Me.Label10.Text = "Hareket Türü:"
        Me.Label10.Visible = False
        '
        'msk_dat_fissaati
        '
        Me.msk_dat_fissaati.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.msk_dat_fissaati.Location = New System.Drawing.Point(215, 4)
        Me.msk_dat_fissaati.Mask = "00:00:00"
        Me.msk_dat_fissaati.Name = "msk_dat_fissaati"
        Me.msk_dat_fissaati.Size = New System.Drawing.Size(47, 20)
        Me.msk_dat_fissaati.TabIndex = 145
        '
        'btnfaturaolustur
        '
        Me.btnfaturaolustur.Image = CType(resources.GetObject("btnfaturaolustur.Image"), System.Drawing.Image)
        Me.btnfaturaolustur.Location = New System.Drawing.Point(186, 26)
        Me.btnfaturaolustur.Name = "btnfaturaolustur"
        Me.btnfaturaolustur.Size = New System.Drawing.Size(22, 20)
        Me.btnfaturaolustur.TabIndex = 147
        Me.btnfaturaolustur.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(303, 35)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(56, 13)
        Me.Label20.TabIndex = 148
        Me.Label20.Text = "Cari Kodu:"
        '
        'txt_nva_carikodu
        '
        Me.txt_nva_carikodu.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_carikodu.Location = New System.Drawing.Point(362, 32)
        Me.txt_nva_carikodu.Name = "txt_nva_carikodu"
        Me.txt_nva_carikodu.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_carikodu.TabIndex = 149
        '
        'btncarikartac
        '
        Me.btncarikartac.Image = CType(resources.GetObject("btncarikartac.Image"), System.Drawing.Image)
        Me.btncarikartac.Location = New System.Drawing.Point(463, 6)
        Me.btncarikartac.Name = "btncarikartac"
        Me.btncarikartac.Size = New System.Drawing.Size(30, 25)
        Me.btncarikartac.TabIndex = 150
        Me.btncarikartac.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(313, 61)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(46, 13)
        Me.Label19.TabIndex = 151
        Me.Label19.Text = "Cari Adı:"
        '
        'txt_nva_cariadi
        '
        Me.txt_nva_cariadi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_cariadi.Location = New System.Drawing.Point(362, 57)
        Me.txt_nva_cariadi.Name = "txt_nva_cariadi"
        Me.txt_nva_cariadi.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_cariadi.TabIndex = 152
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(315, 11)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(45, 13)
        Me.Label18.TabIndex = 153
        Me.Label18.Text = "Cari No:"
        '
        'txt_int_cari_id
        '
        Me.txt_int_cari_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_cari_id.Location = New System.Drawing.Point(363, 8)
        Me.txt_int_cari_id.Name = "txt_int_cari_id"
        Me.txt_int_cari_id.ReadOnly = True
        Me.txt_int_cari_id.Size = New System.Drawing.Size(100, 20)
        Me.txt_int_cari_id.TabIndex = 154
        '
        'pnl_tbl_malzemehareket
        '
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.btndepo)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label24)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_nva_durumu)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label32)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_int_fatura_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_int_cari_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label18)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_nva_cariadi)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label19)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.btncarikartac)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_nva_carikodu)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label20)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.btnfaturaolustur)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.msk_dat_fissaati)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label10)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.ddl_int_hareket_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label7)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label8)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_int_stokhareket_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_int_fis_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.ddl_int_bolum_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label6)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.ddl_int_fisislemturu_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_nva_fisno)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label1)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.msk_dat_fistarihi)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.btnfaturatarihsec)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label14)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label17)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label15)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.ddl_int_depogiris_id)
        Me.pnl_tbl_malzemehareket.Location = New System.Drawing.Point(8, 10)
        Me.pnl_tbl_malzemehareket.Name = "pnl_tbl_malzemehareket"
        Me.pnl_tbl_malzemehareket.Size = New System.Drawing.Size(502, 196)
        Me.pnl_tbl_malzemehareket.TabIndex = 131
        '
        'btndepo
        '
        Me.btndepo.Image = CType(resources.GetObject("btndepo.Image"), System.Drawing.Image)
        Me.btndepo.Location = New System.Drawing.Point(183, 48)
        Me.btndepo.Name = "btndepo"
        Me.btndepo.Size = New System.Drawing.Size(30, 25)
        Me.btndepo.TabIndex = 163
        Me.btndepo.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(417, 160)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(47, 13)
        Me.Label24.TabIndex = 162
        Me.Label24.Text = "Durumu:"
        Me.Label24.Visible = False
        '
        'txt_nva_durumu
        '
        Me.txt_nva_durumu.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_durumu.Enabled = False
        Me.txt_nva_durumu.Location = New System.Drawing.Point(464, 157)
        Me.txt_nva_durumu.Name = "txt_nva_durumu"
        Me.txt_nva_durumu.ReadOnly = True
        Me.txt_nva_durumu.Size = New System.Drawing.Size(29, 20)
        Me.txt_nva_durumu.TabIndex = 161
        Me.txt_nva_durumu.Visible = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(289, 164)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(54, 13)
        Me.Label32.TabIndex = 160
        Me.Label32.Text = "Fatura_id:"
        Me.Label32.Visible = False
        '
        'txt_int_fatura_id
        '
        Me.txt_int_fatura_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_fatura_id.Enabled = False
        Me.txt_int_fatura_id.Location = New System.Drawing.Point(346, 161)
        Me.txt_int_fatura_id.Name = "txt_int_fatura_id"
        Me.txt_int_fatura_id.ReadOnly = True
        Me.txt_int_fatura_id.Size = New System.Drawing.Size(57, 20)
        Me.txt_int_fatura_id.TabIndex = 159
        Me.txt_int_fatura_id.Text = "-1"
        Me.txt_int_fatura_id.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(38, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Stok Kodu:"
        '
        'txt_nva_stokkodu
        '
        Me.txt_nva_stokkodu.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_stokkodu.Enabled = False
        Me.txt_nva_stokkodu.Location = New System.Drawing.Point(101, 54)
        Me.txt_nva_stokkodu.Name = "txt_nva_stokkodu"
        Me.txt_nva_stokkodu.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_stokkodu.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(305, 131)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 13)
        Me.Label12.TabIndex = 113
        Me.Label12.Text = "Tutar:"
        '
        'txt_mny_tutar
        '
        Me.txt_mny_tutar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_tutar.Enabled = False
        Me.txt_mny_tutar.Location = New System.Drawing.Point(343, 128)
        Me.txt_mny_tutar.Name = "txt_mny_tutar"
        Me.txt_mny_tutar.ReadOnly = True
        Me.txt_mny_tutar.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_tutar.TabIndex = 112
        Me.txt_mny_tutar.Text = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(66, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 125
        Me.Label2.Text = "Birim:"
        '
        'ddl_int_birim_id
        '
        Me.ddl_int_birim_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ddl_int_birim_id.FormattingEnabled = True
        Me.ddl_int_birim_id.Location = New System.Drawing.Point(101, 100)
        Me.ddl_int_birim_id.Name = "ddl_int_birim_id"
        Me.ddl_int_birim_id.Size = New System.Drawing.Size(78, 21)
        Me.ddl_int_birim_id.TabIndex = 126
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(48, 83)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(50, 13)
        Me.Label21.TabIndex = 127
        Me.Label21.Text = "Stok Adı:"
        '
        'txt_nva_stokadi
        '
        Me.txt_nva_stokadi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_stokadi.Enabled = False
        Me.txt_nva_stokadi.Location = New System.Drawing.Point(101, 79)
        Me.txt_nva_stokadi.Name = "txt_nva_stokadi"
        Me.txt_nva_stokadi.Size = New System.Drawing.Size(162, 20)
        Me.txt_nva_stokadi.TabIndex = 128
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(49, 6)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(49, 13)
        Me.Label26.TabIndex = 129
        Me.Label26.Text = "Stok No:"
        '
        'txt_int_stok_id
        '
        Me.txt_int_stok_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_stok_id.Enabled = False
        Me.txt_int_stok_id.Location = New System.Drawing.Point(101, 3)
        Me.txt_int_stok_id.Name = "txt_int_stok_id"
        Me.txt_int_stok_id.ReadOnly = True
        Me.txt_int_stok_id.Size = New System.Drawing.Size(100, 20)
        Me.txt_int_stok_id.TabIndex = 130
        '
        'lbldtyid
        '
        Me.lbldtyid.AutoSize = True
        Me.lbldtyid.Location = New System.Drawing.Point(4, 8)
        Me.lbldtyid.Name = "lbldtyid"
        Me.lbldtyid.Size = New System.Drawing.Size(0, 13)
        Me.lbldtyid.TabIndex = 130
        Me.lbldtyid.Visible = False
        '
        'btnstokekle
        '
        Me.btnstokekle.Image = CType(resources.GetObject("btnstokekle.Image"), System.Drawing.Image)
        Me.btnstokekle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnstokekle.Location = New System.Drawing.Point(419, 151)
        Me.btnstokekle.Name = "btnstokekle"
        Me.btnstokekle.Size = New System.Drawing.Size(77, 29)
        Me.btnstokekle.TabIndex = 133
        Me.btnstokekle.Text = "&Stok Ekle"
        Me.btnstokekle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnstokekle.UseVisualStyleBackColor = True
        '
        'btnstokcikar
        '
        Me.btnstokcikar.Image = CType(resources.GetObject("btnstokcikar.Image"), System.Drawing.Image)
        Me.btnstokcikar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnstokcikar.Location = New System.Drawing.Point(494, 151)
        Me.btnstokcikar.Name = "btnstokcikar"
        Me.btnstokcikar.Size = New System.Drawing.Size(82, 28)
        Me.btnstokcikar.TabIndex = 137
        Me.btnstokcikar.Text = "&Stok Çıkar"
        Me.btnstokcikar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnstokcikar.UseVisualStyleBackColor = True
        '
        'NewButton
        '
        Me.NewButton.Image = CType(resources.GetObject("btnyeni.Image"), System.Drawing.Image)
        Me.NewButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.NewButton.Location = New System.Drawing.Point(281, 151)
        Me.NewButton.Name = "btnyeni"
        Me.NewButton.Size = New System.Drawing.Size(65, 28)
        Me.NewButton.TabIndex = 134
        Me.NewButton.Text = "&Yeni Fiş"
        Me.NewButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.NewButton.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(54, 33)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 13)
        Me.Label11.TabIndex = 138
        Me.Label11.Text = "Barkod:"
        '
        'btnmalzemekartiac
        '
        Me.btnmalzemekartiac.Image = CType(resources.GetObject("btnmalzemekartiac.Image"), System.Drawing.Image)
        Me.btnmalzemekartiac.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnmalzemekartiac.Location = New System.Drawing.Point(201, 0)
        Me.btnmalzemekartiac.Name = "btnmalzemekartiac"
        Me.btnmalzemekartiac.Size = New System.Drawing.Size(30, 25)
        Me.btnmalzemekartiac.TabIndex = 140
        Me.btnmalzemekartiac.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnmalzemekartiac.UseVisualStyleBackColor = True
        '
        'txt_int_miktar
        '
        Me.txt_int_miktar.BackColor = System.Drawing.Color.Red
        Me.txt_int_miktar.ForeColor = System.Drawing.Color.White
        Me.txt_int_miktar.Location = New System.Drawing.Point(343, 82)
        Me.txt_int_miktar.Multiline = True
        Me.txt_int_miktar.Name = "txt_int_miktar"
        Me.txt_int_miktar.Size = New System.Drawing.Size(66, 20)
        Me.txt_int_miktar.TabIndex = 141
        Me.txt_int_miktar.Text = "1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(301, 86)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 142
        Me.Label5.Text = "Miktar:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(283, 12)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(57, 13)
        Me.Label23.TabIndex = 143
        Me.Label23.Text = "Birim Fiyat:"
        '
        'txt_mny_birimfiyat
        '
        Me.txt_mny_birimfiyat.BackColor = System.Drawing.Color.Red
        Me.txt_mny_birimfiyat.ForeColor = System.Drawing.Color.White
        Me.txt_mny_birimfiyat.Location = New System.Drawing.Point(343, 8)
        Me.txt_mny_birimfiyat.Name = "txt_mny_birimfiyat"
        Me.txt_mny_birimfiyat.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_birimfiyat.TabIndex = 144
        Me.txt_mny_birimfiyat.Text = "0"
        '
        'pnl_tbl_malzemehareketdetay
        '
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.ddl_int_parabirimi_id)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Button2)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txt_nva_barkod)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.VatIncludedComboBox)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label34)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txtara)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label33)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.btnyenistok)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txt_int_iskonto)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label16)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txt_int_kdv)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label25)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txt_mny_birimfiyat)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label23)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label5)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txt_int_miktar)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.btnmalzemekartiac)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label11)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.btnfisliste)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.NewButton)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.btnstokcikar)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.btnstokekle)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.lbldtyid)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txt_int_stok_id)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label26)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txt_nva_stokadi)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label21)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.ddl_int_birim_id)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label2)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txt_mny_tutar)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label12)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txt_nva_stokkodu)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label3)
        Me.pnl_tbl_malzemehareketdetay.Location = New System.Drawing.Point(512, 12)
        Me.pnl_tbl_malzemehareketdetay.Name = "pnl_tbl_malzemehareketdetay"
        Me.pnl_tbl_malzemehareketdetay.Size = New System.Drawing.Size(851, 194)
        Me.pnl_tbl_malzemehareketdetay.TabIndex = 132
        '
        'ddl_int_parabirimi_id
        '
        Me.ddl_int_parabirimi_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ddl_int_parabirimi_id.ForeColor = System.Drawing.Color.Black
        Me.ddl_int_parabirimi_id.FormattingEnabled = True
        Me.ddl_int_parabirimi_id.Location = New System.Drawing.Point(444, 8)
        Me.ddl_int_parabirimi_id.Name = "ddl_int_parabirimi_id"
        Me.ddl_int_parabirimi_id.Size = New System.Drawing.Size(38, 21)
        Me.ddl_int_parabirimi_id.TabIndex = 174
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(179, 99)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(30, 25)
        Me.Button2.TabIndex = 164
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txt_nva_barkod
        '
        Me.txt_nva_barkod.BackColor = System.Drawing.Color.Red
        Me.txt_nva_barkod.ForeColor = System.Drawing.Color.White
        Me.txt_nva_barkod.Location = New System.Drawing.Point(101, 28)
        Me.txt_nva_barkod.Multiline = True
        Me.txt_nva_barkod.Name = "txt_nva_barkod"
        Me.txt_nva_barkod.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_barkod.TabIndex = 165
        Me.txt_nva_barkod.Text = "0"
        '
        'VatIncludedComboBox
        '
        Me.VatIncludedComboBox.BackColor = System.Drawing.Color.Red
        Me.VatIncludedComboBox.FormattingEnabled = True
        Me.VatIncludedComboBox.Location = New System.Drawing.Point(343, 60)
        Me.VatIncludedComboBox.Name = "ddl_int_kdvdahilharic_id"
        Me.VatIncludedComboBox.Size = New System.Drawing.Size(78, 21)
        Me.VatIncludedComboBox.TabIndex = 164
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(282, 63)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(56, 13)
        Me.Label34.TabIndex = 163
        Me.Label34.Text = "Kdv Dahil:"
        '
        'txtara
        '
        Me.txtara.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtara.Location = New System.Drawing.Point(101, 162)
        Me.txtara.Name = "txtara"
        Me.txtara.Size = New System.Drawing.Size(162, 20)
        Me.txtara.TabIndex = 162
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(29, 165)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(69, 13)
        Me.Label33.TabIndex = 161
        Me.Label33.Text = "Stok Adı Ara:"
        '
        'btnyenistok
        '
        Me.btnyenistok.Image = CType(resources.GetObject("btnyenistok.Image"), System.Drawing.Image)
        Me.btnyenistok.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnyenistok.Location = New System.Drawing.Point(346, 151)
        Me.btnyenistok.Name = "btnyenistok"
        Me.btnyenistok.Size = New System.Drawing.Size(75, 28)
        Me.btnyenistok.TabIndex = 149
        Me.btnyenistok.Text = "&Yeni Stok"
        Me.btnyenistok.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnyenistok.UseVisualStyleBackColor = True
        '
        'txt_int_iskonto
        '
        Me.txt_int_iskonto.BackColor = System.Drawing.Color.Red
        Me.txt_int_iskonto.ForeColor = System.Drawing.Color.White
        Me.txt_int_iskonto.Location = New System.Drawing.Point(343, 105)
        Me.txt_int_iskonto.Name = "txt_int_iskonto"
        Me.txt_int_iskonto.Size = New System.Drawing.Size(100, 20)
        Me.txt_int_iskonto.TabIndex = 147
        Me.txt_int_iskonto.Text = "0"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(300, 108)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 13)
        Me.Label16.TabIndex = 148
        Me.Label16.Text = "İndirim:"
        '
        'txt_int_kdv
        '
        Me.txt_int_kdv.BackColor = System.Drawing.Color.Red
        Me.txt_int_kdv.ForeColor = System.Drawing.Color.White
        Me.txt_int_kdv.Location = New System.Drawing.Point(343, 34)
        Me.txt_int_kdv.Name = "txt_int_kdv"
        Me.txt_int_kdv.Size = New System.Drawing.Size(100, 20)
        Me.txt_int_kdv.TabIndex = 145
        Me.txt_int_kdv.Text = "0"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(311, 37)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(29, 13)
        Me.Label25.TabIndex = 146
        Me.Label25.Text = "Kdv:"
        '
        'dgv_tbl_stokhareket
        '
        Me.dgv_tbl_stokhareket.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv_tbl_stokhareket.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_tbl_stokhareket.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.stok_id, Me.stokhareket_id, Me.fatura_id, Me.ReceiptIdColumn, Me.stokkodu, Me.stokadi, Me.miktar, Me.birim, Me.birim_id, Me.birimfiyat, Me.parabirimi, Me.parabirimi_id, Me.UnitPriceTlColumn, Me.tutar, Me.indirim, Me.indirimtutari, Me.VatRateColumn, Me.VatAmountColumn, Me.geneltutar})
        Me.dgv_tbl_stokhareket.Location = New System.Drawing.Point(7, 212)
        Me.dgv_tbl_stokhareket.Name = "dgv_tbl_stokhareket"
        Me.dgv_tbl_stokhareket.Size = New System.Drawing.Size(1356, 167)
        Me.dgv_tbl_stokhareket.TabIndex = 140
        '
        'stok_id
        '
        Me.stok_id.DataPropertyName = "stok_id"
        Me.stok_id.HeaderText = "stok_id"
        Me.stok_id.Name = "stok_id"
        Me.stok_id.Visible = False
        '
        'stokhareket_id
        '
        Me.stokhareket_id.DataPropertyName = "stokhareket_id"
        Me.stokhareket_id.HeaderText = "stokhareket_id"
        Me.stokhareket_id.Name = "stokhareket_id"
        Me.stokhareket_id.Visible = False
        '
        'fatura_id
        '
        Me.fatura_id.DataPropertyName = "fatura_id"
        Me.fatura_id.HeaderText = "fatura_id"
        Me.fatura_id.Name = "fatura_id"
        Me.fatura_id.Visible = False
        '
        'ReceiptIdColumn
        '
        Me.ReceiptIdColumn.DataPropertyName = "fis_id"
        Me.ReceiptIdColumn.HeaderText = "fis_id"
        Me.ReceiptIdColumn.Name = "fis_id"
        Me.ReceiptIdColumn.Visible = False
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
        'parabirimi
        '
        Me.parabirimi.DataPropertyName = "parabirimi"
        Me.parabirimi.HeaderText = "Para Birimi"
        Me.parabirimi.Name = "parabirimi"
        '
        'parabirimi_id
        '
        Me.parabirimi_id.DataPropertyName = "parabirimi_id"
        Me.parabirimi_id.HeaderText = "parabirimi_id"
        Me.parabirimi_id.Name = "parabirimi_id"
        Me.parabirimi_id.Visible = False
        '
        'UnitPriceTlColumn
        '
        Me.UnitPriceTlColumn.DataPropertyName = "Tlbirimfiyat"
        Me.UnitPriceTlColumn.HeaderText = "Tl Birim Fiyat"
        Me.UnitPriceTlColumn.Name = "Tlbirimfiyat"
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
        'VatRateColumn
        '
        Me.VatRateColumn.DataPropertyName = "kdvorani"
        Me.VatRateColumn.HeaderText = "Kdv"
        Me.VatRateColumn.Name = "Kdv"
        '
        'VatAmountColumn
        '
        Me.VatAmountColumn.DataPropertyName = "kdvtutari"
        Me.VatAmountColumn.HeaderText = "Kdv Tutarı"
        Me.VatAmountColumn.Name = "kdvtutari"
        '
        'geneltutar
        '
        Me.geneltutar.DataPropertyName = "geneltutar"
        Me.geneltutar.HeaderText = "Genel Tutar"
        Me.geneltutar.Name = "geneltutar"
        '
        'lbluyari
        '
        Me.lbluyari.AutoSize = True
        Me.lbluyari.Location = New System.Drawing.Point(6, 589)
        Me.lbluyari.Name = "lbluyari"
        Me.lbluyari.Size = New System.Drawing.Size(0, 13)
        Me.lbluyari.TabIndex = 142
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(1189, 572)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(69, 13)
        Me.Label29.TabIndex = 169
        Me.Label29.Text = "Ödeme Türü:"
        '
        'ddl_int_odemeturu
        '
        Me.ddl_int_odemeturu.BackColor = System.Drawing.Color.Red
        Me.ddl_int_odemeturu.FormattingEnabled = True
        Me.ddl_int_odemeturu.Location = New System.Drawing.Point(1261, 568)
        Me.ddl_int_odemeturu.Name = "ddl_int_odemeturu"
        Me.ddl_int_odemeturu.Size = New System.Drawing.Size(101, 21)
        Me.ddl_int_odemeturu.TabIndex = 168
        '
        'btnfisguncelle
        '
        Me.btnfisguncelle.Image = CType(resources.GetObject("btnfisguncelle.Image"), System.Drawing.Image)
        Me.btnfisguncelle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnfisguncelle.Location = New System.Drawing.Point(1285, 595)
        Me.btnfisguncelle.Name = "btnfisguncelle"
        Me.btnfisguncelle.Size = New System.Drawing.Size(78, 29)
        Me.btnfisguncelle.TabIndex = 163
        Me.btnfisguncelle.Text = "Fiş Kaydet"
        Me.btnfisguncelle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnfisguncelle.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(1178, 545)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(81, 13)
        Me.Label22.TabIndex = 164
        Me.Label22.Text = "Açık/Kapalı Fiş:"
        '
        'ddl_int_odeme
        '
        Me.ddl_int_odeme.BackColor = System.Drawing.Color.Red
        Me.ddl_int_odeme.FormattingEnabled = True
        Me.ddl_int_odeme.Location = New System.Drawing.Point(1262, 541)
        Me.ddl_int_odeme.Name = "ddl_int_odeme"
        Me.ddl_int_odeme.Size = New System.Drawing.Size(101, 21)
        Me.ddl_int_odeme.TabIndex = 162
        '
        'btnfaturalandir
        '
        Me.btnfaturalandir.Image = CType(resources.GetObject("btnfaturalandir.Image"), System.Drawing.Image)
        Me.btnfaturalandir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnfaturalandir.Location = New System.Drawing.Point(1203, 596)
        Me.btnfaturalandir.Name = "btnfaturalandir"
        Me.btnfaturalandir.Size = New System.Drawing.Size(82, 28)
        Me.btnfaturalandir.TabIndex = 170
        Me.btnfaturalandir.Text = "&Faturalandır"
        Me.btnfaturalandir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnfaturalandir.UseVisualStyleBackColor = True
        '
        'txt_mny_geneltoplam
        '
        Me.txt_mny_geneltoplam.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_geneltoplam.Location = New System.Drawing.Point(1259, 515)
        Me.txt_mny_geneltoplam.Name = "txt_mny_geneltoplam"
        Me.txt_mny_geneltoplam.ReadOnly = True
        Me.txt_mny_geneltoplam.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_geneltoplam.TabIndex = 177
        Me.txt_mny_geneltoplam.Text = "0"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(1186, 519)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(70, 13)
        Me.Label27.TabIndex = 178
        Me.Label27.Text = "Fatura Tutarı:"
        '
        'txt_mny_toplamkdvtutari
        '
        Me.txt_mny_toplamkdvtutari.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_toplamkdvtutari.Location = New System.Drawing.Point(1259, 489)
        Me.txt_mny_toplamkdvtutari.Name = "txt_mny_toplamkdvtutari"
        Me.txt_mny_toplamkdvtutari.ReadOnly = True
        Me.txt_mny_toplamkdvtutari.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_toplamkdvtutari.TabIndex = 175
        Me.txt_mny_toplamkdvtutari.Text = "0"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(1189, 493)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(67, 13)
        Me.Label28.TabIndex = 176
        Me.Label28.Text = "Toplam Kdv:"
        '
        'txt_mny_toplamaratoplam
        '
        Me.txt_mny_toplamaratoplam.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_toplamaratoplam.Location = New System.Drawing.Point(1259, 463)
        Me.txt_mny_toplamaratoplam.Name = "txt_mny_toplamaratoplam"
        Me.txt_mny_toplamaratoplam.ReadOnly = True
        Me.txt_mny_toplamaratoplam.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_toplamaratoplam.TabIndex = 173
        Me.txt_mny_toplamaratoplam.Text = "0"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(1192, 467)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(64, 13)
        Me.Label30.TabIndex = 174
        Me.Label30.Text = "Ara Toplam:"
        '
        'txt_mny_toplamiskonto
        '
        Me.txt_mny_toplamiskonto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_toplamiskonto.Location = New System.Drawing.Point(1259, 437)
        Me.txt_mny_toplamiskonto.Name = "txt_mny_toplamiskonto"
        Me.txt_mny_toplamiskonto.ReadOnly = True
        Me.txt_mny_toplamiskonto.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_toplamiskonto.TabIndex = 171
        Me.txt_mny_toplamiskonto.Text = "0"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(1178, 442)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(78, 13)
        Me.Label31.TabIndex = 172
        Me.Label31.Text = "Toplam İndirim:"
        '
        'lbldoviz
        '
        Me.lbldoviz.AutoSize = True
        Me.lbldoviz.Location = New System.Drawing.Point(7, 522)
        Me.lbldoviz.Name = "lbldoviz"
        Me.lbldoviz.Size = New System.Drawing.Size(0, 13)
        Me.lbldoviz.TabIndex = 179
        '
        'StockEntryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(1375, 627)
        Me.Controls.Add(Me.lbldoviz)
        Me.Controls.Add(Me.txt_mny_geneltoplam)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.txt_mny_toplamkdvtutari)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.txt_mny_toplamaratoplam)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.txt_mny_toplamiskonto)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.btnfaturalandir)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.ddl_int_odemeturu)
        Me.Controls.Add(Me.btnfisguncelle)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.ddl_int_odeme)
        Me.Controls.Add(Me.lbluyari)
        Me.Controls.Add(Me.dgv_tbl_stokhareket)
        Me.Controls.Add(Me.txt_nva_aciklama)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.pnl_tbl_malzemehareketdetay)
        Me.Controls.Add(Me.pnl_tbl_malzemehareket)
        Me.Controls.Add(Me.txt_mny_toplamtutar)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txt_int_toplammiktar)
        Me.Controls.Add(Me.Label9)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmhrkstokgiris"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stok Giriş Fişi"
        Me.pnl_tbl_malzemehareket.ResumeLayout(False)
        Me.pnl_tbl_malzemehareket.PerformLayout()
        Me.pnl_tbl_malzemehareketdetay.ResumeLayout(False)
        Me.pnl_tbl_malzemehareketdetay.PerformLayout()
        CType(Me.dgv_tbl_stokhareket, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
