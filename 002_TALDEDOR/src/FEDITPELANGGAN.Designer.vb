<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEDITPELANGGAN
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
        Me.chkAktif = New DevExpress.XtraEditors.CheckEdit()
        Me.txtkodepelanggan = New DevExpress.XtraEditors.TextEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtnamasupplier = New DevExpress.XtraEditors.TextEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtalamat = New DevExpress.XtraEditors.MemoEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txttelp = New DevExpress.XtraEditors.TextEdit()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtwa = New DevExpress.XtraEditors.TextEdit()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lookupjalur = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lookupoutlet = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lookuptingkat = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lookupsales = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtlimithari = New DevExpress.XtraEditors.TextEdit()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtlimitpiutang = New DevExpress.XtraEditors.TextEdit()
        Me.Label12 = New System.Windows.Forms.Label()
        CType(Me.chkAktif.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtkodepelanggan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtnamasupplier.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtalamat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txttelp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtwa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupjalur.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupoutlet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookuptingkat.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupsales.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtlimithari.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtlimitpiutang.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkAktif
        '
        Me.chkAktif.Location = New System.Drawing.Point(240, 30)
        Me.chkAktif.Properties.Caption = "AKTIF"
        Me.chkAktif.Name = "chkAktif"
        Me.chkAktif.Size = New System.Drawing.Size(413, 40)
        Me.chkAktif.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label2.Location = New System.Drawing.Point(40, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 28)
        Me.Label2.TabIndex = 101
        Me.Label2.Text = "KODE PELANGGAN"
        '
        'txtkodepelanggan
        '
        Me.txtkodepelanggan.Location = New System.Drawing.Point(240, 85)
        Me.txtkodepelanggan.Name = "txtkodepelanggan"
        Me.txtkodepelanggan.Size = New System.Drawing.Size(413, 40)
        Me.txtkodepelanggan.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label3.Location = New System.Drawing.Point(40, 146)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 28)
        Me.Label3.TabIndex = 102
        Me.Label3.Text = "NAMA PELANGGAN"
        '
        'txtnamasupplier
        '
        Me.txtnamasupplier.Location = New System.Drawing.Point(240, 140)
        Me.txtnamasupplier.Name = "txtnamasupplier"
        Me.txtnamasupplier.Size = New System.Drawing.Size(413, 40)
        Me.txtnamasupplier.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label4.Location = New System.Drawing.Point(40, 201)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(150, 28)
        Me.Label4.TabIndex = 103
        Me.Label4.Text = "ALAMAT"
        '
        'txtalamat
        '
        Me.txtalamat.Location = New System.Drawing.Point(240, 195)
        Me.txtalamat.Name = "txtalamat"
        Me.txtalamat.Size = New System.Drawing.Size(413, 80)
        Me.txtalamat.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label5.Location = New System.Drawing.Point(40, 301)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(150, 28)
        Me.Label5.TabIndex = 104
        Me.Label5.Text = "TELP"
        '
        'txttelp
        '
        Me.txttelp.Location = New System.Drawing.Point(240, 295)
        Me.txttelp.Name = "txttelp"
        Me.txttelp.Size = New System.Drawing.Size(413, 40)
        Me.txttelp.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label6.Location = New System.Drawing.Point(40, 356)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(150, 28)
        Me.Label6.TabIndex = 105
        Me.Label6.Text = "WHATSAPP"
        '
        'txtwa
        '
        Me.txtwa.Location = New System.Drawing.Point(240, 350)
        Me.txtwa.Name = "txtwa"
        Me.txtwa.Size = New System.Drawing.Size(413, 40)
        Me.txtwa.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label7.Location = New System.Drawing.Point(40, 411)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(150, 28)
        Me.Label7.TabIndex = 106
        Me.Label7.Text = "JALUR SALES"
        '
        'lookupjalur
        '
        Me.lookupjalur.Location = New System.Drawing.Point(240, 405)
        Me.lookupjalur.Name = "lookupjalur"
        Me.lookupjalur.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupjalur.Size = New System.Drawing.Size(413, 40)
        Me.lookupjalur.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label8.Location = New System.Drawing.Point(40, 466)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(150, 28)
        Me.Label8.TabIndex = 107
        Me.Label8.Text = "JENIS OUTLET"
        '
        'lookupoutlet
        '
        Me.lookupoutlet.Location = New System.Drawing.Point(240, 460)
        Me.lookupoutlet.Name = "lookupoutlet"
        Me.lookupoutlet.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupoutlet.Size = New System.Drawing.Size(413, 40)
        Me.lookupoutlet.TabIndex = 7
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label9.Location = New System.Drawing.Point(40, 521)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(150, 28)
        Me.Label9.TabIndex = 108
        Me.Label9.Text = "TINGKAT HARGA"
        '
        'lookuptingkat
        '
        Me.lookuptingkat.Location = New System.Drawing.Point(240, 515)
        Me.lookuptingkat.Name = "lookuptingkat"
        Me.lookuptingkat.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookuptingkat.Size = New System.Drawing.Size(413, 40)
        Me.lookuptingkat.TabIndex = 8
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label10.Location = New System.Drawing.Point(40, 576)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(150, 28)
        Me.Label10.TabIndex = 109
        Me.Label10.Text = "SALES"
        '
        'lookupsales
        '
        Me.lookupsales.Location = New System.Drawing.Point(240, 570)
        Me.lookupsales.Name = "lookupsales"
        Me.lookupsales.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupsales.Size = New System.Drawing.Size(413, 40)
        Me.lookupsales.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label11.Location = New System.Drawing.Point(40, 631)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(150, 28)
        Me.Label11.TabIndex = 110
        Me.Label11.Text = "LIMIT HARI"
        '
        'txtlimithari
        '
        Me.txtlimithari.Location = New System.Drawing.Point(240, 625)
        Me.txtlimithari.Name = "txtlimithari"
        Me.txtlimithari.Size = New System.Drawing.Size(413, 40)
        Me.txtlimithari.TabIndex = 10
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Label12.Location = New System.Drawing.Point(40, 686)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(150, 28)
        Me.Label12.TabIndex = 111
        Me.Label12.Text = "LIMIT PIUTANG"
        '
        'txtlimitpiutang
        '
        Me.txtlimitpiutang.Location = New System.Drawing.Point(240, 680)
        Me.txtlimitpiutang.Name = "txtlimitpiutang"
        Me.txtlimitpiutang.Size = New System.Drawing.Size(413, 40)
        Me.txtlimitpiutang.TabIndex = 11
        '
        'BtnSimpanFix1
        '
        Me.BtnSimpanFix1.Location = New System.Drawing.Point(40, 755)
        Me.BtnSimpanFix1.Name = "BtnSimpanFix1"
        Me.BtnSimpanFix1.Size = New System.Drawing.Size(190, 55)
        Me.BtnSimpanFix1.TabIndex = 12
        '
        'BtnSimpanKeluarFix1
        '
        Me.BtnSimpanKeluarFix1.Location = New System.Drawing.Point(463, 755)
        Me.BtnSimpanKeluarFix1.Name = "BtnSimpanKeluarFix1"
        Me.BtnSimpanKeluarFix1.Size = New System.Drawing.Size(190, 55)
        Me.BtnSimpanKeluarFix1.TabIndex = 13
        '
        'FEDITPELANGGAN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 835)
        Me.Controls.Add(Me.BtnSimpanKeluarFix1)
        Me.Controls.Add(Me.BtnSimpanFix1)
        Me.Controls.Add(Me.chkAktif)
        Me.Controls.Add(Me.txtkodepelanggan)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtnamasupplier)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtalamat)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txttelp)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtwa)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lookupjalur)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lookupoutlet)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lookuptingkat)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lookupsales)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtlimithari)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtlimitpiutang)
        Me.Controls.Add(Me.Label12)
        Me.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.MaximizeBox = False
        Me.Name = "FEDITPELANGGAN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EDIT PELANGGAN"
        CType(Me.chkAktif.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtkodepelanggan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtnamasupplier.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtalamat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txttelp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtwa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupjalur.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupoutlet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookuptingkat.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupsales.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtlimithari.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtlimitpiutang.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnSimpanKeluarFix1 As TALDEDOR.BtnKeluarFix
    Friend WithEvents BtnSimpanFix1 As TALDEDOR.BtnSimpanFix
    Friend WithEvents chkAktif As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents txtkodepelanggan As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtnamasupplier As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtalamat As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txttelp As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtwa As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lookupjalur As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lookupoutlet As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lookuptingkat As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lookupsales As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtlimithari As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtlimitpiutang As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label12 As System.Windows.Forms.Label
End Class
