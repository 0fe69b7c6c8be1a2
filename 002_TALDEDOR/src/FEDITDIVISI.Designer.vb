Imports DevExpress.Utils
Imports DevExpress.Utils.Extensions
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEDITDIVISI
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEDITDIVISI))
        Me.BtnSimpanKeluarFix1 = New TALDEDOR.BtnKeluarFix()
        Me.BtnSimpanFix1 = New TALDEDOR.BtnSimpanFix()
        Me.TextEdit2 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit1 = New DevExpress.XtraEditors.TextEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.TextEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.BtnSimpanKeluarFix1.Glyph = ""
        Me.BtnSimpanKeluarFix1.GlyphBackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.BtnSimpanKeluarFix1.GlyphColor = System.Drawing.Color.White
        Me.BtnSimpanKeluarFix1.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.BtnSimpanKeluarFix1.IconKind = FixedActionButtonBase.FixedIconKind.CloseX
        Me.BtnSimpanKeluarFix1.Location = New System.Drawing.Point(515, 223)
        Me.BtnSimpanKeluarFix1.Name = "BtnSimpanKeluarFix1"
        Me.BtnSimpanKeluarFix1.Size = New System.Drawing.Size(197, 71)
        Me.BtnSimpanKeluarFix1.TabIndex = 69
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
        Me.BtnSimpanFix1.Glyph = ""
        Me.BtnSimpanFix1.GlyphBackColor = System.Drawing.Color.White
        Me.BtnSimpanFix1.GlyphColor = System.Drawing.Color.DimGray
        Me.BtnSimpanFix1.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.BtnSimpanFix1.IconKind = FixedActionButtonBase.FixedIconKind.Save
        Me.BtnSimpanFix1.Location = New System.Drawing.Point(55, 223)
        Me.BtnSimpanFix1.Name = "BtnSimpanFix1"
        Me.BtnSimpanFix1.Size = New System.Drawing.Size(202, 71)
        Me.BtnSimpanFix1.TabIndex = 68
        Me.BtnSimpanFix1.Text = "Simpan"
        Me.BtnSimpanFix1.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'TextEdit2
        '
        Me.TextEdit2.Location = New System.Drawing.Point(273, 98)
        Me.TextEdit2.Name = "TextEdit2"
        Me.TextEdit2.Size = New System.Drawing.Size(439, 40)
        Me.TextEdit2.TabIndex = 67
        '
        'TextEdit1
        '
        Me.TextEdit1.Location = New System.Drawing.Point(273, 30)
        Me.TextEdit1.Name = "TextEdit1"
        Me.TextEdit1.Properties.Appearance.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TextEdit1.Properties.Appearance.ForeColor = System.Drawing.Color.White
        Me.TextEdit1.Properties.Appearance.Options.UseBackColor = True
        Me.TextEdit1.Properties.Appearance.Options.UseForeColor = True
        Me.TextEdit1.Size = New System.Drawing.Size(439, 40)
        Me.TextEdit1.TabIndex = 66
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(206, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 25)
        Me.Label4.TabIndex = 65
        Me.Label4.Text = "::"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(206, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 25)
        Me.Label3.TabIndex = 64
        Me.Label3.Text = "::"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(51, 105)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 25)
        Me.Label2.TabIndex = 63
        Me.Label2.Text = "Divisi"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(51, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 25)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "Kode Divisi"
        '
        'FEDITDIVISI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(771, 320)
        Me.Controls.Add(Me.BtnSimpanKeluarFix1)
        Me.Controls.Add(Me.BtnSimpanFix1)
        Me.Controls.Add(Me.TextEdit2)
        Me.Controls.Add(Me.TextEdit1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.IconOptions.Icon = CType(resources.GetObject("FEDITDIVISI.IconOptions.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Name = "FEDITDIVISI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EDIT DIVISI"
        CType(Me.TextEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnSimpanKeluarFix1 As TALDEDOR.BtnKeluarFix
    Friend WithEvents BtnSimpanFix1 As TALDEDOR.BtnSimpanFix
    Friend WithEvents TextEdit2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
