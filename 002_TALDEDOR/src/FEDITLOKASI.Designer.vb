<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEDITLOKASI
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
        Me.BtnSimpanKeluarFix1 = New TALDEDOR.BtnKeluarFix()
        Me.BtnSimpanFix1 = New TALDEDOR.BtnSimpanFix()
        Me.TextEdit2 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit1 = New DevExpress.XtraEditors.TextEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LookUpEdit1 = New DevExpress.XtraEditors.LookUpEdit()
        CType(Me.TextEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnSimpanKeluarFix1
        '
        Me.BtnSimpanKeluarFix1.BackColor = System.Drawing.Color.White
        Me.BtnSimpanKeluarFix1.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.BtnSimpanKeluarFix1.Caption = "Keluar"
        Me.BtnSimpanKeluarFix1.ConfirmMessage = "Yakin ingin keluar?"
        Me.BtnSimpanKeluarFix1.ConfirmTitle = "Exit"
        Me.BtnSimpanKeluarFix1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnSimpanKeluarFix1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.BtnSimpanKeluarFix1.Glyph = Global.Tabler.Glyph.Cross
        Me.BtnSimpanKeluarFix1.GlyphBackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.BtnSimpanKeluarFix1.GlyphColor = System.Drawing.Color.White
        Me.BtnSimpanKeluarFix1.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.BtnSimpanKeluarFix1.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.CloseX
        Me.BtnSimpanKeluarFix1.Location = New System.Drawing.Point(478, 235)
        Me.BtnSimpanKeluarFix1.Name = "BtnSimpanKeluarFix1"
        Me.BtnSimpanKeluarFix1.Size = New System.Drawing.Size(198, 58)
        Me.BtnSimpanKeluarFix1.TabIndex = 77
        Me.BtnSimpanKeluarFix1.Text = "Keluar"
        Me.BtnSimpanKeluarFix1.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'BtnSimpanFix1
        '
        Me.BtnSimpanFix1.BackColor = System.Drawing.Color.White
        Me.BtnSimpanFix1.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.BtnSimpanFix1.Caption = "Simpan"
        Me.BtnSimpanFix1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnSimpanFix1.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.BtnSimpanFix1.Glyph = Global.Tabler.Glyph.FileCheck
        Me.BtnSimpanFix1.GlyphBackColor = System.Drawing.Color.White
        Me.BtnSimpanFix1.GlyphColor = System.Drawing.Color.DimGray
        Me.BtnSimpanFix1.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.BtnSimpanFix1.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.Save
        Me.BtnSimpanFix1.Location = New System.Drawing.Point(43, 235)
        Me.BtnSimpanFix1.Name = "BtnSimpanFix1"
        Me.BtnSimpanFix1.Size = New System.Drawing.Size(201, 58)
        Me.BtnSimpanFix1.TabIndex = 76
        Me.BtnSimpanFix1.Text = "Simpan"
        Me.BtnSimpanFix1.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'TextEdit2
        '
        Me.TextEdit2.Location = New System.Drawing.Point(261, 83)
        Me.TextEdit2.Name = "TextEdit2"
        Me.TextEdit2.Size = New System.Drawing.Size(413, 40)
        Me.TextEdit2.TabIndex = 75
        '
        'TextEdit1
        '
        Me.TextEdit1.Location = New System.Drawing.Point(261, 28)
        Me.TextEdit1.Name = "TextEdit1"
        Me.TextEdit1.Properties.Appearance.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TextEdit1.Properties.Appearance.ForeColor = System.Drawing.Color.White
        Me.TextEdit1.Properties.Appearance.Options.UseBackColor = True
        Me.TextEdit1.Properties.Appearance.Options.UseForeColor = True
        Me.TextEdit1.Properties.MaxLength = 6
        Me.TextEdit1.Size = New System.Drawing.Size(413, 40)
        Me.TextEdit1.TabIndex = 74
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(194, 89)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 25)
        Me.Label4.TabIndex = 73
        Me.Label4.Text = "::"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(194, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 25)
        Me.Label3.TabIndex = 72
        Me.Label3.Text = "::"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(39, 89)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 25)
        Me.Label2.TabIndex = 71
        Me.Label2.Text = "Lokasi"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(39, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 25)
        Me.Label1.TabIndex = 70
        Me.Label1.Text = "Kode Lokasi"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(194, 142)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 25)
        Me.Label5.TabIndex = 79
        Me.Label5.Text = "::"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(39, 142)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(113, 25)
        Me.Label6.TabIndex = 78
        Me.Label6.Text = "Kode Divisi"
        '
        'LookUpEdit1
        '
        Me.LookUpEdit1.Location = New System.Drawing.Point(261, 138)
        Me.LookUpEdit1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.LookUpEdit1.Name = "LookUpEdit1"
        Me.LookUpEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEdit1.Size = New System.Drawing.Size(413, 40)
        Me.LookUpEdit1.TabIndex = 80
        '
        'FEDITLOKASI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(715, 320)
        Me.Controls.Add(Me.LookUpEdit1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.BtnSimpanKeluarFix1)
        Me.Controls.Add(Me.BtnSimpanFix1)
        Me.Controls.Add(Me.TextEdit2)
        Me.Controls.Add(Me.TextEdit1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Name = "FEDITLOKASI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EDIT LOKASI"
        CType(Me.TextEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BtnSimpanKeluarFix1 As BtnKeluarFix
    Friend WithEvents BtnSimpanFix1 As BtnSimpanFix
    Friend WithEvents TextEdit2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents LookUpEdit1 As DevExpress.XtraEditors.LookUpEdit
End Class
