<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEDITAKUN
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEDITAKUN))
        Me.lookupsubjudul = New DevExpress.XtraEditors.LookUpEdit()
        Me.lookupeditjudul = New DevExpress.XtraEditors.LookUpEdit()
        Me.BtnSimpanKeluarFix1 = New TALDEDOR.BtnKeluarFix()
        Me.BtnSimpanFix1 = New TALDEDOR.BtnSimpanFix()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbonormal = New System.Windows.Forms.ComboBox()
        Me.txtnamaakun = New DevExpress.XtraEditors.TextEdit()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.cbkunci = New System.Windows.Forms.CheckBox()
        Me.txtkdakun = New DevExpress.XtraEditors.TextEdit()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LookGroup = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        CType(Me.lookupsubjudul.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupeditjudul.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtnamaakun.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtkdakun.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookGroup.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lookupsubjudul
        '
        Me.lookupsubjudul.Location = New System.Drawing.Point(228, 88)
        Me.lookupsubjudul.Name = "lookupsubjudul"
        Me.lookupsubjudul.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupsubjudul.Size = New System.Drawing.Size(413, 40)
        Me.lookupsubjudul.TabIndex = 87
        '
        'lookupeditjudul
        '
        Me.lookupeditjudul.Location = New System.Drawing.Point(228, 28)
        Me.lookupeditjudul.Name = "lookupeditjudul"
        Me.lookupeditjudul.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupeditjudul.Size = New System.Drawing.Size(413, 40)
        Me.lookupeditjudul.TabIndex = 86
        '
        'BtnSimpanKeluarFix1
        '
        Me.BtnSimpanKeluarFix1.BackColor = System.Drawing.Color.White
        Me.BtnSimpanKeluarFix1.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.BtnSimpanKeluarFix1.Caption = "KELUAR"
        Me.BtnSimpanKeluarFix1.ConfirmMessage = "Yakin ingin keluar?"
        Me.BtnSimpanKeluarFix1.ConfirmTitle = "Exit"
        Me.BtnSimpanKeluarFix1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnSimpanKeluarFix1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.BtnSimpanKeluarFix1.Glyph = Global.Microsoft.VisualBasic.ChrW(744)
        Me.BtnSimpanKeluarFix1.GlyphBackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.BtnSimpanKeluarFix1.GlyphColor = System.Drawing.Color.White
        Me.BtnSimpanKeluarFix1.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.BtnSimpanKeluarFix1.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.CloseX
        Me.BtnSimpanKeluarFix1.Location = New System.Drawing.Point(470, 479)
        Me.BtnSimpanKeluarFix1.Name = "BtnSimpanKeluarFix1"
        Me.BtnSimpanKeluarFix1.Size = New System.Drawing.Size(251, 70)
        Me.BtnSimpanKeluarFix1.TabIndex = 85
        Me.BtnSimpanKeluarFix1.Text = "KELUAR"
        Me.BtnSimpanKeluarFix1.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'BtnSimpanFix1
        '
        Me.BtnSimpanFix1.BackColor = System.Drawing.Color.White
        Me.BtnSimpanFix1.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.BtnSimpanFix1.Caption = "SIMPAN"
        Me.BtnSimpanFix1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnSimpanFix1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.BtnSimpanFix1.Glyph = Global.Microsoft.VisualBasic.ChrW(744)
        Me.BtnSimpanFix1.GlyphBackColor = System.Drawing.Color.White
        Me.BtnSimpanFix1.GlyphColor = System.Drawing.Color.DimGray
        Me.BtnSimpanFix1.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.BtnSimpanFix1.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.[Save]
        Me.BtnSimpanFix1.Location = New System.Drawing.Point(33, 479)
        Me.BtnSimpanFix1.Name = "BtnSimpanFix1"
        Me.BtnSimpanFix1.Size = New System.Drawing.Size(269, 70)
        Me.BtnSimpanFix1.TabIndex = 84
        Me.BtnSimpanFix1.Text = "SIMPAN"
        Me.BtnSimpanFix1.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(195, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 25)
        Me.Label5.TabIndex = 83
        Me.Label5.Text = "::"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(27, 92)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(105, 25)
        Me.Label6.TabIndex = 82
        Me.Label6.Text = "Sub Judul"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(195, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 25)
        Me.Label3.TabIndex = 81
        Me.Label3.Text = "::"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(27, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 25)
        Me.Label4.TabIndex = 80
        Me.Label4.Text = "Judul"
        '
        'cbonormal
        '
        Me.cbonormal.FormattingEnabled = True
        Me.cbonormal.Items.AddRange(New Object() {"D", "K"})
        Me.cbonormal.Location = New System.Drawing.Point(228, 352)
        Me.cbonormal.Name = "cbonormal"
        Me.cbonormal.Size = New System.Drawing.Size(158, 33)
        Me.cbonormal.TabIndex = 79
        '
        'txtnamaakun
        '
        Me.txtnamaakun.Location = New System.Drawing.Point(228, 298)
        Me.txtnamaakun.Name = "txtnamaakun"
        Me.txtnamaakun.Size = New System.Drawing.Size(413, 40)
        Me.txtnamaakun.TabIndex = 72
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(195, 306)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(26, 25)
        Me.Label37.TabIndex = 78
        Me.Label37.Text = "::"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(27, 306)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(120, 25)
        Me.Label38.TabIndex = 77
        Me.Label38.Text = "Nama Akun"
        '
        'cbkunci
        '
        Me.cbkunci.AutoSize = True
        Me.cbkunci.Location = New System.Drawing.Point(648, 248)
        Me.cbkunci.Name = "cbkunci"
        Me.cbkunci.Size = New System.Drawing.Size(95, 29)
        Me.cbkunci.TabIndex = 76
        Me.cbkunci.Text = "Kunci"
        Me.cbkunci.UseVisualStyleBackColor = True
        '
        'txtkdakun
        '
        Me.txtkdakun.Location = New System.Drawing.Point(228, 248)
        Me.txtkdakun.Name = "txtkdakun"
        Me.txtkdakun.Properties.Appearance.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.txtkdakun.Properties.Appearance.ForeColor = System.Drawing.Color.White
        Me.txtkdakun.Properties.Appearance.Options.UseBackColor = True
        Me.txtkdakun.Properties.Appearance.Options.UseForeColor = True
        Me.txtkdakun.Size = New System.Drawing.Size(413, 40)
        Me.txtkdakun.TabIndex = 70
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(195, 355)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(26, 25)
        Me.Label15.TabIndex = 75
        Me.Label15.Text = "::"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(195, 255)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(26, 25)
        Me.Label13.TabIndex = 74
        Me.Label13.Text = "::"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 355)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 25)
        Me.Label2.TabIndex = 73
        Me.Label2.Text = "Normal"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(27, 255)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 25)
        Me.Label1.TabIndex = 71
        Me.Label1.Text = "Kode Akun"
        '
        'LookGroup
        '
        Me.LookGroup.Location = New System.Drawing.Point(228, 145)
        Me.LookGroup.Name = "LookGroup"
        Me.LookGroup.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookGroup.Size = New System.Drawing.Size(413, 40)
        Me.LookGroup.TabIndex = 90
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(195, 150)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 25)
        Me.Label7.TabIndex = 89
        Me.Label7.Text = "::"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(27, 150)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(122, 25)
        Me.Label8.TabIndex = 88
        Me.Label8.Text = "Kode Group"
        '
        'FEDITAKUN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(771, 716)
        Me.Controls.Add(Me.LookGroup)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lookupsubjudul)
        Me.Controls.Add(Me.lookupeditjudul)
        Me.Controls.Add(Me.BtnSimpanKeluarFix1)
        Me.Controls.Add(Me.BtnSimpanFix1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cbonormal)
        Me.Controls.Add(Me.txtnamaakun)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.cbkunci)
        Me.Controls.Add(Me.txtkdakun)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.IconOptions.Icon = CType(resources.GetObject("FEDITAKUN.IconOptions.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Name = "FEDITAKUN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EDIT AKUN"
        CType(Me.lookupsubjudul.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupeditjudul.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtnamaakun.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtkdakun.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookGroup.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lookupsubjudul As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lookupeditjudul As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents BtnSimpanKeluarFix1 As BtnKeluarFix
    Friend WithEvents BtnSimpanFix1 As BtnSimpanFix
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents cbonormal As ComboBox
    Friend WithEvents txtnamaakun As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label37 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents cbkunci As CheckBox
    Friend WithEvents txtkdakun As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label15 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents LookGroup As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
End Class
