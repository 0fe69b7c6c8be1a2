<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FKARYAWANEDIT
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
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.txtidpekerja = New System.Windows.Forms.TextBox()
        Me.txtnamapekerja = New System.Windows.Forms.TextBox()
        Me.txtalamat = New DevExpress.XtraEditors.MemoEdit()
        Me.txttelp = New System.Windows.Forms.TextBox()
        Me.dttanggal = New System.Windows.Forms.DateTimePicker()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.BtnSimpanKeluarFix1 = New TALDEDOR.BtnKeluarFix()
        Me.BtnSimpanFix1 = New TALDEDOR.BtnSimpanFix()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.txtbiaya = New System.Windows.Forms.TextBox()
        Me.txtnominalbiaya = New System.Windows.Forms.TextBox()
        Me.lookupakun = New DevExpress.XtraEditors.LookUpEdit()
        CType(Me.txtalamat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupakun.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(25, 25)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(122, 25)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Kode Pekerja"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(25, 83)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(130, 25)
        Me.LabelControl2.TabIndex = 1
        Me.LabelControl2.Text = "Nama Pekerja"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(25, 147)
        Me.LabelControl3.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(141, 25)
        Me.LabelControl3.TabIndex = 2
        Me.LabelControl3.Text = "Alamat Pekerja"
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(24, 333)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(126, 25)
        Me.LabelControl4.TabIndex = 3
        Me.LabelControl4.Text = "Mulai Bekerja"
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(24, 264)
        Me.LabelControl5.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(116, 25)
        Me.LabelControl5.TabIndex = 4
        Me.LabelControl5.Text = "Telp Pekerja"
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(208, 25)
        Me.LabelControl6.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(7, 25)
        Me.LabelControl6.TabIndex = 5
        Me.LabelControl6.Text = ":"
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(208, 83)
        Me.LabelControl7.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(7, 25)
        Me.LabelControl7.TabIndex = 6
        Me.LabelControl7.Text = ":"
        '
        'LabelControl8
        '
        Me.LabelControl8.Location = New System.Drawing.Point(208, 147)
        Me.LabelControl8.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(7, 25)
        Me.LabelControl8.TabIndex = 7
        Me.LabelControl8.Text = ":"
        '
        'LabelControl9
        '
        Me.LabelControl9.Location = New System.Drawing.Point(205, 264)
        Me.LabelControl9.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(7, 25)
        Me.LabelControl9.TabIndex = 8
        Me.LabelControl9.Text = ":"
        '
        'LabelControl10
        '
        Me.LabelControl10.Location = New System.Drawing.Point(205, 333)
        Me.LabelControl10.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(7, 25)
        Me.LabelControl10.TabIndex = 9
        Me.LabelControl10.Text = ":"
        '
        'txtidpekerja
        '
        Me.txtidpekerja.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtidpekerja.Location = New System.Drawing.Point(228, 18)
        Me.txtidpekerja.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.txtidpekerja.Name = "txtidpekerja"
        Me.txtidpekerja.Size = New System.Drawing.Size(495, 33)
        Me.txtidpekerja.TabIndex = 10
        '
        'txtnamapekerja
        '
        Me.txtnamapekerja.Location = New System.Drawing.Point(228, 76)
        Me.txtnamapekerja.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.txtnamapekerja.Name = "txtnamapekerja"
        Me.txtnamapekerja.Size = New System.Drawing.Size(495, 33)
        Me.txtnamapekerja.TabIndex = 11
        '
        'txtalamat
        '
        Me.txtalamat.Location = New System.Drawing.Point(229, 147)
        Me.txtalamat.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.txtalamat.Name = "txtalamat"
        Me.txtalamat.Size = New System.Drawing.Size(496, 97)
        Me.txtalamat.TabIndex = 12
        '
        'txttelp
        '
        Me.txttelp.Location = New System.Drawing.Point(229, 258)
        Me.txttelp.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.txttelp.Name = "txttelp"
        Me.txttelp.Size = New System.Drawing.Size(495, 33)
        Me.txttelp.TabIndex = 13
        '
        'dttanggal
        '
        Me.dttanggal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dttanggal.Location = New System.Drawing.Point(227, 322)
        Me.dttanggal.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.dttanggal.Name = "dttanggal"
        Me.dttanggal.Size = New System.Drawing.Size(497, 33)
        Me.dttanggal.TabIndex = 21
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(24, 393)
        Me.LabelControl11.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(50, 25)
        Me.LabelControl11.TabIndex = 23
        Me.LabelControl11.Text = "Biaya"
        '
        'LabelControl12
        '
        Me.LabelControl12.Location = New System.Drawing.Point(205, 393)
        Me.LabelControl12.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(7, 25)
        Me.LabelControl12.TabIndex = 24
        Me.LabelControl12.Text = ":"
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
        Me.BtnSimpanKeluarFix1.Glyph = ChrW(&HE711)
        Me.BtnSimpanKeluarFix1.GlyphBackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.BtnSimpanKeluarFix1.GlyphColor = System.Drawing.Color.White
        Me.BtnSimpanKeluarFix1.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.BtnSimpanKeluarFix1.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.CloseX
        Me.BtnSimpanKeluarFix1.Location = New System.Drawing.Point(498, 870)
        Me.BtnSimpanKeluarFix1.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.BtnSimpanKeluarFix1.Name = "BtnSimpanKeluarFix1"
        Me.BtnSimpanKeluarFix1.Size = New System.Drawing.Size(228, 63)
        Me.BtnSimpanKeluarFix1.TabIndex = 26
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
        Me.BtnSimpanFix1.Glyph = ChrW(59737)
        Me.BtnSimpanFix1.GlyphBackColor = System.Drawing.Color.White
        Me.BtnSimpanFix1.GlyphColor = System.Drawing.Color.DimGray
        Me.BtnSimpanFix1.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.BtnSimpanFix1.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.Save
        Me.BtnSimpanFix1.Location = New System.Drawing.Point(25, 870)
        Me.BtnSimpanFix1.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.BtnSimpanFix1.Name = "BtnSimpanFix1"
        Me.BtnSimpanFix1.Size = New System.Drawing.Size(228, 63)
        Me.BtnSimpanFix1.TabIndex = 25
        Me.BtnSimpanFix1.Text = "SIMPAN"
        Me.BtnSimpanFix1.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'ListView1
        '
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(24, 489)
        Me.ListView1.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(699, 373)
        Me.ListView1.TabIndex = 27
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'txtbiaya
        '
        Me.txtbiaya.Location = New System.Drawing.Point(24, 436)
        Me.txtbiaya.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.txtbiaya.Name = "txtbiaya"
        Me.txtbiaya.Size = New System.Drawing.Size(297, 33)
        Me.txtbiaya.TabIndex = 28
        '
        'txtnominalbiaya
        '
        Me.txtnominalbiaya.Location = New System.Drawing.Point(337, 436)
        Me.txtnominalbiaya.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.txtnominalbiaya.Name = "txtnominalbiaya"
        Me.txtnominalbiaya.Size = New System.Drawing.Size(189, 33)
        Me.txtnominalbiaya.TabIndex = 29
        Me.txtnominalbiaya.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lookupakun
        '
        Me.lookupakun.Location = New System.Drawing.Point(545, 436)
        Me.lookupakun.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.lookupakun.Name = "lookupakun"
        Me.lookupakun.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupakun.Size = New System.Drawing.Size(180, 40)
        Me.lookupakun.TabIndex = 30
        '
        'FKARYAWANEDIT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(752, 957)
        Me.Controls.Add(Me.lookupakun)
        Me.Controls.Add(Me.txtnominalbiaya)
        Me.Controls.Add(Me.txtbiaya)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.BtnSimpanKeluarFix1)
        Me.Controls.Add(Me.BtnSimpanFix1)
        Me.Controls.Add(Me.LabelControl12)
        Me.Controls.Add(Me.LabelControl11)
        Me.Controls.Add(Me.dttanggal)
        Me.Controls.Add(Me.txttelp)
        Me.Controls.Add(Me.txtalamat)
        Me.Controls.Add(Me.txtnamapekerja)
        Me.Controls.Add(Me.txtidpekerja)
        Me.Controls.Add(Me.LabelControl10)
        Me.Controls.Add(Me.LabelControl9)
        Me.Controls.Add(Me.LabelControl8)
        Me.Controls.Add(Me.LabelControl7)
        Me.Controls.Add(Me.LabelControl6)
        Me.Controls.Add(Me.LabelControl5)
        Me.Controls.Add(Me.LabelControl4)
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.LabelControl1)
        Me.Margin = New System.Windows.Forms.Padding(5, 7, 5, 7)
        Me.Name = "FKARYAWANEDIT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FPEKERJA"
        CType(Me.txtalamat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupakun.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtidpekerja As TextBox
    Friend WithEvents txtnamapekerja As TextBox
    Friend WithEvents txtalamat As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents txttelp As TextBox
    Friend WithEvents dttanggal As DateTimePicker
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl12 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents BtnSimpanKeluarFix1 As BtnKeluarFix
    Friend WithEvents BtnSimpanFix1 As BtnSimpanFix
    Friend WithEvents ListView1 As ListView
    Friend WithEvents txtbiaya As TextBox
    Friend WithEvents txtnominalbiaya As TextBox
    Friend WithEvents lookupakun As DevExpress.XtraEditors.LookUpEdit
End Class
