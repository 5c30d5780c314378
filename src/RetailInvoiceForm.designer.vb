Partial Class RetailInvoiceForm
    Inherits System.Windows.Forms.Form

    'NOT: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RetailInvoiceForm))
        Me.Button1 = New System.Windows.Forms.Button()
        Me.txtara = New System.Windows.Forms.TextBox()
        Me.btnyenistok = New System.Windows.Forms.Button()
        Me.txt_nva_barkod = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnyenifatura = New System.Windows.Forms.Button()
        Me.btnstokcikar = New System.Windows.Forms.Button()
        Me.btnstokekle = New System.Windows.Forms.Button()
        Me.txt_mny_birimfiyat = New System.Windows.Forms.TextBox()
        Me.fiyat = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.prknde = New System.Windows.Forms.ToolStripMenuItem()
        Me.WholesalePriceItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnfisliste = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txt_int_irsaliye_id = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txt_mny_toplamtutar = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txt_int_toplammiktar = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pnl_tbl_malzemehareket = New System.Windows.Forms.Panel()
        Me.msk_dat_vadetarihi = New System.Windows.Forms.MaskedTextBox()
        Me.btnvadetarihi = New System.Windows.Forms.Button()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txt_int_siparis_id = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txt_nva_durumu = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txt_int_fis_id = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.ddl_int_hareket_id = New System.Windows.Forms.ComboBox()
        Me.msk_dat_faturasaati = New System.Windows.Forms.MaskedTextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txt_int_stokhareket_id = New System.Windows.Forms.TextBox()
        Me.txt_int_fatura_id = New System.Windows.Forms.TextBox()
        Me.ddl_int_depocikis_id = New System.Windows.Forms.ComboBox()
        Me.msk_dat_fiilisevktarihi = New System.Windows.Forms.MaskedTextBox()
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
        Me.msk_dat_faturatarihi = New System.Windows.Forms.MaskedTextBox()
        Me.btnfaturatarihsec = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txt_int_miktar = New System.Windows.Forms.TextBox()
        Me.txt_int_iskonto = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txt_int_kdv = New System.Windows.Forms.TextBox()
        Me.btnfaturaguncelle = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lbldtyid = New System.Windows.Forms.Label()
        Me.txt_int_stok_id = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txt_nva_stokkodu = New System.Windows.Forms.TextBox()
        Me.txt_nva_aciklama = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txt_nva_stokadi = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ddl_int_birim_id = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_mny_tutar = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnmalzemekartiac = New System.Windows.Forms.Button()
        Me.pnl_tbl_malzemehareketdetay = New System.Windows.Forms.Panel()
        Me.ddl_int_parabirimi_id = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.VatIncludedComboBox = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.ddl_int_odemeturu = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ddl_int_odeme = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lbluyari = New System.Windows.Forms.Label()
        Me.txt_mny_geneltoplam = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txt_mny_toplamkdvtutari = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txt_mny_toplamaratoplam = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txt_mny_toplamiskonto = New System.Windows.Forms.TextBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.dgv_tbl_stokhareket = New System.Windows.Forms.DataGridView()
        Me.stok_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stokhareket_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fatura_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SlipIdColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stokkodu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stokadi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.miktar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.birim = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.birim_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.birimfiyat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.parabirimi_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.parabirimi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TlUnitPriceColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tutar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.indirim = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.indirimtutari = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VatColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.VatAmountColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.geneltutar = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lbldoviz = New System.Windows.Forms.Label()
        Me.fiyat.SuspendLayout()
        Me.pnl_tbl_malzemehareket.SuspendLayout()
        Me.pnl_tbl_malzemehareketdetay.SuspendLayout()
        CType(Me.dgv_tbl_stokhareket, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(161, 106)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(30, 25)
        Me.Button1.TabIndex = 171
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtara
        '
        Me.txtara.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtara.Location = New System.Drawing.Point(97, 160)
        Me.txtara.Name = "txtara"
        Me.txtara.Size = New System.Drawing.Size(162, 20)
        Me.txtara.TabIndex = 170
        '
        'btnyenistok
        '
        Me.btnyenistok.Image = CType(resources.GetObject("btnyenistok.Image"), System.Drawing.Image)
        Me.btnyenistok.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnyenistok.Location = New System.Drawing.Point(347, 154)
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
        Me.txt_nva_barkod.Location = New System.Drawing.Point(82, 61)
        Me.txt_nva_barkod.Name = "txt_nva_barkod"
        Me.txt_nva_barkod.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_barkod.TabIndex = 153
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(35, 65)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 13)
        Me.Label5.TabIndex = 152
        Me.Label5.Text = "Barkod:"
        '
        'btnyenifatura
        '
        Me.btnyenifatura.Image = CType(resources.GetObject("btnyenifatura.Image"), System.Drawing.Image)
        Me.btnyenifatura.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnyenifatura.Location = New System.Drawing.Point(263, 154)
        Me.btnyenifatura.Name = "btnyenifatura"
        Me.btnyenifatura.Size = New System.Drawing.Size(84, 27)
        Me.btnyenifatura.TabIndex = 150
        Me.btnyenifatura.Text = "&Yeni Fatura"
        Me.btnyenifatura.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnyenifatura.UseVisualStyleBackColor = True
        '
        'btnstokcikar
        '
        Me.btnstokcikar.Image = CType(resources.GetObject("btnstokcikar.Image"), System.Drawing.Image)
        Me.btnstokcikar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnstokcikar.Location = New System.Drawing.Point(503, 153)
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
        Me.btnstokekle.Location = New System.Drawing.Point(422, 153)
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
        Me.txt_mny_birimfiyat.ContextMenuStrip = Me.fiyat
        Me.txt_mny_birimfiyat.ForeColor = System.Drawing.Color.White
        Me.txt_mny_birimfiyat.Location = New System.Drawing.Point(319, 8)
        Me.txt_mny_birimfiyat.Name = "txt_mny_birimfiyat"
        Me.txt_mny_birimfiyat.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_birimfiyat.TabIndex = 148
        Me.txt_mny_birimfiyat.Text = "0"
        '
        'fiyat
        '
        Me.fiyat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.prknde, Me.WholesalePriceItem})
        Me.fiyat.Name = "fiyat"
        Me.fiyat.Size = New System.Drawing.Size(158, 48)
        Me.fiyat.Text = "Fiyat Seçim"
        '
        'prknde
        '
        Me.prknde.Name = "prknde"
        Me.prknde.Size = New System.Drawing.Size(157, 22)
        Me.prknde.Text = "Perakende Fiyat"
        '
        'WholesalePriceItem
        '
        Me.WholesalePriceItem.Name = "tptn"
        Me.WholesalePriceItem.Size = New System.Drawing.Size(157, 22)
        Me.WholesalePriceItem.Text = "Toptan Fiyat"
        '
        'btnfisliste
        '
        Me.btnfisliste.Image = CType(resources.GetObject("btnfisliste.Image"), System.Drawing.Image)
        Me.btnfisliste.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnfisliste.Location = New System.Drawing.Point(587, 154)
        Me.btnfisliste.Name = "btnfisliste"
        Me.btnfisliste.Size = New System.Drawing.Size(88, 26)
        Me.btnfisliste.TabIndex = 145
        Me.btnfisliste.Text = "&Fatura Liste"
        Me.btnfisliste.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnfisliste.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(276, 86)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(39, 13)
        Me.Label28.TabIndex = 146
        Me.Label28.Text = "Miktar:"
        '
        'txt_int_irsaliye_id
        '
        Me.txt_int_irsaliye_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_irsaliye_id.Enabled = False
        Me.txt_int_irsaliye_id.Location = New System.Drawing.Point(271, 83)
        Me.txt_int_irsaliye_id.Name = "txt_int_irsaliye_id"
        Me.txt_int_irsaliye_id.ReadOnly = True
        Me.txt_int_irsaliye_id.Size = New System.Drawing.Size(57, 20)
        Me.txt_int_irsaliye_id.TabIndex = 159
        Me.txt_int_irsaliye_id.Text = "-1"
        Me.txt_int_irsaliye_id.Visible = False
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(259, 12)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(57, 13)
        Me.Label27.TabIndex = 147
        Me.Label27.Text = "Birim Fiyat:"
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(183, 99)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(30, 25)
        Me.Button2.TabIndex = 172
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(214, 86)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(56, 13)
        Me.Label36.TabIndex = 160
        Me.Label36.Text = "İrsaliye_id:"
        Me.Label36.Visible = False
        '
        'txt_mny_toplamtutar
        '
        Me.txt_mny_toplamtutar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_toplamtutar.Location = New System.Drawing.Point(1261, 413)
        Me.txt_mny_toplamtutar.Name = "txt_mny_toplamtutar"
        Me.txt_mny_toplamtutar.ReadOnly = True
        Me.txt_mny_toplamtutar.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_toplamtutar.TabIndex = 191
        Me.txt_mny_toplamtutar.Text = "0"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(1183, 418)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(73, 13)
        Me.Label13.TabIndex = 192
        Me.Label13.Text = "Toplam Tutar:"
        '
        'txt_int_toplammiktar
        '
        Me.txt_int_toplammiktar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_toplammiktar.Location = New System.Drawing.Point(1261, 387)
        Me.txt_int_toplammiktar.Name = "txt_int_toplammiktar"
        Me.txt_int_toplammiktar.ReadOnly = True
        Me.txt_int_toplammiktar.Size = New System.Drawing.Size(100, 20)
        Me.txt_int_toplammiktar.TabIndex = 189
        Me.txt_int_toplammiktar.Text = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(1179, 391)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 13)
        Me.Label9.TabIndex = 190
        Me.Label9.Text = "Toplam Miktar:"
        '
        'pnl_tbl_malzemehareket
        '
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.msk_dat_vadetarihi)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.btnvadetarihi)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label37)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Button2)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label36)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_int_irsaliye_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label35)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_int_siparis_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label32)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_nva_durumu)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label31)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_int_fis_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label30)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.ddl_int_hareket_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.msk_dat_faturasaati)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label7)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label8)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_int_stokhareket_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.txt_int_fatura_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.ddl_int_depocikis_id)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.msk_dat_fiilisevktarihi)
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
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.msk_dat_faturatarihi)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.btnfaturatarihsec)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label14)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label17)
        Me.pnl_tbl_malzemehareket.Controls.Add(Me.Label15)
        Me.pnl_tbl_malzemehareket.Location = New System.Drawing.Point(0, 2)
        Me.pnl_tbl_malzemehareket.Name = "pnl_tbl_malzemehareket"
        Me.pnl_tbl_malzemehareket.Size = New System.Drawing.Size(466, 212)
        Me.pnl_tbl_malzemehareket.TabIndex = 193
        '
        'msk_dat_vadetarihi
        '
        Me.msk_dat_vadetarihi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.msk_dat_vadetarihi.Location = New System.Drawing.Point(105, 55)
        Me.msk_dat_vadetarihi.Mask = "00/00/0000"
        Me.msk_dat_vadetarihi.Name = "msk_dat_vadetarihi"
        Me.msk_dat_vadetarihi.Size = New System.Drawing.Size(69, 20)
        Me.msk_dat_vadetarihi.TabIndex = 176
        Me.msk_dat_vadetarihi.ValidatingType = GetType(Date)
        '
        'btnvadetarihi
        '
        Me.btnvadetarihi.BackgroundImage = CType(resources.GetObject("btnvadetarihi.BackgroundImage"), System.Drawing.Image)
        Me.btnvadetarihi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnvadetarihi.Image = CType(resources.GetObject("btnvadetarihi.Image"), System.Drawing.Image)
        Me.btnvadetarihi.Location = New System.Drawing.Point(175, 53)
        Me.btnvadetarihi.Name = "btnvadetarihi"
        Me.btnvadetarihi.Size = New System.Drawing.Size(28, 25)
        Me.btnvadetarihi.TabIndex = 178
        Me.btnvadetarihi.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(38, 58)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(64, 13)
        Me.Label37.TabIndex = 177
        Me.Label37.Text = "Vade Tarihi:"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(331, 130)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(55, 13)
        Me.Label35.TabIndex = 158
        Me.Label35.Text = "Siparis_id:"
        Me.Label35.Visible = False
        '
        'txt_int_siparis_id
        '
        Me.txt_int_siparis_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_siparis_id.Enabled = False
        Me.txt_int_siparis_id.Location = New System.Drawing.Point(390, 127)
        Me.txt_int_siparis_id.Name = "txt_int_siparis_id"
        Me.txt_int_siparis_id.ReadOnly = True
        Me.txt_int_siparis_id.Size = New System.Drawing.Size(57, 20)
        Me.txt_int_siparis_id.TabIndex = 157
        Me.txt_int_siparis_id.Text = "-1"
        Me.txt_int_siparis_id.Visible = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(387, 165)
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
        Me.txt_nva_durumu.Location = New System.Drawing.Point(434, 162)
        Me.txt_nva_durumu.Name = "txt_nva_durumu"
        Me.txt_nva_durumu.ReadOnly = True
        Me.txt_nva_durumu.Size = New System.Drawing.Size(29, 20)
        Me.txt_nva_durumu.TabIndex = 155
        Me.txt_nva_durumu.Visible = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(290, 165)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(37, 13)
        Me.Label31.TabIndex = 154
        Me.Label31.Text = "Fis_id:"
        Me.Label31.Visible = False
        '
        'txt_int_fis_id
        '
        Me.txt_int_fis_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_fis_id.Enabled = False
        Me.txt_int_fis_id.Location = New System.Drawing.Point(328, 160)
        Me.txt_int_fis_id.Name = "txt_int_fis_id"
        Me.txt_int_fis_id.ReadOnly = True
        Me.txt_int_fis_id.Size = New System.Drawing.Size(57, 20)
        Me.txt_int_fis_id.TabIndex = 153
        Me.txt_int_fis_id.Text = "-1"
        Me.txt_int_fis_id.Visible = False
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(29, 154)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(73, 13)
        Me.Label30.TabIndex = 152
        Me.Label30.Text = "Hareket Türü:"
        Me.Label30.Visible = False
        '
        'ddl_int_hareket_id
        '
        Me.ddl_int_hareket_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ddl_int_hareket_id.Enabled = False
        Me.ddl_int_hareket_id.FormattingEnabled = True
        Me.ddl_int_hareket_id.Location = New System.Drawing.Point(105, 151)
        Me.ddl_int_hareket_id.Name = "ddl_int_hareket_id"
        Me.ddl_int_hareket_id.Size = New System.Drawing.Size(69, 21)
        Me.ddl_int_hareket_id.TabIndex = 151
        Me.ddl_int_hareket_id.Visible = False
        '
        'msk_dat_faturasaati
        '
        Me.msk_dat_faturasaati.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.msk_dat_faturasaati.Location = New System.Drawing.Point(205, 3)
        Me.msk_dat_faturasaati.Mask = "00:00:00"
        Me.msk_dat_faturasaati.Name = "msk_dat_faturasaati"
        Me.msk_dat_faturasaati.Size = New System.Drawing.Size(51, 20)
        Me.msk_dat_faturasaati.TabIndex = 147
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(333, 93)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(54, 13)
        Me.Label7.TabIndex = 144
        Me.Label7.Text = "Fatura_id:"
        Me.Label7.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(110, 180)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 13)
        Me.Label8.TabIndex = 143
        Me.Label8.Text = "Stokhareket_id:"
        Me.Label8.Visible = False
        '
        'txt_int_stokhareket_id
        '
        Me.txt_int_stokhareket_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_stokhareket_id.Enabled = False
        Me.txt_int_stokhareket_id.Location = New System.Drawing.Point(195, 177)
        Me.txt_int_stokhareket_id.Name = "txt_int_stokhareket_id"
        Me.txt_int_stokhareket_id.ReadOnly = True
        Me.txt_int_stokhareket_id.Size = New System.Drawing.Size(79, 20)
        Me.txt_int_stokhareket_id.TabIndex = 142
        Me.txt_int_stokhareket_id.Text = "-1"
        Me.txt_int_stokhareket_id.Visible = False
        '
        'txt_int_fatura_id
        '
        Me.txt_int_fatura_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_fatura_id.Enabled = False
        Me.txt_int_fatura_id.Location = New System.Drawing.Point(390, 90)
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
        Me.ddl_int_depocikis_id.Location = New System.Drawing.Point(105, 101)
        Me.ddl_int_depocikis_id.Name = "ddl_int_depocikis_id"
        Me.ddl_int_depocikis_id.Size = New System.Drawing.Size(78, 21)
        Me.ddl_int_depocikis_id.TabIndex = 140
        '
        'msk_dat_fiilisevktarihi
        '
        Me.msk_dat_fiilisevktarihi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.msk_dat_fiilisevktarihi.Location = New System.Drawing.Point(105, 29)
        Me.msk_dat_fiilisevktarihi.Mask = "00/00/0000"
        Me.msk_dat_fiilisevktarihi.Name = "msk_dat_fiilisevktarihi"
        Me.msk_dat_fiilisevktarihi.Size = New System.Drawing.Size(69, 20)
        Me.msk_dat_fiilisevktarihi.TabIndex = 136
        Me.msk_dat_fiilisevktarihi.ValidatingType = GetType(Date)
        '
        'ActualShipDateButton
        '
        Me.ActualShipDateButton.BackgroundImage = CType(resources.GetObject("btnfiilisevktarih.BackgroundImage"), System.Drawing.Image)
        Me.ActualShipDateButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ActualShipDateButton.Image = CType(resources.GetObject("btnfiilisevktarih.Image"), System.Drawing.Image)
        Me.ActualShipDateButton.Location = New System.Drawing.Point(175, 27)
        Me.ActualShipDateButton.Name = "btnfiilisevktarih"
        Me.ActualShipDateButton.Size = New System.Drawing.Size(28, 25)
        Me.ActualShipDateButton.TabIndex = 138
        Me.ActualShipDateButton.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(21, 32)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(81, 13)
        Me.Label10.TabIndex = 137
        Me.Label10.Text = "Fiili Sevk Tarihi:"
        '
        'btnfaturaolustur
        '
        Me.btnfaturaolustur.Image = CType(resources.GetObject("btnfaturaolustur.Image"), System.Drawing.Image)
        Me.btnfaturaolustur.Location = New System.Drawing.Point(185, 80)
        Me.btnfaturaolustur.Name = "btnfaturaolustur"
        Me.btnfaturaolustur.Size = New System.Drawing.Size(22, 20)
        Me.btnfaturaolustur.TabIndex = 135
        Me.btnfaturaolustur.UseVisualStyleBackColor = True
        '
        'txt_int_cari_id
        '
        Me.txt_int_cari_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_cari_id.Location = New System.Drawing.Point(328, 8)
        Me.txt_int_cari_id.Name = "txt_int_cari_id"
        Me.txt_int_cari_id.ReadOnly = True
        Me.txt_int_cari_id.Size = New System.Drawing.Size(100, 20)
        Me.txt_int_cari_id.TabIndex = 139
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(280, 11)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(45, 13)
        Me.Label16.TabIndex = 138
        Me.Label16.Text = "Cari No:"
        '
        'txt_nva_cariadi
        '
        Me.txt_nva_cariadi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_cariadi.Location = New System.Drawing.Point(327, 57)
        Me.txt_nva_cariadi.Name = "txt_nva_cariadi"
        Me.txt_nva_cariadi.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_cariadi.TabIndex = 137
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(278, 61)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 136
        Me.Label1.Text = "Cari Adı:"
        '
        'btncarikartac
        '
        Me.btncarikartac.Image = CType(resources.GetObject("btncarikartac.Image"), System.Drawing.Image)
        Me.btncarikartac.Location = New System.Drawing.Point(428, 6)
        Me.btncarikartac.Name = "btncarikartac"
        Me.btncarikartac.Size = New System.Drawing.Size(30, 25)
        Me.btncarikartac.TabIndex = 135
        Me.btncarikartac.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(37, 131)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.TabIndex = 123
        Me.Label6.Text = "Fatura Türü:"
        Me.Label6.Visible = False
        '
        'txt_nva_carikodu
        '
        Me.txt_nva_carikodu.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_carikodu.Location = New System.Drawing.Point(327, 32)
        Me.txt_nva_carikodu.Name = "txt_nva_carikodu"
        Me.txt_nva_carikodu.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_carikodu.TabIndex = 134
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(268, 35)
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
        Me.ddl_int_faturaislemturu_id.Location = New System.Drawing.Point(105, 127)
        Me.ddl_int_faturaislemturu_id.Name = "ddl_int_faturaislemturu_id"
        Me.ddl_int_faturaislemturu_id.Size = New System.Drawing.Size(97, 21)
        Me.ddl_int_faturaislemturu_id.TabIndex = 122
        Me.ddl_int_faturaislemturu_id.Visible = False
        '
        'txt_nva_faturano
        '
        Me.txt_nva_faturano.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_faturano.Location = New System.Drawing.Point(105, 79)
        Me.txt_nva_faturano.Name = "txt_nva_faturano"
        Me.txt_nva_faturano.Size = New System.Drawing.Size(80, 20)
        Me.txt_nva_faturano.TabIndex = 121
        '
        'msk_dat_faturatarihi
        '
        Me.msk_dat_faturatarihi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.msk_dat_faturatarihi.Location = New System.Drawing.Point(105, 3)
        Me.msk_dat_faturatarihi.Mask = "00/00/0000"
        Me.msk_dat_faturatarihi.Name = "msk_dat_faturatarihi"
        Me.msk_dat_faturatarihi.Size = New System.Drawing.Size(69, 20)
        Me.msk_dat_faturatarihi.TabIndex = 41
        Me.msk_dat_faturatarihi.ValidatingType = GetType(Date)
        '
        'btnfaturatarihsec
        '
        Me.btnfaturatarihsec.BackgroundImage = CType(resources.GetObject("btnfaturatarihsec.BackgroundImage"), System.Drawing.Image)
        Me.btnfaturatarihsec.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnfaturatarihsec.Image = CType(resources.GetObject("btnfaturatarihsec.Image"), System.Drawing.Image)
        Me.btnfaturatarihsec.Location = New System.Drawing.Point(175, 1)
        Me.btnfaturatarihsec.Name = "btnfaturatarihsec"
        Me.btnfaturatarihsec.Size = New System.Drawing.Size(28, 25)
        Me.btnfaturatarihsec.TabIndex = 116
        Me.btnfaturatarihsec.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(33, 6)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(69, 13)
        Me.Label14.TabIndex = 99
        Me.Label14.Text = "Fatura Tarihi:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(32, 104)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 13)
        Me.Label17.TabIndex = 79
        Me.Label17.Text = "Çıkış Deposu:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(15, 83)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(87, 13)
        Me.Label15.TabIndex = 98
        Me.Label15.Text = "Fatura Numarası:"
        '
        'txt_int_miktar
        '
        Me.txt_int_miktar.BackColor = System.Drawing.Color.Red
        Me.txt_int_miktar.ForeColor = System.Drawing.Color.White
        Me.txt_int_miktar.Location = New System.Drawing.Point(319, 83)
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
        Me.txt_int_iskonto.Location = New System.Drawing.Point(319, 106)
        Me.txt_int_iskonto.Name = "txt_int_iskonto"
        Me.txt_int_iskonto.Size = New System.Drawing.Size(100, 20)
        Me.txt_int_iskonto.TabIndex = 142
        Me.txt_int_iskonto.Text = "0"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(276, 109)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(40, 13)
        Me.Label19.TabIndex = 143
        Me.Label19.Text = "İndirim:"
        '
        'txt_int_kdv
        '
        Me.txt_int_kdv.BackColor = System.Drawing.Color.Red
        Me.txt_int_kdv.ForeColor = System.Drawing.Color.White
        Me.txt_int_kdv.Location = New System.Drawing.Point(319, 34)
        Me.txt_int_kdv.Name = "txt_int_kdv"
        Me.txt_int_kdv.Size = New System.Drawing.Size(100, 20)
        Me.txt_int_kdv.TabIndex = 140
        Me.txt_int_kdv.Text = "0"
        '
        'btnfaturaguncelle
        '
        Me.btnfaturaguncelle.Image = CType(resources.GetObject("btnfaturaguncelle.Image"), System.Drawing.Image)
        Me.btnfaturaguncelle.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnfaturaguncelle.Location = New System.Drawing.Point(1267, 597)
        Me.btnfaturaguncelle.Name = "btnfaturaguncelle"
        Me.btnfaturaguncelle.Size = New System.Drawing.Size(95, 29)
        Me.btnfaturaguncelle.TabIndex = 208
        Me.btnfaturaguncelle.Text = "Fatura Kaydet"
        Me.btnfaturaguncelle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnfaturaguncelle.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(287, 37)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(29, 13)
        Me.Label18.TabIndex = 141
        Me.Label18.Text = "Kdv:"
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
        'txt_int_stok_id
        '
        Me.txt_int_stok_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_int_stok_id.Location = New System.Drawing.Point(82, 9)
        Me.txt_int_stok_id.Name = "txt_int_stok_id"
        Me.txt_int_stok_id.ReadOnly = True
        Me.txt_int_stok_id.Size = New System.Drawing.Size(100, 20)
        Me.txt_int_stok_id.TabIndex = 130
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(30, 12)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(49, 13)
        Me.Label26.TabIndex = 129
        Me.Label26.Text = "Stok No:"
        '
        'txt_nva_stokkodu
        '
        Me.txt_nva_stokkodu.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_stokkodu.Location = New System.Drawing.Point(82, 35)
        Me.txt_nva_stokkodu.Name = "txt_nva_stokkodu"
        Me.txt_nva_stokkodu.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_stokkodu.TabIndex = 1
        '
        'txt_nva_aciklama
        '
        Me.txt_nva_aciklama.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_aciklama.Location = New System.Drawing.Point(60, 393)
        Me.txt_nva_aciklama.Multiline = True
        Me.txt_nva_aciklama.Name = "txt_nva_aciklama"
        Me.txt_nva_aciklama.Size = New System.Drawing.Size(653, 57)
        Me.txt_nva_aciklama.TabIndex = 196
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 396)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 194
        Me.Label4.Text = "Açıklama:"
        '
        'txt_nva_stokadi
        '
        Me.txt_nva_stokadi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_stokadi.Location = New System.Drawing.Point(82, 86)
        Me.txt_nva_stokadi.Name = "txt_nva_stokadi"
        Me.txt_nva_stokadi.Size = New System.Drawing.Size(166, 20)
        Me.txt_nva_stokadi.TabIndex = 128
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(9, 89)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(70, 13)
        Me.Label21.TabIndex = 127
        Me.Label21.Text = "Malzeme Adı:"
        '
        'ddl_int_birim_id
        '
        Me.ddl_int_birim_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ddl_int_birim_id.FormattingEnabled = True
        Me.ddl_int_birim_id.Location = New System.Drawing.Point(82, 107)
        Me.ddl_int_birim_id.Name = "ddl_int_birim_id"
        Me.ddl_int_birim_id.Size = New System.Drawing.Size(78, 21)
        Me.ddl_int_birim_id.TabIndex = 126
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(44, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 13)
        Me.Label2.TabIndex = 125
        Me.Label2.Text = "Birim:"
        '
        'txt_mny_tutar
        '
        Me.txt_mny_tutar.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_tutar.Location = New System.Drawing.Point(319, 128)
        Me.txt_mny_tutar.Name = "txt_mny_tutar"
        Me.txt_mny_tutar.ReadOnly = True
        Me.txt_mny_tutar.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_tutar.TabIndex = 112
        Me.txt_mny_tutar.Text = "0"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(280, 131)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 13)
        Me.Label12.TabIndex = 113
        Me.Label12.Text = "Tutar:"
        '
        'btnmalzemekartiac
        '
        Me.btnmalzemekartiac.Image = CType(resources.GetObject("btnmalzemekartiac.Image"), System.Drawing.Image)
        Me.btnmalzemekartiac.Location = New System.Drawing.Point(183, 7)
        Me.btnmalzemekartiac.Name = "btnmalzemekartiac"
        Me.btnmalzemekartiac.Size = New System.Drawing.Size(30, 25)
        Me.btnmalzemekartiac.TabIndex = 87
        Me.btnmalzemekartiac.UseVisualStyleBackColor = True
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
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txt_nva_barkod)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.Label5)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.btnyenifatura)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.btnstokcikar)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.btnstokekle)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.txt_mny_birimfiyat)
        Me.pnl_tbl_malzemehareketdetay.Controls.Add(Me.btnfisliste)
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
        Me.pnl_tbl_malzemehareketdetay.Location = New System.Drawing.Point(472, 3)
        Me.pnl_tbl_malzemehareketdetay.Name = "pnl_tbl_malzemehareketdetay"
        Me.pnl_tbl_malzemehareketdetay.Size = New System.Drawing.Size(890, 212)
        Me.pnl_tbl_malzemehareketdetay.TabIndex = 195
        '
        'ddl_int_parabirimi_id
        '
        Me.ddl_int_parabirimi_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ddl_int_parabirimi_id.ForeColor = System.Drawing.Color.Black
        Me.ddl_int_parabirimi_id.FormattingEnabled = True
        Me.ddl_int_parabirimi_id.Location = New System.Drawing.Point(420, 8)
        Me.ddl_int_parabirimi_id.Name = "ddl_int_parabirimi_id"
        Me.ddl_int_parabirimi_id.Size = New System.Drawing.Size(38, 21)
        Me.ddl_int_parabirimi_id.TabIndex = 174
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(7, 163)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(89, 13)
        Me.Label33.TabIndex = 169
        Me.Label33.Text = "Malzeme Adı Ara:"
        '
        'VatIncludedComboBox
        '
        Me.VatIncludedComboBox.BackColor = System.Drawing.Color.Red
        Me.VatIncludedComboBox.FormattingEnabled = True
        Me.VatIncludedComboBox.Location = New System.Drawing.Point(319, 60)
        Me.VatIncludedComboBox.Name = "ddl_int_kdvdahilharic_id"
        Me.VatIncludedComboBox.Size = New System.Drawing.Size(78, 21)
        Me.VatIncludedComboBox.TabIndex = 166
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(258, 63)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(56, 13)
        Me.Label34.TabIndex = 165
        Me.Label34.Text = "Kdv Dahil:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Stok Kodu:"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(1187, 574)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(69, 13)
        Me.Label29.TabIndex = 213
        Me.Label29.Text = "Ödeme Türü:"
        '
        'ddl_int_odemeturu
        '
        Me.ddl_int_odemeturu.BackColor = System.Drawing.Color.Red
        Me.ddl_int_odemeturu.FormattingEnabled = True
        Me.ddl_int_odemeturu.Location = New System.Drawing.Point(1260, 570)
        Me.ddl_int_odemeturu.Name = "ddl_int_odemeturu"
        Me.ddl_int_odemeturu.Size = New System.Drawing.Size(101, 21)
        Me.ddl_int_odemeturu.TabIndex = 212
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(1192, 468)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(64, 13)
        Me.Label22.TabIndex = 200
        Me.Label22.Text = "Ara Toplam:"
        '
        'ddl_int_odeme
        '
        Me.ddl_int_odeme.BackColor = System.Drawing.Color.Red
        Me.ddl_int_odeme.FormattingEnabled = True
        Me.ddl_int_odeme.Location = New System.Drawing.Point(1261, 543)
        Me.ddl_int_odeme.Name = "ddl_int_odeme"
        Me.ddl_int_odeme.Size = New System.Drawing.Size(101, 21)
        Me.ddl_int_odeme.TabIndex = 206
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(1158, 547)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(98, 13)
        Me.Label23.TabIndex = 207
        Me.Label23.Text = "Açık/Kapalı Fatura:"
        '
        'lbluyari
        '
        Me.lbluyari.AutoSize = True
        Me.lbluyari.Location = New System.Drawing.Point(21, 468)
        Me.lbluyari.Name = "lbluyari"
        Me.lbluyari.Size = New System.Drawing.Size(0, 13)
        Me.lbluyari.TabIndex = 205
        Me.lbluyari.Visible = False
        '
        'txt_mny_geneltoplam
        '
        Me.txt_mny_geneltoplam.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_geneltoplam.Location = New System.Drawing.Point(1261, 517)
        Me.txt_mny_geneltoplam.Name = "txt_mny_geneltoplam"
        Me.txt_mny_geneltoplam.ReadOnly = True
        Me.txt_mny_geneltoplam.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_geneltoplam.TabIndex = 203
        Me.txt_mny_geneltoplam.Text = "0"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(1186, 522)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(70, 13)
        Me.Label25.TabIndex = 204
        Me.Label25.Text = "Fatura Tutarı:"
        '
        'txt_mny_toplamkdvtutari
        '
        Me.txt_mny_toplamkdvtutari.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_toplamkdvtutari.Location = New System.Drawing.Point(1261, 491)
        Me.txt_mny_toplamkdvtutari.Name = "txt_mny_toplamkdvtutari"
        Me.txt_mny_toplamkdvtutari.ReadOnly = True
        Me.txt_mny_toplamkdvtutari.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_toplamkdvtutari.TabIndex = 201
        Me.txt_mny_toplamkdvtutari.Text = "0"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(1189, 496)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(67, 13)
        Me.Label24.TabIndex = 202
        Me.Label24.Text = "Toplam Kdv:"
        '
        'txt_mny_toplamaratoplam
        '
        Me.txt_mny_toplamaratoplam.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_toplamaratoplam.Location = New System.Drawing.Point(1261, 465)
        Me.txt_mny_toplamaratoplam.Name = "txt_mny_toplamaratoplam"
        Me.txt_mny_toplamaratoplam.ReadOnly = True
        Me.txt_mny_toplamaratoplam.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_toplamaratoplam.TabIndex = 199
        Me.txt_mny_toplamaratoplam.Text = "0"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(1178, 444)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(78, 13)
        Me.Label20.TabIndex = 198
        Me.Label20.Text = "Toplam İndirim:"
        '
        'txt_mny_toplamiskonto
        '
        Me.txt_mny_toplamiskonto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_mny_toplamiskonto.Location = New System.Drawing.Point(1261, 439)
        Me.txt_mny_toplamiskonto.Name = "txt_mny_toplamiskonto"
        Me.txt_mny_toplamiskonto.ReadOnly = True
        Me.txt_mny_toplamiskonto.Size = New System.Drawing.Size(100, 20)
        Me.txt_mny_toplamiskonto.TabIndex = 197
        Me.txt_mny_toplamiskonto.Text = "0"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(1368, 5)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(460, 790)
        Me.FlowLayoutPanel1.TabIndex = 215
        '
        'dgv_tbl_stokhareket
        '
        Me.dgv_tbl_stokhareket.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv_tbl_stokhareket.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_tbl_stokhareket.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.stok_id, Me.stokhareket_id, Me.fatura_id, Me.SlipIdColumn, Me.stokkodu, Me.stokadi, Me.miktar, Me.birim, Me.birim_id, Me.birimfiyat, Me.parabirimi_id, Me.parabirimi, Me.TlUnitPriceColumn, Me.tutar, Me.indirim, Me.indirimtutari, Me.VatColumn, Me.VatAmountColumn, Me.geneltutar})
        Me.dgv_tbl_stokhareket.Location = New System.Drawing.Point(0, 219)
        Me.dgv_tbl_stokhareket.Name = "dgv_tbl_stokhareket"
        Me.dgv_tbl_stokhareket.Size = New System.Drawing.Size(1361, 167)
        Me.dgv_tbl_stokhareket.TabIndex = 216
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
        'SlipIdColumn
        '
        Me.SlipIdColumn.DataPropertyName = "fis_id"
        Me.SlipIdColumn.HeaderText = "fis_id"
        Me.SlipIdColumn.Name = "fis_id"
        Me.SlipIdColumn.Visible = False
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
        'TlUnitPriceColumn
        '
        Me.TlUnitPriceColumn.DataPropertyName = "tlbirimfiyat"
        Me.TlUnitPriceColumn.HeaderText = "TlBirim Fiyat"
        Me.TlUnitPriceColumn.Name = "tlbirimfiyat"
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
        'VatColumn
        '
        Me.VatColumn.DataPropertyName = "kdvorani"
        Me.VatColumn.HeaderText = "Kdv"
        Me.VatColumn.Name = "Kdv"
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
        Me.lbldoviz.Location = New System.Drawing.Point(25, 497)
        Me.lbldoviz.Name = "lbldoviz"
        Me.lbldoviz.Size = New System.Drawing.Size(0, 13)
        Me.lbldoviz.TabIndex = 217
        '
        'RetailInvoiceForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(1830, 807)
        Me.Controls.Add(Me.lbldoviz)
        Me.Controls.Add(Me.dgv_tbl_stokhareket)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.txt_mny_toplamtutar)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txt_int_toplammiktar)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.pnl_tbl_malzemehareket)
        Me.Controls.Add(Me.btnfaturaguncelle)
        Me.Controls.Add(Me.txt_nva_aciklama)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.pnl_tbl_malzemehareketdetay)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.ddl_int_odemeturu)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.ddl_int_odeme)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.lbluyari)
        Me.Controls.Add(Me.txt_mny_geneltoplam)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.txt_mny_toplamkdvtutari)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.txt_mny_toplamaratoplam)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.txt_mny_toplamiskonto)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmhrkfaturaperakendesatis"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Hızlı Satış Faturası"
        Me.fiyat.ResumeLayout(False)
        Me.pnl_tbl_malzemehareket.ResumeLayout(False)
        Me.pnl_tbl_malzemehareket.PerformLayout()
        Me.pnl_tbl_malzemehareketdetay.ResumeLayout(False)
        Me.pnl_tbl_malzemehareketdetay.PerformLayout()
        CType(Me.dgv_tbl_stokhareket, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
