<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEDITPENGGUNA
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BtnSimpanFix1 = New TALDEDOR.BtnSimpanFix()
        Me.BtnSimpanKeluarFix1 = New TALDEDOR.BtnKeluarFix()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TXTKODEPENGGUNA = New System.Windows.Forms.TextBox()
        Me.TXTNAMAPENGGUNA = New System.Windows.Forms.TextBox()
        Me.TXTPASSWORD = New System.Windows.Forms.TextBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.LookUpEdit1 = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label11 = New System.Windows.Forms.Label()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(58, 69)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(179, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "KODE PENGGUNA"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(58, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(182, 25)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "NAMA PENGGUNA"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(58, 180)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 25)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "PASSWORD"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(58, 238)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(119, 25)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "HAK AKSES"
        '
        'BtnSimpanFix1
        '
        Me.BtnSimpanFix1.BackColor = System.Drawing.Color.White
        Me.BtnSimpanFix1.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.BtnSimpanFix1.Caption = "SIMPAN"
        Me.BtnSimpanFix1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnSimpanFix1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.BtnSimpanFix1.Glyph = "?"
        Me.BtnSimpanFix1.GlyphBackColor = System.Drawing.Color.White
        Me.BtnSimpanFix1.GlyphColor = System.Drawing.Color.DimGray
        Me.BtnSimpanFix1.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.BtnSimpanFix1.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.Save
        Me.BtnSimpanFix1.Location = New System.Drawing.Point(43, 468)
        Me.BtnSimpanFix1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.BtnSimpanFix1.Name = "BtnSimpanFix1"
        Me.BtnSimpanFix1.Size = New System.Drawing.Size(236, 71)
        Me.BtnSimpanFix1.TabIndex = 4
        Me.BtnSimpanFix1.Text = "SIMPAN"
        Me.BtnSimpanFix1.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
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
        Me.BtnSimpanKeluarFix1.Glyph = "?"
        Me.BtnSimpanKeluarFix1.GlyphBackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.BtnSimpanKeluarFix1.GlyphColor = System.Drawing.Color.White
        Me.BtnSimpanKeluarFix1.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.BtnSimpanKeluarFix1.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.CloseX
        Me.BtnSimpanKeluarFix1.Location = New System.Drawing.Point(516, 468)
        Me.BtnSimpanKeluarFix1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.BtnSimpanKeluarFix1.Name = "BtnSimpanKeluarFix1"
        Me.BtnSimpanKeluarFix1.Size = New System.Drawing.Size(207, 71)
        Me.BtnSimpanKeluarFix1.TabIndex = 5
        Me.BtnSimpanKeluarFix1.Text = "KELUAR"
        Me.BtnSimpanKeluarFix1.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(290, 69)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 25)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "::"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(290, 120)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 25)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "::"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(290, 180)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 25)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "::"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(290, 238)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 25)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "::"
        '
        'TXTKODEPENGGUNA
        '
        Me.TXTKODEPENGGUNA.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TXTKODEPENGGUNA.Enabled = False
        Me.TXTKODEPENGGUNA.Location = New System.Drawing.Point(338, 64)
        Me.TXTKODEPENGGUNA.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TXTKODEPENGGUNA.Name = "TXTKODEPENGGUNA"
        Me.TXTKODEPENGGUNA.Size = New System.Drawing.Size(385, 33)
        Me.TXTKODEPENGGUNA.TabIndex = 10
        '
        'TXTNAMAPENGGUNA
        '
        Me.TXTNAMAPENGGUNA.Location = New System.Drawing.Point(338, 116)
        Me.TXTNAMAPENGGUNA.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TXTNAMAPENGGUNA.Name = "TXTNAMAPENGGUNA"
        Me.TXTNAMAPENGGUNA.Size = New System.Drawing.Size(385, 33)
        Me.TXTNAMAPENGGUNA.TabIndex = 11
        '
        'TXTPASSWORD
        '
        Me.TXTPASSWORD.Location = New System.Drawing.Point(338, 177)
        Me.TXTPASSWORD.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TXTPASSWORD.Name = "TXTPASSWORD"
        Me.TXTPASSWORD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(88)
        Me.TXTPASSWORD.Size = New System.Drawing.Size(385, 33)
        Me.TXTPASSWORD.TabIndex = 12
        '
        'ComboBox1
        '
        Me.ComboBox1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Append
        Me.ComboBox1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"OWNER", "ADMINISTRATOR", "ACCOUNTING", "CASHIER"})
        Me.ComboBox1.Location = New System.Drawing.Point(338, 234)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(385, 33)
        Me.ComboBox1.TabIndex = 13
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(290, 298)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 25)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "::"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(58, 298)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(75, 25)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "DIVISI"
        '
        'LookUpEdit1
        '
        Me.LookUpEdit1.Location = New System.Drawing.Point(338, 293)
        Me.LookUpEdit1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.LookUpEdit1.Name = "LookUpEdit1"
        Me.LookUpEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph)})
        Me.LookUpEdit1.Size = New System.Drawing.Size(387, 40)
        Me.LookUpEdit1.TabIndex = 16
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(37, 563)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(686, 67)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "*) Login dengan divisi yang tepat karena akan mempengaruhi laporan Laba Rugi Anda" &
    ""
        '
        'FEDITPENGGUNA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(771, 646)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.LookUpEdit1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.TXTPASSWORD)
        Me.Controls.Add(Me.TXTNAMAPENGGUNA)
        Me.Controls.Add(Me.TXTKODEPENGGUNA)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.BtnSimpanKeluarFix1)
        Me.Controls.Add(Me.BtnSimpanFix1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Name = "FEDITPENGGUNA"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EDIT PENGGUNA"
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents BtnSimpanFix1 As BtnSimpanFix
    Friend WithEvents BtnSimpanKeluarFix1 As BtnKeluarFix
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents TXTKODEPENGGUNA As TextBox
    Friend WithEvents TXTNAMAPENGGUNA As TextBox
    Friend WithEvents TXTPASSWORD As TextBox
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents LookUpEdit1 As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label11 As Label
End Class
