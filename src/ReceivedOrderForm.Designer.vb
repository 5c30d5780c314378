Partial Class ReceivedOrderForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReceivedOrderForm))
        Me.btnfaturaguncelle = New System.Windows.Forms.Button()
        Me.txt_nva_aciklama = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtara = New System.Windows.Forms.TextBox()
        Me.btnyenistok = New System.Windows.Forms.Button()
        Me.txt_nva_barkod = New System.Windows.Forms.TextBox()
        Me.btnyenifatura = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txt_int_toplammiktar = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnstokcikar = New System.Windows.Forms.Button()
        Me.btnstokekle = New System.Windows.Forms.Button()
        Me.txt_mny_birimfiyat = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txt_int_miktar = New System.Windows.Forms.TextBox()
        Me.txt_int_iskonto = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txt_int_kdv = New System.Windows.Forms.TextBox()
        Me.txt_mny_toplamtutar = New System.Windows.Forms.TextBox()
        Me.txt_nva_stokkodu = New System.Windows.Forms.TextBox()
        Me.btnfisliste = New System.Windows.Forms.Button()
        Me.pnl_tbl_malzemehareketdetay = New System.Windows.Forms.Panel()
        Me.ddl_int_parabirimi_id = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.VatIncludedComboBox = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lbldtyid = New System.Windows.Forms.Label()
        Me.txt_int_stok_id = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txt_nva_stokadi = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ddl_int_birim_id = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_mny_tutar = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnmalzemekartiac = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.msk_dat_faturasaati = New System.Windows.Forms.MaskedTextBox()
        Me.btnfaturatarihsec = New System.Windows.Forms.Button()
        Me.msk_dat_faturatarihi = New System.Windows.Forms.MaskedTextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txt_int_siparis_id = New System.Windows.Forms.TextBox()
        Me.txt_nva_durumu = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lbluyari = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txt_mny_toplamkdvtutari = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txt_mny_toplamaratoplam = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txt_mny_geneltoplam = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.pnl_tbl_malzemehareket = New System.Windows.Forms.Panel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txt_int_teklifbaslik_id = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txt_int_irsaliye_id = New System.Windows.Forms.TextBox()
        Me.txt_int_stokhareket_id = New System.Windows.Forms.TextBox()
        Me.txt_int_fatura_id = New System.Windows.Forms.TextBox()
        Me.ddl_int_depocikis_id = New System.Windows.Forms.ComboBox()
        Me.msk_dat_gecerliliktarihi = New System.Windows.Forms.MaskedTextBox()
        Me.ActualShipDateButton = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnfaturaolustur = New System.Windows.Forms.Button()
        Me.txt_int_cari_id = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txt_nva_cariadi = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btncarikartac = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_nva_carikodu = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ddl_int_faturaislemturu_id = New System.Windows.Forms.ComboBox()
        Me.txt_nva_faturano = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txt_mny_toplamiskonto = New System.Windows.Forms.TextBox()
        Me.btnfaturalandir = New System.Windows.Forms.Button()
        Me.DeliveryNoteButton = New System.Windows.Forms.Button()
        Me.dgv_tbl_stokhareket = New System.Windows.Forms.DataGridView()
        Me.stok_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.siparisdetay_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fatura_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.siparisbaslik_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stokkodu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stokadi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.miktar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.birim = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.birim_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.birimfiyat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.parabirimi_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.parabirimi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TlBirimFiyat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tutar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.indirim = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.indirimtutari = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VatRateColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VatAmountColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.geneltutar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lbldoviz = New System.Windows.Forms.Label()
        Me.pnl_tbl_malzemehareketdetay.SuspendLayout()
        Me.pnl_tbl_malzemehareket.SuspendLayout()
        CType(Me.dgv_tbl_stokhareket, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnfaturaguncelle
        '
        Me.btnfaturaguncelle.Image = CType(resources.GetObject("btnfaturaguncelle.Image"), System.Drawing.Image)
        Me.btnfaturaguncelle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnfaturaguncelle.Location = New System.Drawing.Point(1243, 475)
        Me.btnfaturaguncelle.Name = "btnfaturaguncelle"
        Me.btnfaturaguncelle.Size = New System.Drawing.Size(95, 29)
        Me.btnfaturaguncelle.TabIndex = 208
        Me.btnfaturaguncelle.Text = "Sipariş Kaydet"
        Me.btnfaturaguncelle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnfaturaguncelle.UseVisualStyleBackColor = True
        '
        'txt_nva_aciklama
        '
        Me.txt_nva_aciklama.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_aciklama.Location = New System.Drawing.Point(64, 376)
        Me.txt_nva_aciklama.Multiline = True
        Me.txt_nva_aciklama.Name = "txt_nva_aciklama"
        Me.txt_nva_aciklama.Size = New System.Drawing.Size(653, 57)
        Me.txt_nva_aciklama.TabIndex = 196
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 379)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 194
        Me.Label4.Text = "Açıklama:"
        '
        'txtara
        '
        Me.txtara.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtara.Location = New System.Drawing.Point(82, 150)
        Me.txtara.Name = "txtara"
        Me.txtara.Size = New System.Drawing.Size(162, 20)
        Me.txtara.TabIndex = 170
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
        'txt_nva_barkod
        '
        Me.txt_nva_barkod.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_barkod.Location = New System.Drawing.Point(79, 67)
        Me.txt_nva_barkod.Name = "txt_nva_barkod"
        Me.txt_nva_barkod.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_barkod.TabIndex = 153
        '
        'btnyenifatura
        '
        Me.btnyenifatura.Image = CType(resources.GetObject("btnyenifatura.Image"), System.Drawing.Image)
        Me.btnyenifatura.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnyenifatura.Location = New System.Drawing.Point(261, 159)
        Me.btnyenifatura.Name = "btnyenifatura"
        Me.btnyenifatura.Size = New System.Drawing.Size(84, 27)
        Me.btnyenifatura.TabIndex = 150
        Me.btnyenifatura.Text = "&Yeni Sipariş"
        Me.btnyenifatura.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnyenifatura.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(128, 150)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 13)
        Me.Label7.TabIndex = 144
        Me.Label7.Text = "Fatura_id:"
        Me.Label7.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(1062, 349)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(73, 13)
        Me.Label13.TabIndex = 192
        Me.Label13.Text = "Toplam Tutar:"
        '
        'txt_int_toplammiktar
        '
        Me.txt_int_toplammiktar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_toplammiktar.Location = New System.Drawing.Point(1140, 318)
        Me.txt_int_toplammiktar.Name = "txt_int_toplammiktar"
        Me.txt_int_toplammiktar.ReadOnly = True
        Me.txt_int_toplammiktar.Size = New System.Drawing.Size(100, 20)
        Me.txt_int_toplammiktar.TabIndex = 189
        Me.txt_int_toplammiktar.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(1058, 322)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 13)
        Me.Label9.TabIndex = 190
        Me.Label9.Text = "Toplam Miktar:"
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
        'txt_mny_toplamtutar
        '
        Me.txt_mny_toplamtutar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_toplamtutar.Location = New System.Drawing.Point(1140, 344)
        Me.txt_mny_toplamtutar.Name = "txt_mny_toplamtutar"
        Me.txt_mny_toplamtutar.ReadOnly = True
        Me.txt_mny_toplamtutar.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_toplamtutar.TabIndex = 191
        Me.txt_mny_toplamtutar.Text = "0"
        '
        'txt_nva_stokkodu
        '
        Me.txt_nva_stokkodu.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_stokkodu.Location = New System.Drawing.Point(79, 41)
        Me.txt_nva_stokkodu.Name = "txt_nva_stokkodu"
        Me.txt_nva_stokkodu.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_stokkodu.TabIndex = 1
        '
        'btnfisliste
        '
        Me.btnfisliste.Image = CType(resources.GetObject("btnfisliste.Image"), System.Drawing.Image)
        Me.btnfisliste.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnfisliste.Location = New System.Drawing.Point(584, 158)
        Me.btnfisliste.Name = "btnfisliste"
        Me.btnfisliste.Size = New System.Drawing.Size(88, 26)
        Me.btnfisliste.TabIndex = 145
        Me.btnfisliste.Text = "&Sipariş Liste"
        Me.btnfisliste.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnfisliste.UseVisualStyleBackColor = True
        '
        'pnl_tbl_malzemehareketdetay
        '
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.ddl_int_parabirimi_id)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Button1)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txtara)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label33)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.VatIncludedComboBox)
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
        Me.pnl_tbl_malzemehareketdetay.Location = New System.Drawing.Point(473, 2)
        Me.pnl_tbl_malzemehareketdetay.Name = "pnl_tbl_malzemehareketdetay"
        Me.pnl_tbl_malzemehareketdetay.Size = New System.Drawing.Size(872, 190)
        Me.pnl_tbl_malzemehareketdetay.TabIndex = 195
        '
        'ddl_int_parabirimi_id
        '
        Me.ddl_int_parabirimi_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ddl_int_parabirimi_id.ForeColor = System.Drawing.Color.Black
        Me.ddl_int_parabirimi_id.FormattingEnabled = True
        Me.ddl_int_parabirimi_id.Location = New System.Drawing.Point(436, 11)
        Me.ddl_int_parabirimi_id.Name = "ddl_int_parabirimi_id"
        Me.ddl_int_parabirimi_id.Size = New System.Drawing.Size(38, 21)
        Me.ddl_int_parabirimi_id.TabIndex = 174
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
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(10, 158)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(69, 13)
        Me.Label33.TabIndex = 169
        Me.Label33.Text = "Stok Adı Ara:"
        '
        'VatIncludedComboBox
        '
        Me.VatIncludedComboBox.BackColor = System.Drawing.Color.Red
        Me.VatIncludedComboBox.FormattingEnabled = True
        Me.VatIncludedComboBox.Location = New System.Drawing.Point(334, 63)
        Me.VatIncludedComboBox.Name = "ddl_int_kdvdahilharic_id"
        Me.VatIncludedComboBox.Size = New System.Drawing.Size(78, 21)
        Me.VatIncludedComboBox.TabIndex = 166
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
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(32, 71)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 13)
        Me.Label5.TabIndex = 152
        Me.Label5.Text = "Barkod:"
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
        Me.btnmalzemekartiac.Location = New System.Drawing.Point(180, 12)
        Me.btnmalzemekartiac.Name = "btnmalzemekartiac"
        Me.btnmalzemekartiac.Size = New System.Drawing.Size(30, 25)
        Me.btnmalzemekartiac.TabIndex = 87
        Me.btnmalzemekartiac.UseVisualStyleBackColor = True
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
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(373, 150)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(47, 13)
        Me.Label32.TabIndex = 156
        Me.Label32.Text = "Durumu:"
        Me.Label32.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(7, 145)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(55, 13)
        Me.Label31.TabIndex = 154
        Me.Label31.Text = "Siparis_id:"
        Me.Label31.Visible = False
        '
        'txt_int_siparis_id
        '
        Me.txt_int_siparis_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_siparis_id.Enabled = False
        Me.txt_int_siparis_id.Location = New System.Drawing.Point(65, 143)
        Me.txt_int_siparis_id.Name = "txt_int_siparis_id"
        Me.txt_int_siparis_id.ReadOnly = True
        Me.txt_int_siparis_id.Size = New System.Drawing.Size(57, 20)
        Me.txt_int_siparis_id.TabIndex = 153
        Me.txt_int_siparis_id.Text = "-1"
        Me.txt_int_siparis_id.Visible = False
        '
        'txt_nva_durumu
        '
        Me.txt_nva_durumu.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_durumu.Enabled = False
        Me.txt_nva_durumu.Location = New System.Drawing.Point(420, 147)
        Me.txt_nva_durumu.Name = "txt_nva_durumu"
        Me.txt_nva_durumu.ReadOnly = True
        Me.txt_nva_durumu.Size = New System.Drawing.Size(29, 20)
        Me.txt_nva_durumu.TabIndex = 155
        Me.txt_nva_durumu.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(248, 149)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 13)
        Me.Label8.TabIndex = 143
        Me.Label8.Text = "siparisdetay_id:"
        Me.Label8.Visible = False
        '
        'lbluyari
        '
        Me.lbluyari.AutoSize = True
        Me.lbluyari.Location = New System.Drawing.Point(22, 523)
        Me.lbluyari.Name = "lbluyari"
        Me.lbluyari.Size = New System.Drawing.Size(0, 13)
        Me.lbluyari.TabIndex = 205
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(1163, 454)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(70, 13)
        Me.Label25.TabIndex = 204
        Me.Label25.Text = "Fatura Tutarı:"
        '
        'txt_mny_toplamkdvtutari
        '
        Me.txt_mny_toplamkdvtutari.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_toplamkdvtutari.Location = New System.Drawing.Point(1238, 423)
        Me.txt_mny_toplamkdvtutari.Name = "txt_mny_toplamkdvtutari"
        Me.txt_mny_toplamkdvtutari.ReadOnly = True
        Me.txt_mny_toplamkdvtutari.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_toplamkdvtutari.TabIndex = 201
        Me.txt_mny_toplamkdvtutari.Text = "0"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(1166, 428)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(67, 13)
        Me.Label24.TabIndex = 202
        Me.Label24.Text = "Toplam Kdv:"
        '
        'txt_mny_toplamaratoplam
        '
        Me.txt_mny_toplamaratoplam.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_toplamaratoplam.Location = New System.Drawing.Point(1238, 397)
        Me.txt_mny_toplamaratoplam.Name = "txt_mny_toplamaratoplam"
        Me.txt_mny_toplamaratoplam.ReadOnly = True
        Me.txt_mny_toplamaratoplam.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_toplamaratoplam.TabIndex = 199
        Me.txt_mny_toplamaratoplam.Text = "0"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(1169, 400)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(64, 13)
        Me.Label22.TabIndex = 200
        Me.Label22.Text = "Ara Toplam:"
        '
        'txt_mny_geneltoplam
        '
        Me.txt_mny_geneltoplam.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_geneltoplam.Location = New System.Drawing.Point(1238, 449)
        Me.txt_mny_geneltoplam.Name = "txt_mny_geneltoplam"
        Me.txt_mny_geneltoplam.ReadOnly = True
        Me.txt_mny_geneltoplam.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_geneltoplam.TabIndex = 203
        Me.txt_mny_geneltoplam.Text = "0"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(1155, 376)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(78, 13)
        Me.Label20.TabIndex = 198
        Me.Label20.Text = "Toplam İndirim:"
        '
        'pnl_tbl_malzemehareket
        '
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label35)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_int_teklifbaslik_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Button2)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label23)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_int_irsaliye_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label32)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_nva_durumu)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label31)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_int_siparis_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.msk_dat_faturasaati)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label7)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label8)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_int_stokhareket_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_int_fatura_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.ddl_int_depocikis_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.msk_dat_gecerliliktarihi)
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
        Me.pnl_tbl_malzemehareket.Location = New System.Drawing.Point(1, 2)
        Me.pnl_tbl_malzemehareket.Name = "pnl_tbl_malzemehareket"
        Me.pnl_tbl_malzemehareket.Size = New System.Drawing.Size(466, 190)
        Me.pnl_tbl_malzemehareket.TabIndex = 193
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(333, 115)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(46, 13)
        Me.Label35.TabIndex = 174
        Me.Label35.Text = "teklif_id:"
        Me.Label35.Visible = False
        '
        'txt_int_teklifbaslik_id
        '
        Me.txt_int_teklifbaslik_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_teklifbaslik_id.Enabled = False
        Me.txt_int_teklifbaslik_id.Location = New System.Drawing.Point(382, 111)
        Me.txt_int_teklifbaslik_id.Name = "txt_int_teklifbaslik_id"
        Me.txt_int_teklifbaslik_id.ReadOnly = True
        Me.txt_int_teklifbaslik_id.Size = New System.Drawing.Size(57, 20)
        Me.txt_int_teklifbaslik_id.TabIndex = 173
        Me.txt_int_teklifbaslik_id.Text = "-1"
        Me.txt_int_teklifbaslik_id.Visible = False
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
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(208, 119)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(56, 13)
        Me.Label23.TabIndex = 158
        Me.Label23.Text = "İrsaliye_id:"
        Me.Label23.Visible = False
        '
        'txt_int_irsaliye_id
        '
        Me.txt_int_irsaliye_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_irsaliye_id.Enabled = False
        Me.txt_int_irsaliye_id.Location = New System.Drawing.Point(265, 116)
        Me.txt_int_irsaliye_id.Name = "txt_int_irsaliye_id"
        Me.txt_int_irsaliye_id.ReadOnly = True
        Me.txt_int_irsaliye_id.Size = New System.Drawing.Size(57, 20)
        Me.txt_int_irsaliye_id.TabIndex = 157
        Me.txt_int_irsaliye_id.Text = "-1"
        Me.txt_int_irsaliye_id.Visible = False
        '
        'txt_int_stokhareket_id
        '
        Me.txt_int_stokhareket_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_stokhareket_id.Enabled = False
        Me.txt_int_stokhareket_id.Location = New System.Drawing.Point(333, 146)
        Me.txt_int_stokhareket_id.Name = "txt_int_stokhareket_id"
        Me.txt_int_stokhareket_id.ReadOnly = True
        Me.txt_int_stokhareket_id.Size = New System.Drawing.Size(34, 20)
        Me.txt_int_stokhareket_id.TabIndex = 142
        Me.txt_int_stokhareket_id.Text = "-1"
        Me.txt_int_stokhareket_id.Visible = False
        '
        'txt_int_fatura_id
        '
        Me.txt_int_fatura_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_fatura_id.Enabled = False
        Me.txt_int_fatura_id.Location = New System.Drawing.Point(185, 147)
        Me.txt_int_fatura_id.Name = "txt_int_fatura_id"
        Me.txt_int_fatura_id.ReadOnly = True
        Me.txt_int_fatura_id.Size = New System.Drawing.Size(57, 20)
        Me.txt_int_fatura_id.TabIndex = 141
        Me.txt_int_fatura_id.Text = "-1"
        Me.txt_int_fatura_id.Visible = False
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
        'msk_dat_gecerliliktarihi
        '
        Me.msk_dat_gecerliliktarihi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.msk_dat_gecerliliktarihi.Location = New System.Drawing.Point(105, 35)
        Me.msk_dat_gecerliliktarihi.Mask = "00/00/0000"
        Me.msk_dat_gecerliliktarihi.Name = "msk_dat_gecerliliktarihi"
        Me.msk_dat_gecerliliktarihi.Size = New System.Drawing.Size(69, 20)
        Me.msk_dat_gecerliliktarihi.TabIndex = 136
        Me.msk_dat_gecerliliktarihi.ValidatingType = GetType(Date)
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
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(21, 38)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(82, 13)
        Me.Label10.TabIndex = 137
        Me.Label10.Text = "Geçerlilik Tarihi:"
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
        Me.Label6.Location = New System.Drawing.Point(37, 113)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 13)
        Me.Label6.TabIndex = 123
        Me.Label6.Text = "Sipariş Türü:"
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
        Me.Label14.Location = New System.Drawing.Point(33, 12)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(70, 13)
        Me.Label14.TabIndex = 99
        Me.Label14.Text = "Sipariş Tarihi:"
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
        Me.Label15.Location = New System.Drawing.Point(15, 65)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(88, 13)
        Me.Label15.TabIndex = 98
        Me.Label15.Text = "Sipariş Numarası:"
        '
        'txt_mny_toplamiskonto
        '
        Me.txt_mny_toplamiskonto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_toplamiskonto.Location = New System.Drawing.Point(1238, 371)
        Me.txt_mny_toplamiskonto.Name = "txt_mny_toplamiskonto"
        Me.txt_mny_toplamiskonto.ReadOnly = True
        Me.txt_mny_toplamiskonto.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_toplamiskonto.TabIndex = 197
        Me.txt_mny_toplamiskonto.Text = "0"
        '
        'btnfaturalandir
        '
        Me.btnfaturalandir.Image = CType(resources.GetObject("btnfaturalandir.Image"), System.Drawing.Image)
        Me.btnfaturalandir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnfaturalandir.Location = New System.Drawing.Point(1072, 476)
        Me.btnfaturalandir.Name = "btnfaturalandir"
        Me.btnfaturalandir.Size = New System.Drawing.Size(82, 28)
        Me.btnfaturalandir.TabIndex = 215
        Me.btnfaturalandir.Text = "&Faturalandır"
        Me.btnfaturalandir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnfaturalandir.UseVisualStyleBackColor = True
        '
        'DeliveryNoteButton
        '
        Me.DeliveryNoteButton.Image = CType(resources.GetObject("btnirsaliye.Image"), System.Drawing.Image)
        Me.DeliveryNoteButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DeliveryNoteButton.Location = New System.Drawing.Point(1153, 476)
        Me.DeliveryNoteButton.Name = "btnirsaliye"
        Me.DeliveryNoteButton.Size = New System.Drawing.Size(90, 28)
        Me.DeliveryNoteButton.TabIndex = 216
        Me.DeliveryNoteButton.Text = "&İrsaliyelendir"
        Me.DeliveryNoteButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DeliveryNoteButton.UseVisualStyleBackColor = True
        '
        'dgv_tbl_stokhareket
        '
        Me.dgv_tbl_stokhareket.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv_tbl_stokhareket.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_tbl_stokhareket.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.stok_id, Me.siparisdetay_id, Me.fatura_id, Me.siparisbaslik_id, Me.stokkodu, Me.stokadi, Me.miktar, Me.birim, Me.birim_id, Me.birimfiyat, Me.parabirimi_id, Me.parabirimi, Me.TlBirimFiyat, Me.tutar, Me.indirim, Me.indirimtutari, Me.VatRateColumn, Me.VatAmountColumn, Me.geneltutar})
        Me.dgv_tbl_stokhareket.Location = New System.Drawing.Point(1, 198)
        Me.dgv_tbl_stokhareket.Name = "dgv_tbl_stokhareket"
        Me.dgv_tbl_stokhareket.Size = New System.Drawing.Size(1344, 167)
        Me.dgv_tbl_stokhareket.TabIndex = 235
        '
        'stok_id
        '
        Me.stok_id.DataPropertyName = "stok_id"
        Me.stok_id.HeaderText = "stok_id"
        Me.stok_id.Name = "stok_id"
        Me.stok_id.Visible = False
        '
        'siparisdetay_id
        '
        Me.siparisdetay_id.DataPropertyName = "siparisdetay_id"
        Me.siparisdetay_id.HeaderText = "siparisdetay_id"
        Me.siparisdetay_id.Name = "siparisdetay_id"
        Me.siparisdetay_id.Visible = False
        '
        'fatura_id
        '
        Me.fatura_id.DataPropertyName = "fatura_id"
        Me.fatura_id.HeaderText = "fatura_id"
        Me.fatura_id.Name = "fatura_id"
        Me.fatura_id.Visible = False
        '
        'siparisbaslik_id
        '
        Me.siparisbaslik_id.DataPropertyName = "siparisbaslik_id"
        Me.siparisbaslik_id.HeaderText = "siparisbaslik_id"
        Me.siparisbaslik_id.Name = "siparisbaslik_id"
        Me.siparisbaslik_id.Visible = False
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
        'TlBirimFiyat
        '
        Me.TlBirimFiyat.DataPropertyName = "TlBirimFiyat"
        Me.TlBirimFiyat.HeaderText = "Tl Birim Fiyat"
        Me.TlBirimFiyat.Name = "TlBirimFiyat"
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
        'lbldoviz
        '
        Me.lbldoviz.AutoSize = True
        Me.lbldoviz.Location = New System.Drawing.Point(8, 456)
        Me.lbldoviz.Name = "lbldoviz"
        Me.lbldoviz.Size = New System.Drawing.Size(0, 13)
        Me.lbldoviz.TabIndex = 236
        '
        'ReceivedOrderForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(1350, 599)
        Me.Controls.Add(Me.lbldoviz)
        Me.Controls.Add(Me.dgv_tbl_stokhareket)
        Me.Controls.Add(Me.DeliveryNoteButton)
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
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.txt_mny_toplamkdvtutari)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.txt_mny_toplamaratoplam)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.txt_mny_geneltoplam)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.pnl_tbl_malzemehareket)
        Me.Controls.Add(Me.txt_mny_toplamiskonto)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmhrksiparisalinan"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Alınan Sipariş"
        Me.pnl_tbl_malzemehareketdetay.ResumeLayout(False)
        Me.pnl_tbl_malzemehareketdetay.PerformLayout()
        Me.pnl_tbl_malzemehareket.ResumeLayout(False)
        Me.pnl_tbl_malzemehareket.PerformLayout()
        CType(Me.dgv_tbl_stokhareket, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
