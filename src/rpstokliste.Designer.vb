<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class rpstokliste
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(rpstokliste))
        Me.dgv_view_stokhareket = New System.Windows.Forms.DataGridView()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnara = New System.Windows.Forms.Button()
        Me.txt_nva_stokadi = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NewButton = New System.Windows.Forms.Button()
        Me.stokgrubu_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stok_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.birim_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stokgrubu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stokkodu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stokadi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.birim = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShelfColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BinColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.alisfiyati = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.satisfiyati = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.toptanalisfiyati = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.toptansatisfiyati = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgv_view_stokhareket, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgv_view_stokhareket
        '
        Me.dgv_view_stokhareket.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgv_view_stokhareket.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgv_view_stokhareket.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv_view_stokhareket.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_view_stokhareket.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.stokgrubu_id, Me.stok_id, Me.birim_id, Me.stokgrubu, Me.stokkodu, Me.stokadi, Me.birim, Me.ShelfColumn, Me.BinColumn, Me.alisfiyati, Me.satisfiyati, Me.toptanalisfiyati, Me.toptansatisfiyati})
        Me.dgv_view_stokhareket.Location = New System.Drawing.Point(12, 153)
        Me.dgv_view_stokhareket.Name = "dgv_view_stokhareket"
        Me.dgv_view_stokhareket.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_view_stokhareket.Size = New System.Drawing.Size(871, 342)
        Me.dgv_view_stokhareket.TabIndex = 185
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(188, 91)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(54, 56)
        Me.Button2.TabIndex = 189
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.AutoSize = True
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(133, 91)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(56, 56)
        Me.Button1.TabIndex = 188
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnara
        '
        Me.btnara.Image = CType(resources.GetObject("btnara.Image"), System.Drawing.Image)
        Me.btnara.Location = New System.Drawing.Point(80, 91)
        Me.btnara.Name = "btnara"
        Me.btnara.Size = New System.Drawing.Size(55, 56)
        Me.btnara.TabIndex = 186
        Me.btnara.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnara.UseVisualStyleBackColor = True
        '
        'txt_nva_stokadi
        '
        Me.txt_nva_stokadi.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txt_nva_stokadi.Location = New System.Drawing.Point(77, 34)
        Me.txt_nva_stokadi.Name = "txt_nva_stokadi"
        Me.txt_nva_stokadi.Size = New System.Drawing.Size(100, 20)
        Me.txt_nva_stokadi.TabIndex = 191
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 190
        Me.Label3.Text = "Stok Adı:"
        '
        'NewButton
        '
        Me.NewButton.Image = CType(resources.GetObject("btnyeni.Image"), System.Drawing.Image)
        Me.NewButton.Location = New System.Drawing.Point(24, 91)
        Me.NewButton.Name = "btnyeni"
        Me.NewButton.Size = New System.Drawing.Size(57, 56)
        Me.NewButton.TabIndex = 192
        Me.NewButton.UseVisualStyleBackColor = True
        '
        'stokgrubu_id
        '
        Me.stokgrubu_id.DataPropertyName = "stokgrubu_id"
        Me.stokgrubu_id.HeaderText = "stokgrubu_id"
        Me.stokgrubu_id.Name = "stokgrubu_id"
        Me.stokgrubu_id.Visible = False
        '
        'stok_id
        '
        Me.stok_id.DataPropertyName = "stok_id"
        Me.stok_id.HeaderText = "stok_id"
        Me.stok_id.Name = "stok_id"
        Me.stok_id.Visible = False
        '
        'birim_id
        '
        Me.birim_id.DataPropertyName = "birim_id"
        Me.birim_id.HeaderText = "birim_id"
        Me.birim_id.Name = "birim_id"
        Me.birim_id.Visible = False
        '
        'stokgrubu
        '
        Me.stokgrubu.DataPropertyName = "stokgrubu"
        Me.stokgrubu.HeaderText = "Stok Grubu"
        Me.stokgrubu.Name = "stokgrubu"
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
        'birim
        '
        Me.birim.DataPropertyName = "birim"
        Me.birim.HeaderText = "Birim"
        Me.birim.Name = "birim"
        '
        'ShelfColumn
        '
        Me.ShelfColumn.DataPropertyName = "raf"
        Me.ShelfColumn.HeaderText = "Raf"
        Me.ShelfColumn.Name = "raf"
        '
        'BinColumn
        '
        Me.BinColumn.DataPropertyName = "goz"
        Me.BinColumn.HeaderText = "Göz"
        Me.BinColumn.Name = "goz"
        '
        'alisfiyati
        '
        Me.alisfiyati.DataPropertyName = "alisfiyati"
        Me.alisfiyati.HeaderText = "Alış Fiyatı"
        Me.alisfiyati.Name = "alisfiyati"
        '
        'satisfiyati
        '
        Me.satisfiyati.DataPropertyName = "satisfiyati"
        Me.satisfiyati.HeaderText = "Satış Fiyatı"
        Me.satisfiyati.Name = "satisfiyati"
        '
        'toptanalisfiyati
        '
        Me.toptanalisfiyati.DataPropertyName = "toptanalisfiyati"
        Me.toptanalisfiyati.HeaderText = "Toptan Alış fiyatı"
        Me.toptanalisfiyati.Name = "toptanalisfiyati"
        Me.toptanalisfiyati.Visible = False
        '
        'toptansatisfiyati
        '
        Me.toptansatisfiyati.DataPropertyName = "toptansatisfiyati"
        Me.toptansatisfiyati.HeaderText = "Toptan Satış fiyatı"
        Me.toptansatisfiyati.Name = "toptansatisfiyati"
        Me.toptansatisfiyati.Visible = False
        '
        'rpstokliste
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(895, 507)
        Me.Controls.Add(Me.NewButton)
        Me.Controls.Add(Me.txt_nva_stokadi)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnara)
        Me.Controls.Add(Me.dgv_view_stokhareket)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "rpstokliste"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stok Listesi Raporu"
        CType(Me.dgv_view_stokhareket, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents dgv_view_stokhareket As DataGridView
    Friend WithEvents Button2 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents btnara As Button
    Friend WithEvents txt_nva_stokadi As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents NewButton As Button
    Friend WithEvents stokgrubu_id As DataGridViewTextBoxColumn
    Friend WithEvents stok_id As DataGridViewTextBoxColumn
    Friend WithEvents birim_id As DataGridViewTextBoxColumn
    Friend WithEvents stokgrubu As DataGridViewTextBoxColumn
    Friend WithEvents stokkodu As DataGridViewTextBoxColumn
    Friend WithEvents stokadi As DataGridViewTextBoxColumn
    Friend WithEvents birim As DataGridViewTextBoxColumn
    Friend WithEvents ShelfColumn As DataGridViewTextBoxColumn
    Friend WithEvents BinColumn As DataGridViewTextBoxColumn
    Friend WithEvents alisfiyati As DataGridViewTextBoxColumn
    Friend WithEvents satisfiyati As DataGridViewTextBoxColumn
    Friend WithEvents toptanalisfiyati As DataGridViewTextBoxColumn
    Friend WithEvents toptansatisfiyati As DataGridViewTextBoxColumn
End Class
