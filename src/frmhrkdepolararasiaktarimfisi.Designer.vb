<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmhrkdepolararasiaktarimfisi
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txt_int_stok_id = New System.Windows.Forms.TextBox()
        Me.btnmalzemekartiac = New System.Windows.Forms.Button()
        Me.txt_nva_stokadi = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txt_int_miktar = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ddl_int_depocikis_id = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ddl_int_depogiris_id = New System.Windows.Forms.ComboBox()
        Me.btnkaydet = New System.Windows.Forms.Button()
        Me.lbluyari = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Stok:"
        '
        'txt_int_stok_id
        '
        Me.txt_int_stok_id.Enabled = False
        Me.txt_int_stok_id.Location = New System.Drawing.Point(104, 12)
        Me.txt_int_stok_id.Name = "txt_int_stok_id"
        Me.txt_int_stok_id.ReadOnly = True
        Me.txt_int_stok_id.Size = New System.Drawing.Size(60, 20)
        Me.txt_int_stok_id.TabIndex = 1
        '
        'btnmalzemekartiac
        '
        Me.btnmalzemekartiac.Location = New System.Drawing.Point(166, 10)
        Me.btnmalzemekartiac.Name = "btnmalzemekartiac"
        Me.btnmalzemekartiac.Size = New System.Drawing.Size(30, 23)
        Me.btnmalzemekartiac.TabIndex = 2
        Me.btnmalzemekartiac.Text = "..."
        Me.btnmalzemekartiac.UseVisualStyleBackColor = True
        '
        'txt_nva_stokadi
        '
        Me.txt_nva_stokadi.Location = New System.Drawing.Point(200, 12)
        Me.txt_nva_stokadi.Name = "txt_nva_stokadi"
        Me.txt_nva_stokadi.ReadOnly = True
        Me.txt_nva_stokadi.Size = New System.Drawing.Size(180, 20)
        Me.txt_nva_stokadi.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(42, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Miktar:"
        '
        'txt_int_miktar
        '
        Me.txt_int_miktar.Location = New System.Drawing.Point(104, 42)
        Me.txt_int_miktar.Name = "txt_int_miktar"
        Me.txt_int_miktar.Size = New System.Drawing.Size(60, 20)
        Me.txt_int_miktar.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 75)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Çıkış Deposu:"
        '
        'ddl_int_depocikis_id
        '
        Me.ddl_int_depocikis_id.FormattingEnabled = True
        Me.ddl_int_depocikis_id.Location = New System.Drawing.Point(104, 72)
        Me.ddl_int_depocikis_id.Name = "ddl_int_depocikis_id"
        Me.ddl_int_depocikis_id.Size = New System.Drawing.Size(150, 21)
        Me.ddl_int_depocikis_id.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Giriş Deposu:"
        '
        'ddl_int_depogiris_id
        '
        Me.ddl_int_depogiris_id.FormattingEnabled = True
        Me.ddl_int_depogiris_id.Location = New System.Drawing.Point(104, 102)
        Me.ddl_int_depogiris_id.Name = "ddl_int_depogiris_id"
        Me.ddl_int_depogiris_id.Size = New System.Drawing.Size(150, 21)
        Me.ddl_int_depogiris_id.TabIndex = 9
        '
        'btnkaydet
        '
        Me.btnkaydet.Location = New System.Drawing.Point(104, 135)
        Me.btnkaydet.Name = "btnkaydet"
        Me.btnkaydet.Size = New System.Drawing.Size(77, 29)
        Me.btnkaydet.TabIndex = 10
        Me.btnkaydet.Text = "&Kaydet"
        Me.btnkaydet.UseVisualStyleBackColor = True
        '
        'lbluyari
        '
        Me.lbluyari.AutoSize = True
        Me.lbluyari.Location = New System.Drawing.Point(12, 175)
        Me.lbluyari.Name = "lbluyari"
        Me.lbluyari.Size = New System.Drawing.Size(0, 13)
        Me.lbluyari.TabIndex = 11
        '
        'frmhrkdepolararasiaktarimfisi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(400, 200)
        Me.Controls.Add(Me.lbluyari)
        Me.Controls.Add(Me.btnkaydet)
        Me.Controls.Add(Me.ddl_int_depogiris_id)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ddl_int_depocikis_id)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txt_int_miktar)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txt_nva_stokadi)
        Me.Controls.Add(Me.btnmalzemekartiac)
        Me.Controls.Add(Me.txt_int_stok_id)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmhrkdepolararasiaktarimfisi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Depolar Arası Aktarım Fişi"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents txt_int_stok_id As TextBox
    Friend WithEvents btnmalzemekartiac As Button
    Friend WithEvents txt_nva_stokadi As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txt_int_miktar As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ddl_int_depocikis_id As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ddl_int_depogiris_id As ComboBox
    Friend WithEvents btnkaydet As Button
    Friend WithEvents lbluyari As Label
End Class
