<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmtblkullanici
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmtblkullanici))
        Me.dgv_tbl_carikart = New System.Windows.Forms.DataGridView()
        Me.lbluyari = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txt_nva_soyad = New System.Windows.Forms.TextBox()
        Me.txt_nva_adres = New System.Windows.Forms.TextBox()
        Me.txt_nva_email = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txt_nva_telefon = New System.Windows.Forms.TextBox()
        Me.txt_nva_ad = New System.Windows.Forms.TextBox()
        Me.txt_nva_kullanicikod = New System.Windows.Forms.TextBox()
        Me.txt_int_kullanici_id = New System.Windows.Forms.Label()
        Me.pnl_tbl_kullanicionmuhasebe = New System.Windows.Forms.Panel()
        Me.ddl_int_kullaniciyetki_id = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_nva_kullanicisifre = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnguncelle = New System.Windows.Forms.Button()
        Me.btnara = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtara = New System.Windows.Forms.TextBox()
        Me.btnsil = New System.Windows.Forms.Button()
        Me.btnyeni = New System.Windows.Forms.Button()
        Me.btnkaydet = New System.Windows.Forms.Button()
        Me.grbislem = New System.Windows.Forms.GroupBox()
        Me.kullanici_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.kod = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.soyad = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sifre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.yetki_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.yetki = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.telefon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.email = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.adres = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgv_tbl_carikart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_tbl_kullanicionmuhasebe.SuspendLayout()
        Me.grbislem.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgv_tbl_carikart
        '
        Me.dgv_tbl_carikart.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv_tbl_carikart.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_tbl_carikart.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.kullanici_id, Me.kod, Me.ad, Me.soyad, Me.sifre, Me.yetki_id, Me.yetki, Me.telefon, Me.email, Me.adres})
        Me.dgv_tbl_carikart.GridColor = System.Drawing.SystemColors.Info
        Me.dgv_tbl_carikart.Location = New System.Drawing.Point(11, 260)
        Me.dgv_tbl_carikart.Name = "dgv_tbl_carikart"
        Me.dgv_tbl_carikart.Size = New System.Drawing.Size(746, 144)
        Me.dgv_tbl_carikart.TabIndex = 35
        '
        'lbluyari
        '
        Me.lbluyari.AutoSize = True
        Me.lbluyari.Location = New System.Drawing.Point(12, 407)
        Me.lbluyari.Name = "lbluyari"
        Me.lbluyari.Size = New System.Drawing.Size(0, 13)
        Me.lbluyari.TabIndex = 37
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label8.Location = New System.Drawing.Point(8, 61)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(84, 13)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Kullanıcı Soyadı:"
        '
        'txt_nva_soyad
        '
        Me.txt_nva_soyad.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_soyad.Location = New System.Drawing.Point(95, 57)
        Me.txt_nva_soyad.Name = "txt_nva_soyad"
        Me.txt_nva_soyad.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_soyad.TabIndex = 5
        '
        'txt_nva_adres
        '
        Me.txt_nva_adres.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_adres.Location = New System.Drawing.Point(280, 61)
        Me.txt_nva_adres.Multiline = True
        Me.txt_nva_adres.Name = "txt_nva_adres"
        Me.txt_nva_adres.Size = New System.Drawing.Size(149, 40)
        Me.txt_nva_adres.TabIndex = 10
        '
        'txt_nva_email
        '
        Me.txt_nva_email.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_email.Location = New System.Drawing.Point(280, 33)
        Me.txt_nva_email.Name = "txt_nva_email"
        Me.txt_nva_email.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_email.TabIndex = 9
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(238, 64)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Adres:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(242, 37)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Email:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(229, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Telefon:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label5.Location = New System.Drawing.Point(25, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Kullanıcı Adı:"
        '
        'txt_nva_telefon
        '
        Me.txt_nva_telefon.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_telefon.Location = New System.Drawing.Point(280, 9)
        Me.txt_nva_telefon.Name = "txt_nva_telefon"
        Me.txt_nva_telefon.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_telefon.TabIndex = 7
        '
        'txt_nva_ad
        '
        Me.txt_nva_ad.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_ad.Location = New System.Drawing.Point(95, 31)
        Me.txt_nva_ad.Name = "txt_nva_ad"
        Me.txt_nva_ad.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_ad.TabIndex = 3
        '
        'txt_nva_kullanicikod
        '
        Me.txt_nva_kullanicikod.AcceptsReturn = True
        Me.txt_nva_kullanicikod.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_kullanicikod.Location = New System.Drawing.Point(95, 5)
        Me.txt_nva_kullanicikod.Multiline = True
        Me.txt_nva_kullanicikod.Name = "txt_nva_kullanicikod"
        Me.txt_nva_kullanicikod.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_kullanicikod.TabIndex = 1
        '
        'txt_int_kullanici_id
        '
        Me.txt_int_kullanici_id.AutoSize = True
        Me.txt_int_kullanici_id.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.txt_int_kullanici_id.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_int_kullanici_id.Location = New System.Drawing.Point(13, 424)
        Me.txt_int_kullanici_id.Name = "txt_int_kullanici_id"
        Me.txt_int_kullanici_id.Size = New System.Drawing.Size(53, 13)
        Me.txt_int_kullanici_id.TabIndex = 36
        Me.txt_int_kullanici_id.Text = "kullaniciid"
        Me.txt_int_kullanici_id.Visible = False
        '
        'pnl_tbl_kullanicionmuhasebe
        '
        Me.pnl_tbl_kullanicionmuhasebe.BackColor = System.Drawing.Color.AliceBlue
        Me.pnl_tbl_kullanicionmuhasebe.Controls.Add(Me.ddl_int_kullaniciyetki_id)
        Me.pnl_tbl_kullanicionmuhasebe.Controls.Add(Me.Label4)
        Me.pnl_tbl_kullanicionmuhasebe.Controls.Add(Me.Label2)
        Me.pnl_tbl_kullanicionmuhasebe.Controls.Add(Me.txt_nva_kullanicisifre)
        Me.pnl_tbl_kullanicionmuhasebe.Controls.Add(Me.Label8)
        Me.pnl_tbl_kullanicionmuhasebe.Controls.Add(Me.txt_nva_soyad)
        Me.pnl_tbl_kullanicionmuhasebe.Controls.Add(Me.txt_nva_adres)
        Me.pnl_tbl_kullanicionmuhasebe.Controls.Add(Me.txt_nva_email)
        Me.pnl_tbl_kullanicionmuhasebe.Controls.Add(Me.Label7)
        Me.pnl_tbl_kullanicionmuhasebe.Controls.Add(Me.Label6)
        Me.pnl_tbl_kullanicionmuhasebe.Controls.Add(Me.Label3)
        Me.pnl_tbl_kullanicionmuhasebe.Controls.Add(Me.Label5)
        Me.pnl_tbl_kullanicionmuhasebe.Controls.Add(Me.txt_nva_telefon)
        Me.pnl_tbl_kullanicionmuhasebe.Controls.Add(Me.txt_nva_ad)
        Me.pnl_tbl_kullanicionmuhasebe.Controls.Add(Me.txt_nva_kullanicikod)
        Me.pnl_tbl_kullanicionmuhasebe.Controls.Add(Me.Label1)
        Me.pnl_tbl_kullanicionmuhasebe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.pnl_tbl_kullanicionmuhasebe.Location = New System.Drawing.Point(12, 12)
        Me.pnl_tbl_kullanicionmuhasebe.Name = "pnl_tbl_kullanicionmuhasebe"
        Me.pnl_tbl_kullanicionmuhasebe.Size = New System.Drawing.Size(745, 189)
        Me.pnl_tbl_kullanicionmuhasebe.TabIndex = 33
        '
        'ddl_int_kullaniciyetki_id
        '
        Me.ddl_int_kullaniciyetki_id.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ddl_int_kullaniciyetki_id.ForeColor = System.Drawing.Color.Black
        Me.ddl_int_kullaniciyetki_id.FormattingEnabled = True
        Me.ddl_int_kullaniciyetki_id.Location = New System.Drawing.Point(95, 109)
        Me.ddl_int_kullaniciyetki_id.Name = "ddl_int_kullaniciyetki_id"
        Me.ddl_int_kullaniciyetki_id.Size = New System.Drawing.Size(100, 21)
        Me.ddl_int_kullaniciyetki_id.TabIndex = 22
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(58, 113)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Yetki:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(56, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Şifre:"
        '
        'txt_nva_kullanicisifre
        '
        Me.txt_nva_kullanicisifre.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_kullanicisifre.Location = New System.Drawing.Point(95, 83)
        Me.txt_nva_kullanicisifre.Name = "txt_nva_kullanicisifre"
        Me.txt_nva_kullanicisifre.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_kullanicisifre.TabIndex = 19
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label1.Location = New System.Drawing.Point(15, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Kullanıcı Kodu:"
        '
        'btnguncelle
        '
        Me.btnguncelle.Image = CType(resources.GetObject("btnguncelle.Image"), System.Drawing.Image)
        Me.btnguncelle.Location = New System.Drawing.Point(78, 11)
        Me.btnguncelle.Name = "btnguncelle"
        Me.btnguncelle.Size = New System.Drawing.Size(30, 30)
        Me.btnguncelle.TabIndex = 130
        Me.btnguncelle.UseVisualStyleBackColor = True
        '
        'btnara
        '
        Me.btnara.Image = CType(resources.GetObject("btnara.Image"), System.Drawing.Image)
        Me.btnara.Location = New System.Drawing.Point(151, 12)
        Me.btnara.Name = "btnara"
        Me.btnara.Size = New System.Drawing.Size(30, 30)
        Me.btnara.TabIndex = 39
        Me.btnara.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.Label24.Location = New System.Drawing.Point(414, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(74, 13)
        Me.Label24.TabIndex = 129
        Me.Label24.Text = "Arama Degeri:"
        '
        'txtara
        '
        Me.txtara.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtara.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(162, Byte))
        Me.txtara.Location = New System.Drawing.Point(417, 16)
        Me.txtara.Name = "txtara"
        Me.txtara.Size = New System.Drawing.Size(234, 20)
        Me.txtara.TabIndex = 128
        '
        'btnsil
        '
        Me.btnsil.Image = CType(resources.GetObject("btnsil.Image"), System.Drawing.Image)
        Me.btnsil.Location = New System.Drawing.Point(115, 12)
        Me.btnsil.Name = "btnsil"
        Me.btnsil.Size = New System.Drawing.Size(30, 30)
        Me.btnsil.TabIndex = 37
        Me.btnsil.UseVisualStyleBackColor = True
        '
        'btnyeni
        '
        Me.btnyeni.Image = CType(resources.GetObject("btnyeni.Image"), System.Drawing.Image)
        Me.btnyeni.Location = New System.Drawing.Point(7, 12)
        Me.btnyeni.Name = "btnyeni"
        Me.btnyeni.Size = New System.Drawing.Size(30, 30)
        Me.btnyeni.TabIndex = 35
        Me.btnyeni.UseVisualStyleBackColor = True
        '
        'btnkaydet
        '
        Me.btnkaydet.Image = CType(resources.GetObject("btnkaydet.Image"), System.Drawing.Image)
        Me.btnkaydet.Location = New System.Drawing.Point(42, 12)
        Me.btnkaydet.Name = "btnkaydet"
        Me.btnkaydet.Size = New System.Drawing.Size(30, 30)
        Me.btnkaydet.TabIndex = 36
        Me.btnkaydet.UseVisualStyleBackColor = True
        '
        'grbislem
        '
        Me.grbislem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.grbislem.Controls.Add(Me.btnguncelle)
        Me.grbislem.Controls.Add(Me.btnara)
        Me.grbislem.Controls.Add(Me.Label24)
        Me.grbislem.Controls.Add(Me.txtara)
        Me.grbislem.Controls.Add(Me.btnsil)
        Me.grbislem.Controls.Add(Me.btnyeni)
        Me.grbislem.Controls.Add(Me.btnkaydet)
        Me.grbislem.Location = New System.Drawing.Point(12, 207)
        Me.grbislem.Name = "grbislem"
        Me.grbislem.Size = New System.Drawing.Size(745, 47)
        Me.grbislem.TabIndex = 34
        Me.grbislem.TabStop = False
        '
        'kullanici_id
        '
        Me.kullanici_id.DataPropertyName = "kullanici_id"
        Me.kullanici_id.HeaderText = "kullanici_id"
        Me.kullanici_id.Name = "kullanici_id"
        Me.kullanici_id.Visible = False
        '
        'kod
        '
        Me.kod.DataPropertyName = "kullanicikod"
        Me.kod.HeaderText = "Kod"
        Me.kod.Name = "kod"
        '
        'ad
        '
        Me.ad.DataPropertyName = "ad"
        Me.ad.HeaderText = "Ad"
        Me.ad.Name = "ad"
        '
        'soyad
        '
        Me.soyad.DataPropertyName = "soyad"
        Me.soyad.HeaderText = "Soyad"
        Me.soyad.Name = "soyad"
        '
        'sifre
        '
        Me.sifre.DataPropertyName = "kullanicisifre"
        Me.sifre.HeaderText = "Şifre"
        Me.sifre.Name = "sifre"
        Me.sifre.Visible = False
        '
        'yetki_id
        '
        Me.yetki_id.DataPropertyName = "kullaniciyetki_id"
        Me.yetki_id.HeaderText = "yetki_id"
        Me.yetki_id.Name = "yetki_id"
        Me.yetki_id.Visible = False
        '
        'yetki
        '
        Me.yetki.DataPropertyName = "kullaniciyetki"
        Me.yetki.HeaderText = "Yetki"
        Me.yetki.Name = "yetki"
        '
        'telefon
        '
        Me.telefon.DataPropertyName = "telefon"
        Me.telefon.HeaderText = "Telefon"
        Me.telefon.Name = "telefon"
        '
        'email
        '
        Me.email.DataPropertyName = "email"
        Me.email.HeaderText = "Email"
        Me.email.Name = "email"
        '
        'adres
        '
        Me.adres.DataPropertyName = "adres"
        Me.adres.HeaderText = "Adres"
        Me.adres.Name = "adres"
        '
        'frmtblkullanici
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(769, 450)
        Me.Controls.Add(Me.dgv_tbl_carikart)
        Me.Controls.Add(Me.lbluyari)
        Me.Controls.Add(Me.txt_int_kullanici_id)
        Me.Controls.Add(Me.pnl_tbl_kullanicionmuhasebe)
        Me.Controls.Add(Me.grbislem)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmtblkullanici"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Kullanıcı"
        CType(Me.dgv_tbl_carikart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_tbl_kullanicionmuhasebe.ResumeLayout(False)
        Me.pnl_tbl_kullanicionmuhasebe.PerformLayout()
        Me.grbislem.ResumeLayout(False)
        Me.grbislem.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgv_tbl_carikart As System.Windows.Forms.DataGridView
    Friend WithEvents lbluyari As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txt_nva_soyad As System.Windows.Forms.TextBox
    Friend WithEvents txt_nva_adres As System.Windows.Forms.TextBox
    Friend WithEvents txt_nva_email As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_nva_telefon As System.Windows.Forms.TextBox
    Friend WithEvents txt_nva_ad As System.Windows.Forms.TextBox
    Friend WithEvents txt_nva_kullanicikod As System.Windows.Forms.TextBox
    Friend WithEvents txt_int_kullanici_id As System.Windows.Forms.Label
    Friend WithEvents pnl_tbl_kullanicionmuhasebe As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnguncelle As System.Windows.Forms.Button
    Friend WithEvents btnara As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtara As System.Windows.Forms.TextBox
    Friend WithEvents btnsil As System.Windows.Forms.Button
    Friend WithEvents btnyeni As System.Windows.Forms.Button
    Friend WithEvents btnkaydet As System.Windows.Forms.Button
    Friend WithEvents grbislem As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt_nva_kullanicisifre As System.Windows.Forms.TextBox
    Friend WithEvents ddl_int_kullaniciyetki_id As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents kullanici_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents kod As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents soyad As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sifre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents yetki_id As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents yetki As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents telefon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents email As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents adres As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
