<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FEDITSUPPLIER
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEDITSUPPLIER))
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.BtnSimpanKeluarFix1 = New TALDEDOR.BtnKeluarFix()
        Me.BtnSimpanFix1 = New TALDEDOR.BtnSimpanFix()
        Me.txttelp = New DevExpress.XtraEditors.TextEdit()
        Me.txtalamat = New System.Windows.Forms.TextBox()
        Me.txtnamasupplier = New DevExpress.XtraEditors.TextEdit()
        Me.txtkodesupplier = New DevExpress.XtraEditors.TextEdit()
        Me.chkAktif = New DevExpress.XtraEditors.CheckEdit()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.txtkodepos = New System.Windows.Forms.TextBox()
        Me.txtpropinsi = New System.Windows.Forms.TextBox()
        Me.txtkabupaten = New System.Windows.Forms.TextBox()
        Me.txtkelurahan = New System.Windows.Forms.TextBox()
        Me.txtkecamatan = New System.Windows.Forms.TextBox()
        Me.txtrw = New System.Windows.Forms.TextBox()
        Me.txtrt = New System.Windows.Forms.TextBox()
        Me.txtnomor = New System.Windows.Forms.TextBox()
        Me.txtblock = New System.Windows.Forms.TextBox()
        Me.txtjalan = New System.Windows.Forms.TextBox()
        Me.txtnpwp = New System.Windows.Forms.TextBox()
        Me.txtnamawajibpajak = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        CType(Me.txttelp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtnamasupplier.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtkodesupplier.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkAktif.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Left
        Me.XtraTabControl1.HeaderOrientation = DevExpress.XtraTab.TabOrientation.Horizontal
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 0)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(771, 716)
        Me.XtraTabControl1.TabIndex = 1
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.BtnSimpanKeluarFix1)
        Me.XtraTabPage1.Controls.Add(Me.BtnSimpanFix1)
        Me.XtraTabPage1.Controls.Add(Me.txttelp)
        Me.XtraTabPage1.Controls.Add(Me.txtalamat)
        Me.XtraTabPage1.Controls.Add(Me.txtnamasupplier)
        Me.XtraTabPage1.Controls.Add(Me.txtkodesupplier)
        Me.XtraTabPage1.Controls.Add(Me.chkAktif)
        Me.XtraTabPage1.Controls.Add(Me.Label9)
        Me.XtraTabPage1.Controls.Add(Me.Label8)
        Me.XtraTabPage1.Controls.Add(Me.Label7)
        Me.XtraTabPage1.Controls.Add(Me.Label1)
        Me.XtraTabPage1.Controls.Add(Me.Label5)
        Me.XtraTabPage1.Controls.Add(Me.Label4)
        Me.XtraTabPage1.Controls.Add(Me.Label3)
        Me.XtraTabPage1.Controls.Add(Me.Label2)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(642, 712)
        Me.XtraTabPage1.Text = "Profile"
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
        Me.BtnSimpanKeluarFix1.Location = New System.Drawing.Point(428, 523)
        Me.BtnSimpanKeluarFix1.Name = "BtnSimpanKeluarFix1"
        Me.BtnSimpanKeluarFix1.Size = New System.Drawing.Size(197, 66)
        Me.BtnSimpanKeluarFix1.TabIndex = 44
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
        Me.BtnSimpanFix1.Glyph = "?"
        Me.BtnSimpanFix1.GlyphBackColor = System.Drawing.Color.White
        Me.BtnSimpanFix1.GlyphColor = System.Drawing.Color.DimGray
        Me.BtnSimpanFix1.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.BtnSimpanFix1.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.Save
        Me.BtnSimpanFix1.Location = New System.Drawing.Point(25, 523)
        Me.BtnSimpanFix1.Name = "BtnSimpanFix1"
        Me.BtnSimpanFix1.Size = New System.Drawing.Size(204, 66)
        Me.BtnSimpanFix1.TabIndex = 43
        Me.BtnSimpanFix1.Text = "SIMPAN"
        Me.BtnSimpanFix1.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'txttelp
        '
        Me.txttelp.Location = New System.Drawing.Point(212, 373)
        Me.txttelp.Name = "txttelp"
        Me.txttelp.Size = New System.Drawing.Size(413, 40)
        Me.txttelp.TabIndex = 36
        '
        'txtalamat
        '
        Me.txtalamat.Location = New System.Drawing.Point(212, 184)
        Me.txtalamat.Multiline = True
        Me.txtalamat.Name = "txtalamat"
        Me.txtalamat.Size = New System.Drawing.Size(413, 174)
        Me.txtalamat.TabIndex = 35
        '
        'txtnamasupplier
        '
        Me.txtnamasupplier.Location = New System.Drawing.Point(212, 128)
        Me.txtnamasupplier.Name = "txtnamasupplier"
        Me.txtnamasupplier.Size = New System.Drawing.Size(413, 40)
        Me.txtnamasupplier.TabIndex = 34
        '
        'txtkodesupplier
        '
        Me.txtkodesupplier.Enabled = False
        Me.txtkodesupplier.Location = New System.Drawing.Point(212, 78)
        Me.txtkodesupplier.Name = "txtkodesupplier"
        Me.txtkodesupplier.Properties.Appearance.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.txtkodesupplier.Properties.Appearance.ForeColor = System.Drawing.Color.White
        Me.txtkodesupplier.Properties.Appearance.Options.UseBackColor = True
        Me.txtkodesupplier.Properties.Appearance.Options.UseForeColor = True
        Me.txtkodesupplier.Size = New System.Drawing.Size(413, 40)
        Me.txtkodesupplier.TabIndex = 33
        '
        'chkAktif
        '
        Me.chkAktif.EditValue = True
        Me.chkAktif.Location = New System.Drawing.Point(520, 30)
        Me.chkAktif.Margin = New System.Windows.Forms.Padding(5)
        Me.chkAktif.Name = "chkAktif"
        Me.chkAktif.Properties.Caption = "AKTIF"
        Me.chkAktif.Size = New System.Drawing.Size(105, 40)
        Me.chkAktif.TabIndex = 45
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(180, 379)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 25)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "::"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(180, 184)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 25)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "::"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(180, 134)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 25)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "::"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(180, 84)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 25)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "::"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 379)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 25)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Telp"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 184)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 25)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Alamat"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 134)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 25)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Nama Supplier"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(142, 25)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Kode Supplier"
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Appearance.PageClient.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.XtraTabPage2.Appearance.PageClient.Options.UseBackColor = True
        Me.XtraTabPage2.Controls.Add(Me.txtkodepos)
        Me.XtraTabPage2.Controls.Add(Me.txtpropinsi)
        Me.XtraTabPage2.Controls.Add(Me.txtkabupaten)
        Me.XtraTabPage2.Controls.Add(Me.txtkelurahan)
        Me.XtraTabPage2.Controls.Add(Me.txtkecamatan)
        Me.XtraTabPage2.Controls.Add(Me.txtrw)
        Me.XtraTabPage2.Controls.Add(Me.txtrt)
        Me.XtraTabPage2.Controls.Add(Me.txtnomor)
        Me.XtraTabPage2.Controls.Add(Me.txtblock)
        Me.XtraTabPage2.Controls.Add(Me.txtjalan)
        Me.XtraTabPage2.Controls.Add(Me.txtnpwp)
        Me.XtraTabPage2.Controls.Add(Me.txtnamawajibpajak)
        Me.XtraTabPage2.Controls.Add(Me.Label33)
        Me.XtraTabPage2.Controls.Add(Me.Label32)
        Me.XtraTabPage2.Controls.Add(Me.Label31)
        Me.XtraTabPage2.Controls.Add(Me.Label30)
        Me.XtraTabPage2.Controls.Add(Me.Label29)
        Me.XtraTabPage2.Controls.Add(Me.Label28)
        Me.XtraTabPage2.Controls.Add(Me.Label27)
        Me.XtraTabPage2.Controls.Add(Me.Label26)
        Me.XtraTabPage2.Controls.Add(Me.Label25)
        Me.XtraTabPage2.Controls.Add(Me.Label24)
        Me.XtraTabPage2.Controls.Add(Me.Label23)
        Me.XtraTabPage2.Controls.Add(Me.Label22)
        Me.XtraTabPage2.Controls.Add(Me.Label21)
        Me.XtraTabPage2.Controls.Add(Me.Label20)
        Me.XtraTabPage2.Controls.Add(Me.Label19)
        Me.XtraTabPage2.Controls.Add(Me.Label18)
        Me.XtraTabPage2.Controls.Add(Me.Label17)
        Me.XtraTabPage2.Controls.Add(Me.Label16)
        Me.XtraTabPage2.Controls.Add(Me.Label15)
        Me.XtraTabPage2.Controls.Add(Me.Label14)
        Me.XtraTabPage2.Controls.Add(Me.Label13)
        Me.XtraTabPage2.Controls.Add(Me.Label12)
        Me.XtraTabPage2.Controls.Add(Me.Label11)
        Me.XtraTabPage2.Controls.Add(Me.Label10)
        Me.XtraTabPage2.Controls.Add(Me.Label6)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(642, 712)
        Me.XtraTabPage2.Text = "Tax Profile"
        '
        'txtkodepos
        '
        Me.txtkodepos.Location = New System.Drawing.Point(190, 391)
        Me.txtkodepos.Name = "txtkodepos"
        Me.txtkodepos.Size = New System.Drawing.Size(273, 33)
        Me.txtkodepos.TabIndex = 36
        '
        'txtpropinsi
        '
        Me.txtpropinsi.Location = New System.Drawing.Point(190, 357)
        Me.txtpropinsi.Name = "txtpropinsi"
        Me.txtpropinsi.Size = New System.Drawing.Size(273, 33)
        Me.txtpropinsi.TabIndex = 35
        '
        'txtkabupaten
        '
        Me.txtkabupaten.Location = New System.Drawing.Point(190, 321)
        Me.txtkabupaten.Name = "txtkabupaten"
        Me.txtkabupaten.Size = New System.Drawing.Size(273, 33)
        Me.txtkabupaten.TabIndex = 34
        '
        'txtkelurahan
        '
        Me.txtkelurahan.Location = New System.Drawing.Point(190, 283)
        Me.txtkelurahan.Name = "txtkelurahan"
        Me.txtkelurahan.Size = New System.Drawing.Size(273, 33)
        Me.txtkelurahan.TabIndex = 33
        '
        'txtkecamatan
        '
        Me.txtkecamatan.Location = New System.Drawing.Point(190, 248)
        Me.txtkecamatan.Name = "txtkecamatan"
        Me.txtkecamatan.Size = New System.Drawing.Size(273, 33)
        Me.txtkecamatan.TabIndex = 32
        '
        'txtrw
        '
        Me.txtrw.Location = New System.Drawing.Point(190, 216)
        Me.txtrw.Name = "txtrw"
        Me.txtrw.Size = New System.Drawing.Size(273, 33)
        Me.txtrw.TabIndex = 31
        '
        'txtrt
        '
        Me.txtrt.Location = New System.Drawing.Point(190, 179)
        Me.txtrt.Name = "txtrt"
        Me.txtrt.Size = New System.Drawing.Size(273, 33)
        Me.txtrt.TabIndex = 30
        '
        'txtnomor
        '
        Me.txtnomor.Location = New System.Drawing.Point(190, 146)
        Me.txtnomor.Name = "txtnomor"
        Me.txtnomor.Size = New System.Drawing.Size(273, 33)
        Me.txtnomor.TabIndex = 29
        '
        'txtblock
        '
        Me.txtblock.Location = New System.Drawing.Point(190, 111)
        Me.txtblock.Name = "txtblock"
        Me.txtblock.Size = New System.Drawing.Size(273, 33)
        Me.txtblock.TabIndex = 28
        '
        'txtjalan
        '
        Me.txtjalan.Location = New System.Drawing.Point(190, 77)
        Me.txtjalan.Name = "txtjalan"
        Me.txtjalan.Size = New System.Drawing.Size(273, 33)
        Me.txtjalan.TabIndex = 27
        '
        'txtnpwp
        '
        Me.txtnpwp.Location = New System.Drawing.Point(190, 44)
        Me.txtnpwp.Name = "txtnpwp"
        Me.txtnpwp.Size = New System.Drawing.Size(273, 33)
        Me.txtnpwp.TabIndex = 26
        '
        'txtnamawajibpajak
        '
        Me.txtnamawajibpajak.Location = New System.Drawing.Point(190, 8)
        Me.txtnamawajibpajak.Name = "txtnamawajibpajak"
        Me.txtnamawajibpajak.Size = New System.Drawing.Size(273, 33)
        Me.txtnamawajibpajak.TabIndex = 25
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(295, 640)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(26, 25)
        Me.Label33.TabIndex = 24
        Me.Label33.Text = "::"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(295, 700)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(26, 25)
        Me.Label32.TabIndex = 23
        Me.Label32.Text = "::"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(295, 508)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(26, 25)
        Me.Label31.TabIndex = 22
        Me.Label31.Text = "::"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(295, 571)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(26, 25)
        Me.Label30.TabIndex = 21
        Me.Label30.Text = "::"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(295, 384)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(26, 25)
        Me.Label29.TabIndex = 20
        Me.Label29.Text = "::"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(295, 445)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(26, 25)
        Me.Label28.TabIndex = 19
        Me.Label28.Text = "::"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(295, 325)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(26, 25)
        Me.Label27.TabIndex = 18
        Me.Label27.Text = "::"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(295, 263)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(26, 25)
        Me.Label26.TabIndex = 17
        Me.Label26.Text = "::"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(295, 203)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(26, 25)
        Me.Label25.TabIndex = 16
        Me.Label25.Text = "::"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(295, 88)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(26, 25)
        Me.Label24.TabIndex = 15
        Me.Label24.Text = "::"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(295, 141)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(26, 25)
        Me.Label23.TabIndex = 14
        Me.Label23.Text = "::"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(295, 29)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(26, 25)
        Me.Label22.TabIndex = 13
        Me.Label22.Text = "::"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(44, 640)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(86, 25)
        Me.Label21.TabIndex = 12
        Me.Label21.Text = "Propinsi"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(41, 700)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(97, 25)
        Me.Label20.TabIndex = 11
        Me.Label20.Text = "Kode Pos"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(44, 384)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(44, 25)
        Me.Label19.TabIndex = 10
        Me.Label19.Text = "RW"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(44, 508)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(106, 25)
        Me.Label18.TabIndex = 9
        Me.Label18.Text = "Kelurahan"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(44, 445)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(115, 25)
        Me.Label17.TabIndex = 8
        Me.Label17.Text = "Kecamatan"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(44, 571)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(112, 25)
        Me.Label16.TabIndex = 7
        Me.Label16.Text = "Kabupaten"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(44, 485)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(0, 25)
        Me.Label15.TabIndex = 6
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(44, 325)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(37, 25)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "RT"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(44, 263)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(74, 25)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "Nomor"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(44, 203)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(61, 25)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Block"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(44, 141)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 25)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Jalan"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(44, 88)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(69, 25)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "NPWP"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(44, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(183, 25)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Nama Wajib Pajak"
        '
        'FEDITSUPPLIER
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(771, 716)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.IconOptions.Icon = CType(resources.GetObject("FEDITSUPPLIER.IconOptions.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Name = "FEDITSUPPLIER"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EDIT SUPPLIER"
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.XtraTabPage1.PerformLayout()
        CType(Me.txttelp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtnamasupplier.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtkodesupplier.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkAktif.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage2.ResumeLayout(False)
        Me.XtraTabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents XtraTabPage1 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents BtnSimpanKeluarFix1 As BtnKeluarFix
    Friend WithEvents BtnSimpanFix1 As BtnSimpanFix
    Friend WithEvents txttelp As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtalamat As System.Windows.Forms.TextBox
    Friend WithEvents txtnamasupplier As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtkodesupplier As DevExpress.XtraEditors.TextEdit
    Friend WithEvents chkAktif As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents XtraTabPage2 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents txtkodepos As System.Windows.Forms.TextBox
    Friend WithEvents txtpropinsi As System.Windows.Forms.TextBox
    Friend WithEvents txtkabupaten As System.Windows.Forms.TextBox
    Friend WithEvents txtkelurahan As System.Windows.Forms.TextBox
    Friend WithEvents txtkecamatan As System.Windows.Forms.TextBox
    Friend WithEvents txtrw As System.Windows.Forms.TextBox
    Friend WithEvents txtrt As System.Windows.Forms.TextBox
    Friend WithEvents txtnomor As System.Windows.Forms.TextBox
    Friend WithEvents txtblock As System.Windows.Forms.TextBox
    Friend WithEvents txtjalan As System.Windows.Forms.TextBox
    Friend WithEvents txtnpwp As System.Windows.Forms.TextBox
    Friend WithEvents txtnamawajibpajak As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
