<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StockEntryListForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StockEntryListForm))
        Me.txtara = New System.Windows.Forms.TextBox()
        Me.dgv_tbl_malzemeliste = New System.Windows.Forms.DataGridView()
        Me.stokgrubu_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stok_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stokgrubu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stokkodu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stokadi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.birim_id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.birim = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.giris = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cikis = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Kalan = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.NewStockButton = New System.Windows.Forms.Button()
        Me.secim = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        CType(Me.dgv_tbl_malzemeliste, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtara
        '
        Me.txtara.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtara.Location = New System.Drawing.Point(250, 5)
        Me.txtara.Name = "txtara"
        Me.txtara.Size = New System.Drawing.Size(460, 20)
        Me.txtara.TabIndex = 130
        '
        'dgv_tbl_malzemeliste
        '
        Me.dgv_tbl_malzemeliste.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgv_tbl_malzemeliste.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.dgv_tbl_malzemeliste.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.dgv_tbl_malzemeliste.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgv_tbl_malzemeliste.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.stokgrubu_id, Me.stok_id, Me.stokgrubu, Me.stokkodu, Me.stokadi, Me.birim_id, Me.birim, Me.giris, Me.cikis, Me.Kalan})
        Me.dgv_tbl_malzemeliste.Location = New System.Drawing.Point(4, 31)
        Me.dgv_tbl_malzemeliste.Name = "dgv_tbl_malzemeliste"
        Me.dgv_tbl_malzemeliste.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgv_tbl_malzemeliste.Size = New System.Drawing.Size(1091, 222)
        Me.dgv_tbl_malzemeliste.TabIndex = 128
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
        'birim_id
        '
        Me.birim_id.DataPropertyName = "birim_id"
        Me.birim_id.HeaderText = "birim_id"
        Me.birim_id.Name = "birim_id"
        Me.birim_id.Visible = False
        '
        'birim
        '
        Me.birim.DataPropertyName = "birim"
        Me.birim.HeaderText = "Birim"
        Me.birim.Name = "birim"
        '
        'giris
        '
        Me.giris.DataPropertyName = "giris"
        Me.giris.HeaderText = "Giren"
        Me.giris.Name = "giris"
        '
        'cikis
        '
        Me.cikis.DataPropertyName = "cikis"
        Me.cikis.HeaderText = "Çıkan"
        Me.cikis.Name = "cikis"
        '
        'Kalan
        '
        Me.Kalan.DataPropertyName = "Kalan"
        Me.Kalan.HeaderText = "Kalan"
        Me.Kalan.Name = "Kalan"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(134, 8)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(113, 13)
        Me.Label14.TabIndex = 131
        Me.Label14.Text = "Stok Kodu/Adı Arama:"
        '
        'NewStockButton
        '
        Me.NewStockButton.Image = CType(resources.GetObject("btnyeni.Image"), System.Drawing.Image)
        Me.NewStockButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.NewStockButton.Location = New System.Drawing.Point(5, 265)
        Me.NewStockButton.Name = "NewStockButton"
        Me.NewStockButton.Size = New System.Drawing.Size(89, 30)
        Me.NewStockButton.TabIndex = 132
        Me.NewStockButton.Text = "Stok Ekle"
        Me.NewStockButton.UseVisualStyleBackColor = True
        '
        'secim
        '
        Me.secim.AutoSize = True
        Me.secim.Location = New System.Drawing.Point(96, 277)
        Me.secim.Name = "secim"
        Me.secim.Size = New System.Drawing.Size(33, 13)
        Me.secim.TabIndex = 133
        Me.secim.Text = "menu"
        Me.secim.Visible = False
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoScroll = True
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 302)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(1092, 522)
        Me.FlowLayoutPanel1.TabIndex = 134
        '
        'StockEntryListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(1098, 836)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.secim)
        Me.Controls.Add(Me.NewStockButton)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtara)
        Me.Controls.Add(Me.dgv_tbl_malzemeliste)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "StockEntryListForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stok Liste"
        CType(Me.dgv_tbl_malzemeliste, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtara As System.Windows.Forms.TextBox
    Friend WithEvents dgv_tbl_malzemeliste As System.Windows.Forms.DataGridView
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents NewStockButton As System.Windows.Forms.Button
    Friend WithEvents secim As System.Windows.Forms.Label
    Friend WithEvents stokgrubu_id As DataGridViewTextBoxColumn
    Friend WithEvents stok_id As DataGridViewTextBoxColumn
    Friend WithEvents stokgrubu As DataGridViewTextBoxColumn
    Friend WithEvents stokkodu As DataGridViewTextBoxColumn
    Friend WithEvents stokadi As DataGridViewTextBoxColumn
    Friend WithEvents birim_id As DataGridViewTextBoxColumn
    Friend WithEvents birim As DataGridViewTextBoxColumn
    Friend WithEvents giris As DataGridViewTextBoxColumn
    Friend WithEvents cikis As DataGridViewTextBoxColumn
    Friend WithEvents Kalan As DataGridViewTextBoxColumn
    Private WithEvents FlowLayoutPanel1 As FlowLayoutPanel
End Class
