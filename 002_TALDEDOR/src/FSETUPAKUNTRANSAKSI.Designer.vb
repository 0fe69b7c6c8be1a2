Partial Class FSETUPAKUNTRANSAKSI
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FSETUPAKUNTRANSAKSI))
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.XtraTabPage1 = New DevExpress.XtraTab.XtraTabPage()
        Me.TXTKDAKUNPOTONGANPB = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Button2 = New TALDEDOR.BtnKeluarFix()
        Me.Button1 = New TALDEDOR.BtnSimpanFix()
        Me.LookUpEdit3 = New DevExpress.XtraEditors.LookUpEdit()
        Me.LookUpEdit2 = New DevExpress.XtraEditors.LookUpEdit()
        Me.LookUpEdit1 = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.XtraTabPage2 = New DevExpress.XtraTab.XtraTabPage()
        Me.Button3 = New TALDEDOR.BtnKeluarFix()
        Me.Button4 = New TALDEDOR.BtnSimpanFix()
        Me.LookUpEdit4 = New DevExpress.XtraEditors.LookUpEdit()
        Me.LookUpEdit5 = New DevExpress.XtraEditors.LookUpEdit()
        Me.LookUpEdit6 = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.XtraTabPage3 = New DevExpress.XtraTab.XtraTabPage()
        Me.TXTKDAKUNPOTONGANPJ = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button5 = New TALDEDOR.BtnKeluarFix()
        Me.Button6 = New TALDEDOR.BtnSimpanFix()
        Me.TXTKDAKUNBIAYAPJ = New DevExpress.XtraEditors.LookUpEdit()
        Me.TXTKDAKUNPPNPJ = New DevExpress.XtraEditors.LookUpEdit()
        Me.TXTKDAKUNBYRPJ = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.XtraTabPage4 = New DevExpress.XtraTab.XtraTabPage()
        Me.Button7 = New TALDEDOR.BtnKeluarFix()
        Me.Button8 = New TALDEDOR.BtnSimpanFix()
        Me.TXTKDAKUNBIAYARPJ = New DevExpress.XtraEditors.LookUpEdit()
        Me.TXTKDAKUNPPNRPJ = New DevExpress.XtraEditors.LookUpEdit()
        Me.TXTKDAKUNRETURRPJ = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.XtraTabPage5 = New DevExpress.XtraTab.XtraTabPage()
        Me.TXTKODEAKUNBIAYAPELUNASANHUTANG = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Button9 = New TALDEDOR.BtnKeluarFix()
        Me.Button10 = New TALDEDOR.BtnSimpanFix()
        Me.TXTKODEAKUNPOTPELUNASANHUTANG = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.XtraTabPage6 = New DevExpress.XtraTab.XtraTabPage()
        Me.TXTKODEAKUNBIAYAPIUTANG = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Button11 = New TALDEDOR.BtnKeluarFix()
        Me.Button12 = New TALDEDOR.BtnSimpanFix()
        Me.TXTKODEAKUNPOTONGANPIUTANG = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.XtraTabPage7 = New DevExpress.XtraTab.XtraTabPage()
        Me.Button14 = New TALDEDOR.BtnKeluarFix()
        Me.Button13 = New TALDEDOR.BtnSimpanFix()
        Me.LOOKUPAKUNKREDIT = New DevExpress.XtraEditors.LookUpEdit()
        Me.LOOKUPAKUNTUNAI = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.XtraTabPage8 = New DevExpress.XtraTab.XtraTabPage()
        Me.Button16 = New TALDEDOR.BtnKeluarFix()
        Me.Button15 = New TALDEDOR.BtnSimpanFix()
        Me.LookUpLabaRugiBerjalan = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.XtraTabPage9 = New DevExpress.XtraTab.XtraTabPage()
        Me.Button17 = New TALDEDOR.BtnKeluarFix()
        Me.Button18 = New TALDEDOR.BtnSimpanFix()
        Me.LOOKUPAKUNHITUNGFISIKK = New DevExpress.XtraEditors.LookUpEdit()
        Me.LOOKUPAKUNHITUNGFISIKD = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.XtraTabPage1.SuspendLayout()
        CType(Me.TXTKDAKUNPOTONGANPB.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEdit3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage2.SuspendLayout()
        CType(Me.LookUpEdit4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEdit5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEdit6.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage3.SuspendLayout()
        CType(Me.TXTKDAKUNPOTONGANPJ.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TXTKDAKUNBIAYAPJ.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TXTKDAKUNPPNPJ.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TXTKDAKUNBYRPJ.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage4.SuspendLayout()
        CType(Me.TXTKDAKUNBIAYARPJ.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TXTKDAKUNPPNRPJ.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TXTKDAKUNRETURRPJ.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage5.SuspendLayout()
        CType(Me.TXTKODEAKUNBIAYAPELUNASANHUTANG.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TXTKODEAKUNPOTPELUNASANHUTANG.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage6.SuspendLayout()
        CType(Me.TXTKODEAKUNBIAYAPIUTANG.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TXTKODEAKUNPOTONGANPIUTANG.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage7.SuspendLayout()
        CType(Me.LOOKUPAKUNKREDIT.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPAKUNTUNAI.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage8.SuspendLayout()
        CType(Me.LookUpLabaRugiBerjalan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabPage9.SuspendLayout()
        CType(Me.LOOKUPAKUNHITUNGFISIKK.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPAKUNHITUNGFISIKD.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Left
        Me.XtraTabControl1.HeaderOrientation = DevExpress.XtraTab.TabOrientation.Horizontal
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 42)
        Me.XtraTabControl1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.XtraTabPage1
        Me.XtraTabControl1.Size = New System.Drawing.Size(1365, 674)
        Me.XtraTabControl1.TabIndex = 0
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.XtraTabPage1, Me.XtraTabPage2, Me.XtraTabPage3, Me.XtraTabPage4, Me.XtraTabPage5, Me.XtraTabPage6, Me.XtraTabPage7, Me.XtraTabPage8, Me.XtraTabPage9})
        '
        'XtraTabPage1
        '
        Me.XtraTabPage1.Controls.Add(Me.TXTKDAKUNPOTONGANPB)
        Me.XtraTabPage1.Controls.Add(Me.Label13)
        Me.XtraTabPage1.Controls.Add(Me.Button2)
        Me.XtraTabPage1.Controls.Add(Me.Button1)
        Me.XtraTabPage1.Controls.Add(Me.LookUpEdit3)
        Me.XtraTabPage1.Controls.Add(Me.LookUpEdit2)
        Me.XtraTabPage1.Controls.Add(Me.LookUpEdit1)
        Me.XtraTabPage1.Controls.Add(Me.Label3)
        Me.XtraTabPage1.Controls.Add(Me.Label2)
        Me.XtraTabPage1.Controls.Add(Me.Label1)
        Me.XtraTabPage1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.XtraTabPage1.Name = "XtraTabPage1"
        Me.XtraTabPage1.Size = New System.Drawing.Size(1011, 670)
        Me.XtraTabPage1.Text = "PEMBELIAN"
        '
        'TXTKDAKUNPOTONGANPB
        '
        Me.TXTKDAKUNPOTONGANPB.Location = New System.Drawing.Point(307, 67)
        Me.TXTKDAKUNPOTONGANPB.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TXTKDAKUNPOTONGANPB.Name = "TXTKDAKUNPOTONGANPB"
        Me.TXTKDAKUNPOTONGANPB.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TXTKDAKUNPOTONGANPB.Size = New System.Drawing.Size(694, 40)
        Me.TXTKDAKUNPOTONGANPB.TabIndex = 8
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(28, 76)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(241, 25)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "KODE AKUN POTONGAN"
        '
        'Button2
        '
        Me.Button2.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button2.Appearance.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Button2.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.Button2.Appearance.Options.UseBorderColor = True
        Me.Button2.Appearance.Options.UseFont = True
        Me.Button2.Appearance.Options.UseForeColor = True
        Me.Button2.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button2.Caption = "KELUAR"
        Me.Button2.ConfirmMessage = "Yakin ingin keluar?"
        Me.Button2.ConfirmTitle = "Exit"
        Me.Button2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button2.Glyph = ""
        Me.Button2.GlyphBackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Button2.GlyphColor = System.Drawing.Color.White
        Me.Button2.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Button2.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.CloseX
        Me.Button2.ImageOptions.Image = CType(resources.GetObject("Button2.ImageOptions.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(748, 239)
        Me.Button2.LockScale = True
        Me.Button2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(253, 67)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "KELUAR"
        Me.Button2.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'Button1
        '
        Me.Button1.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button1.Appearance.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Button1.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.Button1.Appearance.Options.UseBorderColor = True
        Me.Button1.Appearance.Options.UseFont = True
        Me.Button1.Appearance.Options.UseForeColor = True
        Me.Button1.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button1.Caption = "SIMPAN"
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button1.Glyph = ""
        Me.Button1.GlyphBackColor = System.Drawing.Color.White
        Me.Button1.GlyphColor = System.Drawing.Color.DimGray
        Me.Button1.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.Button1.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.Save
        Me.Button1.ImageOptions.Image = CType(resources.GetObject("Button1.ImageOptions.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(33, 239)
        Me.Button1.LockScale = True
        Me.Button1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(253, 67)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "SIMPAN"
        Me.Button1.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'LookUpEdit3
        '
        Me.LookUpEdit3.Location = New System.Drawing.Point(307, 171)
        Me.LookUpEdit3.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.LookUpEdit3.Name = "LookUpEdit3"
        Me.LookUpEdit3.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEdit3.Size = New System.Drawing.Size(694, 40)
        Me.LookUpEdit3.TabIndex = 5
        '
        'LookUpEdit2
        '
        Me.LookUpEdit2.Location = New System.Drawing.Point(307, 119)
        Me.LookUpEdit2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.LookUpEdit2.Name = "LookUpEdit2"
        Me.LookUpEdit2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEdit2.Size = New System.Drawing.Size(694, 40)
        Me.LookUpEdit2.TabIndex = 4
        '
        'LookUpEdit1
        '
        Me.LookUpEdit1.Location = New System.Drawing.Point(307, 15)
        Me.LookUpEdit1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.LookUpEdit1.Name = "LookUpEdit1"
        Me.LookUpEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEdit1.Size = New System.Drawing.Size(694, 40)
        Me.LookUpEdit1.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(28, 184)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(191, 25)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "KODE AKUN BIAYA"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(28, 130)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(170, 25)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "KODE AKUN PPN"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(196, 25)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "KODE AKUN BAYAR"
        '
        'XtraTabPage2
        '
        Me.XtraTabPage2.Controls.Add(Me.Button3)
        Me.XtraTabPage2.Controls.Add(Me.Button4)
        Me.XtraTabPage2.Controls.Add(Me.LookUpEdit4)
        Me.XtraTabPage2.Controls.Add(Me.LookUpEdit5)
        Me.XtraTabPage2.Controls.Add(Me.LookUpEdit6)
        Me.XtraTabPage2.Controls.Add(Me.Label4)
        Me.XtraTabPage2.Controls.Add(Me.Label5)
        Me.XtraTabPage2.Controls.Add(Me.Label6)
        Me.XtraTabPage2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.XtraTabPage2.Name = "XtraTabPage2"
        Me.XtraTabPage2.Size = New System.Drawing.Size(1011, 678)
        Me.XtraTabPage2.Text = "RETUR PEMBELIAN"
        '
        'Button3
        '
        Me.Button3.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button3.Appearance.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Button3.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.Button3.Appearance.Options.UseBorderColor = True
        Me.Button3.Appearance.Options.UseFont = True
        Me.Button3.Appearance.Options.UseForeColor = True
        Me.Button3.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button3.Caption = "KELUAR"
        Me.Button3.ConfirmMessage = "Yakin ingin keluar?"
        Me.Button3.ConfirmTitle = "Exit"
        Me.Button3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button3.Glyph = ""
        Me.Button3.GlyphBackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Button3.GlyphColor = System.Drawing.Color.White
        Me.Button3.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Button3.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.CloseX
        Me.Button3.ImageOptions.Image = CType(resources.GetObject("Button3.ImageOptions.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(785, 180)
        Me.Button3.LockScale = True
        Me.Button3.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(253, 67)
        Me.Button3.TabIndex = 13
        Me.Button3.Text = "KELUAR"
        Me.Button3.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'Button4
        '
        Me.Button4.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button4.Appearance.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Button4.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.Button4.Appearance.Options.UseBorderColor = True
        Me.Button4.Appearance.Options.UseFont = True
        Me.Button4.Appearance.Options.UseForeColor = True
        Me.Button4.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button4.Caption = "SIMPAN"
        Me.Button4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button4.Glyph = ""
        Me.Button4.GlyphBackColor = System.Drawing.Color.White
        Me.Button4.GlyphColor = System.Drawing.Color.DimGray
        Me.Button4.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.Button4.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.Save
        Me.Button4.ImageOptions.Image = CType(resources.GetObject("Button4.ImageOptions.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(30, 180)
        Me.Button4.LockScale = True
        Me.Button4.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(253, 67)
        Me.Button4.TabIndex = 12
        Me.Button4.Text = "SIMPAN"
        Me.Button4.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'LookUpEdit4
        '
        Me.LookUpEdit4.Location = New System.Drawing.Point(289, 121)
        Me.LookUpEdit4.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.LookUpEdit4.Name = "LookUpEdit4"
        Me.LookUpEdit4.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEdit4.Size = New System.Drawing.Size(712, 40)
        Me.LookUpEdit4.TabIndex = 11
        '
        'LookUpEdit5
        '
        Me.LookUpEdit5.Location = New System.Drawing.Point(289, 67)
        Me.LookUpEdit5.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.LookUpEdit5.Name = "LookUpEdit5"
        Me.LookUpEdit5.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEdit5.Size = New System.Drawing.Size(712, 40)
        Me.LookUpEdit5.TabIndex = 10
        '
        'LookUpEdit6
        '
        Me.LookUpEdit6.Location = New System.Drawing.Point(289, 12)
        Me.LookUpEdit6.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.LookUpEdit6.Name = "LookUpEdit6"
        Me.LookUpEdit6.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEdit6.Size = New System.Drawing.Size(712, 40)
        Me.LookUpEdit6.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(25, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(191, 25)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "KODE AKUN BIAYA"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(25, 74)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(170, 25)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "KODE AKUN PPN"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(25, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(196, 25)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "KODE AKUN BAYAR"
        '
        'XtraTabPage3
        '
        Me.XtraTabPage3.Controls.Add(Me.TXTKDAKUNPOTONGANPJ)
        Me.XtraTabPage3.Controls.Add(Me.Label14)
        Me.XtraTabPage3.Controls.Add(Me.Button5)
        Me.XtraTabPage3.Controls.Add(Me.Button6)
        Me.XtraTabPage3.Controls.Add(Me.TXTKDAKUNBIAYAPJ)
        Me.XtraTabPage3.Controls.Add(Me.TXTKDAKUNPPNPJ)
        Me.XtraTabPage3.Controls.Add(Me.TXTKDAKUNBYRPJ)
        Me.XtraTabPage3.Controls.Add(Me.Label7)
        Me.XtraTabPage3.Controls.Add(Me.Label8)
        Me.XtraTabPage3.Controls.Add(Me.Label9)
        Me.XtraTabPage3.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.XtraTabPage3.Name = "XtraTabPage3"
        Me.XtraTabPage3.Size = New System.Drawing.Size(1011, 678)
        Me.XtraTabPage3.Text = "PENJUALAN"
        '
        'TXTKDAKUNPOTONGANPJ
        '
        Me.TXTKDAKUNPOTONGANPJ.Location = New System.Drawing.Point(318, 68)
        Me.TXTKDAKUNPOTONGANPJ.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TXTKDAKUNPOTONGANPJ.Name = "TXTKDAKUNPOTONGANPJ"
        Me.TXTKDAKUNPOTONGANPJ.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TXTKDAKUNPOTONGANPJ.Size = New System.Drawing.Size(683, 40)
        Me.TXTKDAKUNPOTONGANPJ.TabIndex = 20
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(19, 75)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(241, 25)
        Me.Label14.TabIndex = 21
        Me.Label14.Text = "KODE AKUN POTONGAN"
        '
        'Button5
        '
        Me.Button5.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button5.Appearance.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Button5.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.Button5.Appearance.Options.UseBorderColor = True
        Me.Button5.Appearance.Options.UseFont = True
        Me.Button5.Appearance.Options.UseForeColor = True
        Me.Button5.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button5.Caption = "KELUAR"
        Me.Button5.ConfirmMessage = "Yakin ingin keluar?"
        Me.Button5.ConfirmTitle = "Exit"
        Me.Button5.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button5.Glyph = ""
        Me.Button5.GlyphBackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Button5.GlyphColor = System.Drawing.Color.White
        Me.Button5.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Button5.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.CloseX
        Me.Button5.ImageOptions.Image = CType(resources.GetObject("Button5.ImageOptions.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(794, 251)
        Me.Button5.LockScale = True
        Me.Button5.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(253, 67)
        Me.Button5.TabIndex = 19
        Me.Button5.Text = "KELUAR"
        Me.Button5.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'Button6
        '
        Me.Button6.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button6.Appearance.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Button6.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.Button6.Appearance.Options.UseBorderColor = True
        Me.Button6.Appearance.Options.UseFont = True
        Me.Button6.Appearance.Options.UseForeColor = True
        Me.Button6.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button6.Caption = "SIMPAN"
        Me.Button6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button6.Glyph = ""
        Me.Button6.GlyphBackColor = System.Drawing.Color.White
        Me.Button6.GlyphColor = System.Drawing.Color.DimGray
        Me.Button6.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.Button6.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.Save
        Me.Button6.ImageOptions.Image = CType(resources.GetObject("Button6.ImageOptions.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(24, 251)
        Me.Button6.LockScale = True
        Me.Button6.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(253, 67)
        Me.Button6.TabIndex = 18
        Me.Button6.Text = "SIMPAN"
        Me.Button6.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'TXTKDAKUNBIAYAPJ
        '
        Me.TXTKDAKUNBIAYAPJ.Location = New System.Drawing.Point(318, 176)
        Me.TXTKDAKUNBIAYAPJ.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TXTKDAKUNBIAYAPJ.Name = "TXTKDAKUNBIAYAPJ"
        Me.TXTKDAKUNBIAYAPJ.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TXTKDAKUNBIAYAPJ.Size = New System.Drawing.Size(683, 40)
        Me.TXTKDAKUNBIAYAPJ.TabIndex = 17
        '
        'TXTKDAKUNPPNPJ
        '
        Me.TXTKDAKUNPPNPJ.Location = New System.Drawing.Point(318, 122)
        Me.TXTKDAKUNPPNPJ.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TXTKDAKUNPPNPJ.Name = "TXTKDAKUNPPNPJ"
        Me.TXTKDAKUNPPNPJ.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TXTKDAKUNPPNPJ.Size = New System.Drawing.Size(683, 40)
        Me.TXTKDAKUNPPNPJ.TabIndex = 16
        '
        'TXTKDAKUNBYRPJ
        '
        Me.TXTKDAKUNBYRPJ.Location = New System.Drawing.Point(318, 14)
        Me.TXTKDAKUNBYRPJ.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TXTKDAKUNBYRPJ.Name = "TXTKDAKUNBYRPJ"
        Me.TXTKDAKUNBYRPJ.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TXTKDAKUNBYRPJ.Size = New System.Drawing.Size(683, 40)
        Me.TXTKDAKUNBYRPJ.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(19, 183)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(191, 25)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "KODE AKUN BIAYA"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(19, 128)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(170, 25)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "KODE AKUN PPN"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(19, 21)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(196, 25)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "KODE AKUN BAYAR"
        '
        'XtraTabPage4
        '
        Me.XtraTabPage4.Controls.Add(Me.Button7)
        Me.XtraTabPage4.Controls.Add(Me.Button8)
        Me.XtraTabPage4.Controls.Add(Me.TXTKDAKUNBIAYARPJ)
        Me.XtraTabPage4.Controls.Add(Me.TXTKDAKUNPPNRPJ)
        Me.XtraTabPage4.Controls.Add(Me.TXTKDAKUNRETURRPJ)
        Me.XtraTabPage4.Controls.Add(Me.Label10)
        Me.XtraTabPage4.Controls.Add(Me.Label11)
        Me.XtraTabPage4.Controls.Add(Me.Label12)
        Me.XtraTabPage4.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.XtraTabPage4.Name = "XtraTabPage4"
        Me.XtraTabPage4.Size = New System.Drawing.Size(1011, 678)
        Me.XtraTabPage4.Text = "RETUR PENJUALAN"
        '
        'Button7
        '
        Me.Button7.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button7.Appearance.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Button7.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.Button7.Appearance.Options.UseBorderColor = True
        Me.Button7.Appearance.Options.UseFont = True
        Me.Button7.Appearance.Options.UseForeColor = True
        Me.Button7.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button7.Caption = "KELUAR"
        Me.Button7.ConfirmMessage = "Yakin ingin keluar?"
        Me.Button7.ConfirmTitle = "Exit"
        Me.Button7.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button7.Glyph = ""
        Me.Button7.GlyphBackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Button7.GlyphColor = System.Drawing.Color.White
        Me.Button7.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Button7.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.CloseX
        Me.Button7.ImageOptions.Image = CType(resources.GetObject("Button7.ImageOptions.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(799, 184)
        Me.Button7.LockScale = True
        Me.Button7.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(253, 67)
        Me.Button7.TabIndex = 19
        Me.Button7.Text = "KELUAR"
        Me.Button7.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'Button8
        '
        Me.Button8.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button8.Appearance.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Button8.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.Button8.Appearance.Options.UseBorderColor = True
        Me.Button8.Appearance.Options.UseFont = True
        Me.Button8.Appearance.Options.UseForeColor = True
        Me.Button8.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button8.Caption = "SIMPAN"
        Me.Button8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button8.Glyph = ""
        Me.Button8.GlyphBackColor = System.Drawing.Color.White
        Me.Button8.GlyphColor = System.Drawing.Color.DimGray
        Me.Button8.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.Button8.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.Save
        Me.Button8.ImageOptions.Image = CType(resources.GetObject("Button8.ImageOptions.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(22, 184)
        Me.Button8.LockScale = True
        Me.Button8.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(253, 67)
        Me.Button8.TabIndex = 18
        Me.Button8.Text = "SIMPAN"
        Me.Button8.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'TXTKDAKUNBIAYARPJ
        '
        Me.TXTKDAKUNBIAYARPJ.Location = New System.Drawing.Point(260, 119)
        Me.TXTKDAKUNBIAYARPJ.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TXTKDAKUNBIAYARPJ.Name = "TXTKDAKUNBIAYARPJ"
        Me.TXTKDAKUNBIAYARPJ.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TXTKDAKUNBIAYARPJ.Size = New System.Drawing.Size(741, 40)
        Me.TXTKDAKUNBIAYARPJ.TabIndex = 17
        '
        'TXTKDAKUNPPNRPJ
        '
        Me.TXTKDAKUNPPNRPJ.Location = New System.Drawing.Point(260, 66)
        Me.TXTKDAKUNPPNRPJ.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TXTKDAKUNPPNRPJ.Name = "TXTKDAKUNPPNRPJ"
        Me.TXTKDAKUNPPNRPJ.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TXTKDAKUNPPNRPJ.Size = New System.Drawing.Size(741, 40)
        Me.TXTKDAKUNPPNRPJ.TabIndex = 16
        '
        'TXTKDAKUNRETURRPJ
        '
        Me.TXTKDAKUNRETURRPJ.Location = New System.Drawing.Point(260, 13)
        Me.TXTKDAKUNRETURRPJ.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TXTKDAKUNRETURRPJ.Name = "TXTKDAKUNRETURRPJ"
        Me.TXTKDAKUNRETURRPJ.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TXTKDAKUNRETURRPJ.Size = New System.Drawing.Size(741, 40)
        Me.TXTKDAKUNRETURRPJ.TabIndex = 12
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(17, 126)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(191, 25)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "KODE AKUN BIAYA"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(17, 73)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(170, 25)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "KODE AKUN PPN"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(17, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(196, 25)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "KODE AKUN RETUR"
        '
        'XtraTabPage5
        '
        Me.XtraTabPage5.Controls.Add(Me.TXTKODEAKUNBIAYAPELUNASANHUTANG)
        Me.XtraTabPage5.Controls.Add(Me.Label22)
        Me.XtraTabPage5.Controls.Add(Me.Button9)
        Me.XtraTabPage5.Controls.Add(Me.Button10)
        Me.XtraTabPage5.Controls.Add(Me.TXTKODEAKUNPOTPELUNASANHUTANG)
        Me.XtraTabPage5.Controls.Add(Me.Label15)
        Me.XtraTabPage5.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.XtraTabPage5.Name = "XtraTabPage5"
        Me.XtraTabPage5.Size = New System.Drawing.Size(1011, 678)
        Me.XtraTabPage5.Text = "POTONGAN PELUNASAN HUTANG"
        '
        'TXTKODEAKUNBIAYAPELUNASANHUTANG
        '
        Me.TXTKODEAKUNBIAYAPELUNASANHUTANG.Location = New System.Drawing.Point(333, 62)
        Me.TXTKODEAKUNBIAYAPELUNASANHUTANG.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TXTKODEAKUNBIAYAPELUNASANHUTANG.Name = "TXTKODEAKUNBIAYAPELUNASANHUTANG"
        Me.TXTKODEAKUNBIAYAPELUNASANHUTANG.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TXTKODEAKUNBIAYAPELUNASANHUTANG.Size = New System.Drawing.Size(668, 40)
        Me.TXTKODEAKUNBIAYAPELUNASANHUTANG.TabIndex = 23
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(15, 69)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(191, 25)
        Me.Label22.TabIndex = 22
        Me.Label22.Text = "KODE AKUN BIAYA"
        '
        'Button9
        '
        Me.Button9.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button9.Appearance.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Button9.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.Button9.Appearance.Options.UseBorderColor = True
        Me.Button9.Appearance.Options.UseFont = True
        Me.Button9.Appearance.Options.UseForeColor = True
        Me.Button9.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button9.Caption = "KELUAR"
        Me.Button9.ConfirmMessage = "Yakin ingin keluar?"
        Me.Button9.ConfirmTitle = "Exit"
        Me.Button9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button9.Glyph = ""
        Me.Button9.GlyphBackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Button9.GlyphColor = System.Drawing.Color.White
        Me.Button9.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Button9.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.CloseX
        Me.Button9.ImageOptions.Image = CType(resources.GetObject("Button9.ImageOptions.Image"), System.Drawing.Image)
        Me.Button9.Location = New System.Drawing.Point(783, 133)
        Me.Button9.LockScale = True
        Me.Button9.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(253, 67)
        Me.Button9.TabIndex = 21
        Me.Button9.Text = "KELUAR"
        Me.Button9.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'Button10
        '
        Me.Button10.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button10.Appearance.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Button10.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.Button10.Appearance.Options.UseBorderColor = True
        Me.Button10.Appearance.Options.UseFont = True
        Me.Button10.Appearance.Options.UseForeColor = True
        Me.Button10.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button10.Caption = "SIMPAN"
        Me.Button10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button10.Glyph = ""
        Me.Button10.GlyphBackColor = System.Drawing.Color.White
        Me.Button10.GlyphColor = System.Drawing.Color.DimGray
        Me.Button10.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.Button10.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.Save
        Me.Button10.ImageOptions.Image = CType(resources.GetObject("Button10.ImageOptions.Image"), System.Drawing.Image)
        Me.Button10.Location = New System.Drawing.Point(20, 133)
        Me.Button10.LockScale = True
        Me.Button10.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(253, 67)
        Me.Button10.TabIndex = 20
        Me.Button10.Text = "SIMPAN"
        Me.Button10.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'TXTKODEAKUNPOTPELUNASANHUTANG
        '
        Me.TXTKODEAKUNPOTPELUNASANHUTANG.Location = New System.Drawing.Point(333, 12)
        Me.TXTKODEAKUNPOTPELUNASANHUTANG.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TXTKODEAKUNPOTPELUNASANHUTANG.Name = "TXTKODEAKUNPOTPELUNASANHUTANG"
        Me.TXTKODEAKUNPOTPELUNASANHUTANG.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TXTKODEAKUNPOTPELUNASANHUTANG.Size = New System.Drawing.Size(668, 40)
        Me.TXTKODEAKUNPOTPELUNASANHUTANG.TabIndex = 19
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(15, 19)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(241, 25)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "KODE AKUN POTONGAN"
        '
        'XtraTabPage6
        '
        Me.XtraTabPage6.Controls.Add(Me.TXTKODEAKUNBIAYAPIUTANG)
        Me.XtraTabPage6.Controls.Add(Me.Label23)
        Me.XtraTabPage6.Controls.Add(Me.Button11)
        Me.XtraTabPage6.Controls.Add(Me.Button12)
        Me.XtraTabPage6.Controls.Add(Me.TXTKODEAKUNPOTONGANPIUTANG)
        Me.XtraTabPage6.Controls.Add(Me.Label16)
        Me.XtraTabPage6.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.XtraTabPage6.Name = "XtraTabPage6"
        Me.XtraTabPage6.Size = New System.Drawing.Size(1011, 678)
        Me.XtraTabPage6.Text = "POTONGAN PELUNASAN PIUTANG"
        '
        'TXTKODEAKUNBIAYAPIUTANG
        '
        Me.TXTKODEAKUNBIAYAPIUTANG.Location = New System.Drawing.Point(330, 75)
        Me.TXTKODEAKUNBIAYAPIUTANG.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TXTKODEAKUNBIAYAPIUTANG.Name = "TXTKODEAKUNBIAYAPIUTANG"
        Me.TXTKODEAKUNBIAYAPIUTANG.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TXTKODEAKUNBIAYAPIUTANG.Size = New System.Drawing.Size(671, 40)
        Me.TXTKODEAKUNBIAYAPIUTANG.TabIndex = 25
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(20, 82)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(191, 25)
        Me.Label23.TabIndex = 24
        Me.Label23.Text = "KODE AKUN BIAYA"
        '
        'Button11
        '
        Me.Button11.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button11.Appearance.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Button11.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.Button11.Appearance.Options.UseBorderColor = True
        Me.Button11.Appearance.Options.UseFont = True
        Me.Button11.Appearance.Options.UseForeColor = True
        Me.Button11.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button11.Caption = "KELUAR"
        Me.Button11.ConfirmMessage = "Yakin ingin keluar?"
        Me.Button11.ConfirmTitle = "Exit"
        Me.Button11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button11.Glyph = ""
        Me.Button11.GlyphBackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Button11.GlyphColor = System.Drawing.Color.White
        Me.Button11.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Button11.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.CloseX
        Me.Button11.ImageOptions.Image = CType(resources.GetObject("Button11.ImageOptions.Image"), System.Drawing.Image)
        Me.Button11.Location = New System.Drawing.Point(780, 125)
        Me.Button11.LockScale = True
        Me.Button11.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(253, 67)
        Me.Button11.TabIndex = 21
        Me.Button11.Text = "KELUAR"
        Me.Button11.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'Button12
        '
        Me.Button12.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button12.Appearance.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Button12.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.Button12.Appearance.Options.UseBorderColor = True
        Me.Button12.Appearance.Options.UseFont = True
        Me.Button12.Appearance.Options.UseForeColor = True
        Me.Button12.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button12.Caption = "SIMPAN"
        Me.Button12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button12.Glyph = ""
        Me.Button12.GlyphBackColor = System.Drawing.Color.White
        Me.Button12.GlyphColor = System.Drawing.Color.DimGray
        Me.Button12.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.Button12.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.Save
        Me.Button12.ImageOptions.Image = CType(resources.GetObject("Button12.ImageOptions.Image"), System.Drawing.Image)
        Me.Button12.Location = New System.Drawing.Point(25, 125)
        Me.Button12.LockScale = True
        Me.Button12.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(253, 67)
        Me.Button12.TabIndex = 20
        Me.Button12.Text = "SIMPAN"
        Me.Button12.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'TXTKODEAKUNPOTONGANPIUTANG
        '
        Me.TXTKODEAKUNPOTONGANPIUTANG.Location = New System.Drawing.Point(330, 25)
        Me.TXTKODEAKUNPOTONGANPIUTANG.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.TXTKODEAKUNPOTONGANPIUTANG.Name = "TXTKODEAKUNPOTONGANPIUTANG"
        Me.TXTKODEAKUNPOTONGANPIUTANG.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.TXTKODEAKUNPOTONGANPIUTANG.Size = New System.Drawing.Size(671, 40)
        Me.TXTKODEAKUNPOTONGANPIUTANG.TabIndex = 19
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(20, 32)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(241, 25)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "KODE AKUN POTONGAN"
        '
        'XtraTabPage7
        '
        Me.XtraTabPage7.Controls.Add(Me.Button14)
        Me.XtraTabPage7.Controls.Add(Me.Button13)
        Me.XtraTabPage7.Controls.Add(Me.LOOKUPAKUNKREDIT)
        Me.XtraTabPage7.Controls.Add(Me.LOOKUPAKUNTUNAI)
        Me.XtraTabPage7.Controls.Add(Me.Label18)
        Me.XtraTabPage7.Controls.Add(Me.Label17)
        Me.XtraTabPage7.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.XtraTabPage7.Name = "XtraTabPage7"
        Me.XtraTabPage7.Size = New System.Drawing.Size(1011, 678)
        Me.XtraTabPage7.Text = "KASIR"
        '
        'Button14
        '
        Me.Button14.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button14.Appearance.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Button14.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.Button14.Appearance.Options.UseBorderColor = True
        Me.Button14.Appearance.Options.UseFont = True
        Me.Button14.Appearance.Options.UseForeColor = True
        Me.Button14.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button14.Caption = "KELUAR"
        Me.Button14.ConfirmMessage = "Yakin ingin keluar?"
        Me.Button14.ConfirmTitle = "Exit"
        Me.Button14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button14.Glyph = ""
        Me.Button14.GlyphBackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Button14.GlyphColor = System.Drawing.Color.White
        Me.Button14.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Button14.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.CloseX
        Me.Button14.ImageOptions.Image = CType(resources.GetObject("Button14.ImageOptions.Image"), System.Drawing.Image)
        Me.Button14.Location = New System.Drawing.Point(785, 128)
        Me.Button14.LockScale = True
        Me.Button14.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(253, 67)
        Me.Button14.TabIndex = 22
        Me.Button14.Text = "KELUAR"
        Me.Button14.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'Button13
        '
        Me.Button13.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button13.Appearance.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Button13.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.Button13.Appearance.Options.UseBorderColor = True
        Me.Button13.Appearance.Options.UseFont = True
        Me.Button13.Appearance.Options.UseForeColor = True
        Me.Button13.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button13.Caption = "SIMPAN"
        Me.Button13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button13.Glyph = ""
        Me.Button13.GlyphBackColor = System.Drawing.Color.White
        Me.Button13.GlyphColor = System.Drawing.Color.DimGray
        Me.Button13.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.Button13.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.Save
        Me.Button13.ImageOptions.Image = CType(resources.GetObject("Button13.ImageOptions.Image"), System.Drawing.Image)
        Me.Button13.Location = New System.Drawing.Point(30, 128)
        Me.Button13.LockScale = True
        Me.Button13.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(253, 67)
        Me.Button13.TabIndex = 11
        Me.Button13.Text = "SIMPAN"
        Me.Button13.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'LOOKUPAKUNKREDIT
        '
        Me.LOOKUPAKUNKREDIT.Location = New System.Drawing.Point(215, 78)
        Me.LOOKUPAKUNKREDIT.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.LOOKUPAKUNKREDIT.Name = "LOOKUPAKUNKREDIT"
        Me.LOOKUPAKUNKREDIT.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LOOKUPAKUNKREDIT.Size = New System.Drawing.Size(786, 40)
        Me.LOOKUPAKUNKREDIT.TabIndex = 10
        '
        'LOOKUPAKUNTUNAI
        '
        Me.LOOKUPAKUNTUNAI.Location = New System.Drawing.Point(215, 28)
        Me.LOOKUPAKUNTUNAI.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.LOOKUPAKUNTUNAI.Name = "LOOKUPAKUNTUNAI"
        Me.LOOKUPAKUNTUNAI.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LOOKUPAKUNTUNAI.Size = New System.Drawing.Size(786, 40)
        Me.LOOKUPAKUNTUNAI.TabIndex = 9
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(25, 93)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(83, 25)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "KREDIT"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(25, 35)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(73, 25)
        Me.Label17.TabIndex = 7
        Me.Label17.Text = "TUNAI"
        '
        'XtraTabPage8
        '
        Me.XtraTabPage8.Controls.Add(Me.Button16)
        Me.XtraTabPage8.Controls.Add(Me.Button15)
        Me.XtraTabPage8.Controls.Add(Me.LookUpLabaRugiBerjalan)
        Me.XtraTabPage8.Controls.Add(Me.Label19)
        Me.XtraTabPage8.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.XtraTabPage8.Name = "XtraTabPage8"
        Me.XtraTabPage8.Size = New System.Drawing.Size(1011, 678)
        Me.XtraTabPage8.Text = "LABA RUGI TAHUN BERJALAN"
        '
        'Button16
        '
        Me.Button16.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button16.Appearance.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Button16.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.Button16.Appearance.Options.UseBorderColor = True
        Me.Button16.Appearance.Options.UseFont = True
        Me.Button16.Appearance.Options.UseForeColor = True
        Me.Button16.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button16.Caption = "KELUAR"
        Me.Button16.ConfirmMessage = "Yakin ingin keluar?"
        Me.Button16.ConfirmTitle = "Exit"
        Me.Button16.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button16.Glyph = ""
        Me.Button16.GlyphBackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Button16.GlyphColor = System.Drawing.Color.White
        Me.Button16.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Button16.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.CloseX
        Me.Button16.ImageOptions.Image = CType(resources.GetObject("Button16.ImageOptions.Image"), System.Drawing.Image)
        Me.Button16.Location = New System.Drawing.Point(793, 80)
        Me.Button16.LockScale = True
        Me.Button16.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(253, 67)
        Me.Button16.TabIndex = 3
        Me.Button16.Text = "KELUAR"
        Me.Button16.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'Button15
        '
        Me.Button15.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button15.Appearance.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Button15.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.Button15.Appearance.Options.UseBorderColor = True
        Me.Button15.Appearance.Options.UseFont = True
        Me.Button15.Appearance.Options.UseForeColor = True
        Me.Button15.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button15.Caption = "SIMPAN "
        Me.Button15.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button15.Glyph = ""
        Me.Button15.GlyphBackColor = System.Drawing.Color.White
        Me.Button15.GlyphColor = System.Drawing.Color.DimGray
        Me.Button15.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.Button15.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.Save
        Me.Button15.ImageOptions.Image = CType(resources.GetObject("Button15.ImageOptions.Image"), System.Drawing.Image)
        Me.Button15.Location = New System.Drawing.Point(28, 80)
        Me.Button15.LockScale = True
        Me.Button15.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(253, 67)
        Me.Button15.TabIndex = 2
        Me.Button15.Text = "SIMPAN "
        Me.Button15.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'LookUpLabaRugiBerjalan
        '
        Me.LookUpLabaRugiBerjalan.Location = New System.Drawing.Point(379, 24)
        Me.LookUpLabaRugiBerjalan.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.LookUpLabaRugiBerjalan.Name = "LookUpLabaRugiBerjalan"
        Me.LookUpLabaRugiBerjalan.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpLabaRugiBerjalan.Size = New System.Drawing.Size(610, 40)
        Me.LookUpLabaRugiBerjalan.TabIndex = 1
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(23, 31)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(295, 25)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "LABA RUGI TAHUN BERJALAN"
        '
        'XtraTabPage9
        '
        Me.XtraTabPage9.Controls.Add(Me.Button17)
        Me.XtraTabPage9.Controls.Add(Me.Button18)
        Me.XtraTabPage9.Controls.Add(Me.LOOKUPAKUNHITUNGFISIKK)
        Me.XtraTabPage9.Controls.Add(Me.LOOKUPAKUNHITUNGFISIKD)
        Me.XtraTabPage9.Controls.Add(Me.Label20)
        Me.XtraTabPage9.Controls.Add(Me.Label21)
        Me.XtraTabPage9.Margin = New System.Windows.Forms.Padding(5)
        Me.XtraTabPage9.Name = "XtraTabPage9"
        Me.XtraTabPage9.Size = New System.Drawing.Size(1011, 678)
        Me.XtraTabPage9.Text = "HITUNG FISIK"
        '
        'Button17
        '
        Me.Button17.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button17.Appearance.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Button17.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.Button17.Appearance.Options.UseBorderColor = True
        Me.Button17.Appearance.Options.UseFont = True
        Me.Button17.Appearance.Options.UseForeColor = True
        Me.Button17.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button17.Caption = "KELUAR"
        Me.Button17.ConfirmMessage = "Yakin ingin keluar?"
        Me.Button17.ConfirmTitle = "Exit"
        Me.Button17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button17.Glyph = ""
        Me.Button17.GlyphBackColor = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Button17.GlyphColor = System.Drawing.Color.White
        Me.Button17.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(232, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(66, Byte), Integer))
        Me.Button17.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.CloseX
        Me.Button17.ImageOptions.Image = CType(resources.GetObject("Button17.ImageOptions.Image"), System.Drawing.Image)
        Me.Button17.Location = New System.Drawing.Point(803, 124)
        Me.Button17.LockScale = True
        Me.Button17.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(253, 67)
        Me.Button17.TabIndex = 16
        Me.Button17.Text = "KELUAR"
        Me.Button17.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'Button18
        '
        Me.Button18.Appearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button18.Appearance.Font = New System.Drawing.Font("Segoe UI", 12.0!)
        Me.Button18.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.Button18.Appearance.Options.UseBorderColor = True
        Me.Button18.Appearance.Options.UseFont = True
        Me.Button18.Appearance.Options.UseForeColor = True
        Me.Button18.BorderColorFix = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer), CType(CType(170, Byte), Integer))
        Me.Button18.Caption = "SIMPAN "
        Me.Button18.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Button18.Glyph = ""
        Me.Button18.GlyphBackColor = System.Drawing.Color.White
        Me.Button18.GlyphColor = System.Drawing.Color.DimGray
        Me.Button18.IconBorderColorFix = System.Drawing.Color.FromArgb(CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(120, Byte), Integer))
        Me.Button18.IconKind = TALDEDOR.FixedActionButtonBase.FixedIconKind.Save
        Me.Button18.ImageOptions.Image = CType(resources.GetObject("Button18.ImageOptions.Image"), System.Drawing.Image)
        Me.Button18.Location = New System.Drawing.Point(36, 124)
        Me.Button18.LockScale = True
        Me.Button18.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(253, 67)
        Me.Button18.TabIndex = 15
        Me.Button18.Text = "SIMPAN "
        Me.Button18.TextColorFix = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        '
        'LOOKUPAKUNHITUNGFISIKK
        '
        Me.LOOKUPAKUNHITUNGFISIKK.Location = New System.Drawing.Point(219, 63)
        Me.LOOKUPAKUNHITUNGFISIKK.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.LOOKUPAKUNHITUNGFISIKK.Name = "LOOKUPAKUNHITUNGFISIKK"
        Me.LOOKUPAKUNHITUNGFISIKK.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LOOKUPAKUNHITUNGFISIKK.Size = New System.Drawing.Size(782, 40)
        Me.LOOKUPAKUNHITUNGFISIKK.TabIndex = 14
        '
        'LOOKUPAKUNHITUNGFISIKD
        '
        Me.LOOKUPAKUNHITUNGFISIKD.Location = New System.Drawing.Point(219, 13)
        Me.LOOKUPAKUNHITUNGFISIKD.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.LOOKUPAKUNHITUNGFISIKD.Name = "LOOKUPAKUNHITUNGFISIKD"
        Me.LOOKUPAKUNHITUNGFISIKD.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LOOKUPAKUNHITUNGFISIKD.Size = New System.Drawing.Size(782, 40)
        Me.LOOKUPAKUNHITUNGFISIKD.TabIndex = 13
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(31, 78)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(83, 25)
        Me.Label20.TabIndex = 12
        Me.Label20.Text = "KREDIT"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(31, 28)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(75, 25)
        Me.Label21.TabIndex = 11
        Me.Label21.Text = "DEBET"
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar2})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem1})
        Me.BarManager1.MainMenu = Me.Bar2
        Me.BarManager1.MaxItemId = 1
        '
        'Bar2
        '
        Me.Bar2.BarName = "Main menu"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 0
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem1, True)})
        Me.Bar2.OptionsBar.MultiLine = True
        Me.Bar2.OptionsBar.UseWholeRow = True
        Me.Bar2.Text = "Main menu"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "SIMPAN SEMUA"
        Me.BarButtonItem1.Id = 0
        Me.BarButtonItem1.ImageOptions.Image = CType(resources.GetObject("BarButtonItem1.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItem1.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem1.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItem1.Name = "BarButtonItem1"
        Me.BarButtonItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1365, 42)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 716)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1365, 0)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 42)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 674)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1365, 42)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 674)
        '
        'FSETUPAKUNTRANSAKSI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1365, 716)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.IconOptions.Image = CType(resources.GetObject("FSETUPAKUNTRANSAKSI.IconOptions.Image"), System.Drawing.Image)
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Name = "FSETUPAKUNTRANSAKSI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SETUP AKUN TRANSAKSI"
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.XtraTabPage1.ResumeLayout(False)
        Me.XtraTabPage1.PerformLayout()
        CType(Me.TXTKDAKUNPOTONGANPB.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEdit3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage2.ResumeLayout(False)
        Me.XtraTabPage2.PerformLayout()
        CType(Me.LookUpEdit4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEdit5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEdit6.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage3.ResumeLayout(False)
        Me.XtraTabPage3.PerformLayout()
        CType(Me.TXTKDAKUNPOTONGANPJ.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TXTKDAKUNBIAYAPJ.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TXTKDAKUNPPNPJ.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TXTKDAKUNBYRPJ.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage4.ResumeLayout(False)
        Me.XtraTabPage4.PerformLayout()
        CType(Me.TXTKDAKUNBIAYARPJ.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TXTKDAKUNPPNRPJ.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TXTKDAKUNRETURRPJ.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage5.ResumeLayout(False)
        Me.XtraTabPage5.PerformLayout()
        CType(Me.TXTKODEAKUNBIAYAPELUNASANHUTANG.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TXTKODEAKUNPOTPELUNASANHUTANG.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage6.ResumeLayout(False)
        Me.XtraTabPage6.PerformLayout()
        CType(Me.TXTKODEAKUNBIAYAPIUTANG.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TXTKODEAKUNPOTONGANPIUTANG.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage7.ResumeLayout(False)
        Me.XtraTabPage7.PerformLayout()
        CType(Me.LOOKUPAKUNKREDIT.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPAKUNTUNAI.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage8.ResumeLayout(False)
        Me.XtraTabPage8.PerformLayout()
        CType(Me.LookUpLabaRugiBerjalan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabPage9.ResumeLayout(False)
        Me.XtraTabPage9.PerformLayout()
        CType(Me.LOOKUPAKUNHITUNGFISIKK.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPAKUNHITUNGFISIKD.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
