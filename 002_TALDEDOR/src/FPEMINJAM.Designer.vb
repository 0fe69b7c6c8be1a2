<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FPEMINJAM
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
        Me.ceanggota = New System.Windows.Forms.CheckBox()
        Me.txtlimitpiutang = New DevExpress.XtraEditors.TextEdit()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.LookUpanggota = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.btnkeluar = New System.Windows.Forms.Button()
        Me.btnsimpan = New System.Windows.Forms.Button()
        Me.txttelp = New DevExpress.XtraEditors.TextEdit()
        Me.txtalamat = New System.Windows.Forms.TextBox()
        Me.txtnamasupplier = New DevExpress.XtraEditors.TextEdit()
        Me.txtkodepelanggan = New DevExpress.XtraEditors.TextEdit()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        CType(Me.txtlimitpiutang.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpanggota.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txttelp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtnamasupplier.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtkodepelanggan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ceanggota
        '
        Me.ceanggota.AutoSize = True
        Me.ceanggota.Location = New System.Drawing.Point(367, 66)
        Me.ceanggota.Margin = New System.Windows.Forms.Padding(2)
        Me.ceanggota.Name = "ceanggota"
        Me.ceanggota.Size = New System.Drawing.Size(129, 23)
        Me.ceanggota.TabIndex = 83
        Me.ceanggota.Text = "Non Anggota"
        Me.ceanggota.UseVisualStyleBackColor = True
        '
        'txtlimitpiutang
        '
        Me.txtlimitpiutang.EditValue = "0"
        Me.txtlimitpiutang.Location = New System.Drawing.Point(174, 260)
        Me.txtlimitpiutang.Margin = New System.Windows.Forms.Padding(2)
        Me.txtlimitpiutang.Name = "txtlimitpiutang"
        Me.txtlimitpiutang.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtlimitpiutang.Size = New System.Drawing.Size(283, 26)
        Me.txtlimitpiutang.TabIndex = 76
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(150, 263)
        Me.Label36.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(21, 19)
        Me.Label36.TabIndex = 75
        Me.Label36.Text = "::"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(21, 263)
        Me.Label37.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(69, 19)
        Me.Label37.TabIndex = 74
        Me.Label37.Text = "Platform"
        '
        'LookUpanggota
        '
        Me.LookUpanggota.Location = New System.Drawing.Point(174, 66)
        Me.LookUpanggota.Margin = New System.Windows.Forms.Padding(2)
        Me.LookUpanggota.Name = "LookUpanggota"
        Me.LookUpanggota.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpanggota.Size = New System.Drawing.Size(188, 26)
        Me.LookUpanggota.TabIndex = 73
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(150, 69)
        Me.Label34.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(21, 19)
        Me.Label34.TabIndex = 72
        Me.Label34.Text = "::"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(21, 69)
        Me.Label35.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(69, 19)
        Me.Label35.TabIndex = 71
        Me.Label35.Text = "Anggota"
        '
        'btnkeluar
        '
        Me.btnkeluar.Location = New System.Drawing.Point(347, 442)
        Me.btnkeluar.Margin = New System.Windows.Forms.Padding(2)
        Me.btnkeluar.Name = "btnkeluar"
        Me.btnkeluar.Size = New System.Drawing.Size(114, 42)
        Me.btnkeluar.TabIndex = 70
        Me.btnkeluar.Text = "Keluar"
        Me.btnkeluar.UseVisualStyleBackColor = True
        '
        'btnsimpan
        '
        Me.btnsimpan.Location = New System.Drawing.Point(29, 442)
        Me.btnsimpan.Margin = New System.Windows.Forms.Padding(2)
        Me.btnsimpan.Name = "btnsimpan"
        Me.btnsimpan.Size = New System.Drawing.Size(114, 42)
        Me.btnsimpan.TabIndex = 69
        Me.btnsimpan.Text = "Simpan"
        Me.btnsimpan.UseVisualStyleBackColor = True
        '
        'txttelp
        '
        Me.txttelp.Location = New System.Drawing.Point(174, 224)
        Me.txttelp.Margin = New System.Windows.Forms.Padding(2)
        Me.txttelp.Name = "txttelp"
        Me.txttelp.Size = New System.Drawing.Size(283, 26)
        Me.txttelp.TabIndex = 68
        '
        'txtalamat
        '
        Me.txtalamat.Location = New System.Drawing.Point(174, 140)
        Me.txtalamat.Margin = New System.Windows.Forms.Padding(2)
        Me.txtalamat.Multiline = True
        Me.txtalamat.Name = "txtalamat"
        Me.txtalamat.Size = New System.Drawing.Size(284, 75)
        Me.txtalamat.TabIndex = 67
        '
        'txtnamasupplier
        '
        Me.txtnamasupplier.Location = New System.Drawing.Point(174, 104)
        Me.txtnamasupplier.Margin = New System.Windows.Forms.Padding(2)
        Me.txtnamasupplier.Name = "txtnamasupplier"
        Me.txtnamasupplier.Size = New System.Drawing.Size(283, 26)
        Me.txtnamasupplier.TabIndex = 66
        '
        'txtkodepelanggan
        '
        Me.txtkodepelanggan.Enabled = False
        Me.txtkodepelanggan.Location = New System.Drawing.Point(174, 29)
        Me.txtkodepelanggan.Margin = New System.Windows.Forms.Padding(2)
        Me.txtkodepelanggan.Name = "txtkodepelanggan"
        Me.txtkodepelanggan.Properties.Appearance.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.txtkodepelanggan.Properties.Appearance.ForeColor = System.Drawing.Color.White
        Me.txtkodepelanggan.Properties.Appearance.Options.UseBackColor = True
        Me.txtkodepelanggan.Properties.Appearance.Options.UseForeColor = True
        Me.txtkodepelanggan.Size = New System.Drawing.Size(283, 26)
        Me.txtkodepelanggan.TabIndex = 65
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(150, 227)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(21, 19)
        Me.Label9.TabIndex = 64
        Me.Label9.Text = "::"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(150, 140)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(21, 19)
        Me.Label8.TabIndex = 63
        Me.Label8.Text = "::"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(150, 107)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(21, 19)
        Me.Label7.TabIndex = 62
        Me.Label7.Text = "::"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(150, 32)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 19)
        Me.Label1.TabIndex = 61
        Me.Label1.Text = "::"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(21, 140)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(59, 19)
        Me.Label4.TabIndex = 60
        Me.Label4.Text = "Alamat"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 107)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(126, 19)
        Me.Label3.TabIndex = 59
        Me.Label3.Text = "Nama Peminjam"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 32)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 19)
        Me.Label2.TabIndex = 58
        Me.Label2.Text = "Kode Peminjam"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(21, 227)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 19)
        Me.Label5.TabIndex = 84
        Me.Label5.Text = "Telp"
        '
        'FPEMINJAM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(578, 544)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ceanggota)
        Me.Controls.Add(Me.txtlimitpiutang)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.LookUpanggota)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.btnkeluar)
        Me.Controls.Add(Me.btnsimpan)
        Me.Controls.Add(Me.txttelp)
        Me.Controls.Add(Me.txtalamat)
        Me.Controls.Add(Me.txtnamasupplier)
        Me.Controls.Add(Me.txtkodepelanggan)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Name = "FPEMINJAM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PEMINJAM"
        CType(Me.txtlimitpiutang.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpanggota.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txttelp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtnamasupplier.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtkodepelanggan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ceanggota As CheckBox
    Friend WithEvents txtlimitpiutang As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label36 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents LookUpanggota As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents btnkeluar As Button
    Friend WithEvents btnsimpan As Button
    Friend WithEvents txttelp As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtalamat As TextBox
    Friend WithEvents txtnamasupplier As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtkodepelanggan As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label5 As Label
End Class
