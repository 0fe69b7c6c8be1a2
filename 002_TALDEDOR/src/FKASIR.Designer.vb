Partial Class FKASIR
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FKASIR))
        Panel1 = New Panel()
        cboKategoriKasirTouch = New DevExpress.XtraEditors.ComboBoxEdit()
        LBLALAMAT = New Label()
        Label1 = New Label()
        LBLTELP = New Label()
        Panel2 = New Panel()
        LBLNAMBARANG = New Label()
        LBLSUBTOTAL = New Label()
        Panel3 = New Panel()
        lblKategoriKasir = New Label()
        lblProdukTitle = New Label()
        flowProdukKasir = New FlowLayoutPanel()
        txttotal = New TextBox()
        txtdiskon3 = New TextBox()
        txtdiskon2 = New TextBox()
        txtdiskon1 = New TextBox()
        cbosatuan = New ComboBox()
        txtqty = New TextBox()
        txtharga = New TextBox()
        Label15 = New Label()
        Label8 = New Label()
        Label5 = New Label()
        Label4 = New Label()
        Label3 = New Label()
        Label2 = New Label()
        txtkodesebelumnya = New TextBox()
        txtnmbarang = New TextBox()
        Label7 = New Label()
        ListView1 = New ListView()
        Button1 = New Button()
        Button2 = New Button()
        Button3 = New Button()
        Button4 = New Button()
        Button5 = New Button()
        Button6 = New Button()
        CheckBox1 = New CheckBox()
        pnlBayarKasirTouch = New DevExpress.XtraEditors.PanelControl()
        lblKembalianKasir = New DevExpress.XtraEditors.LabelControl()
        lblKembalianKasirTitle = New DevExpress.XtraEditors.LabelControl()
        txtBayarKasir = New DevExpress.XtraEditors.TextEdit()
        lblBayarKasirTitle = New DevExpress.XtraEditors.LabelControl()
        PanelKeranjangKasir = New Panel()
        lblKeranjangCountBadge = New Label()
        flowKeranjangStruk = New FlowLayoutPanel()
        lblKeranjangTitle = New Label()
        Panel1.SuspendLayout()
        CType(cboKategoriKasirTouch.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Panel2.SuspendLayout()
        Panel3.SuspendLayout()
        CType(pnlBayarKasirTouch, System.ComponentModel.ISupportInitialize).BeginInit()
        pnlBayarKasirTouch.SuspendLayout()
        CType(txtBayarKasir.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        PanelKeranjangKasir.SuspendLayout()
        SuspendLayout()
        ' 
        ' Panel1
        ' 
        Panel1.BackColor = Color.White
        Panel1.Controls.Add(cboKategoriKasirTouch)
        Panel1.Controls.Add(LBLALAMAT)
        Panel1.Controls.Add(Label1)
        Panel1.Location = New Point(14, 12)
        Panel1.Margin = New Padding(3, 5, 3, 5)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(1920, 91)
        Panel1.TabIndex = 0
        ' 
        ' cboKategoriKasirTouch
        ' 
        cboKategoriKasirTouch.Location = New Point(291, 16)
        cboKategoriKasirTouch.Name = "cboKategoriKasirTouch"
        cboKategoriKasirTouch.Properties.Appearance.Font = New Font("Segoe UI Semibold", 14F, FontStyle.Bold)
        cboKategoriKasirTouch.Properties.Appearance.Options.UseFont = True
        cboKategoriKasirTouch.Properties.AppearanceDropDown.Font = New Font("Segoe UI", 15F)
        cboKategoriKasirTouch.Properties.AppearanceDropDown.Options.UseFont = True
        cboKategoriKasirTouch.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        cboKategoriKasirTouch.Properties.DropDownRows = 18
        cboKategoriKasirTouch.Properties.ImmediatePopup = True
        cboKategoriKasirTouch.Properties.PopupFormMinSize = New Size(420, 520)
        cboKategoriKasirTouch.Properties.PopupSizeable = True
        cboKategoriKasirTouch.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        cboKategoriKasirTouch.Size = New Size(770, 64)
        cboKategoriKasirTouch.TabIndex = 6
        ' 
        ' LBLALAMAT
        ' 
        LBLALAMAT.AutoSize = True
        LBLALAMAT.Font = New Font("Segoe UI", 8F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LBLALAMAT.ForeColor = Color.Gray
        LBLALAMAT.Location = New Point(1080, 34)
        LBLALAMAT.Name = "LBLALAMAT"
        LBLALAMAT.Size = New Size(0, 30)
        LBLALAMAT.TabIndex = 7
        LBLALAMAT.Visible = False
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Segoe UI Semibold", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label1.ForeColor = Color.FromArgb(CByte(35), CByte(35), CByte(35))
        Label1.Location = New Point(27, 22)
        Label1.Name = "Label1"
        Label1.Size = New Size(217, 45)
        Label1.TabIndex = 3
        Label1.Text = "Pesanan Baru"
        ' 
        ' LBLTELP
        ' 
        LBLTELP.AutoSize = True
        LBLTELP.Font = New Font("Segoe UI", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LBLTELP.ForeColor = Color.FromArgb(CByte(80), CByte(80), CByte(80))
        LBLTELP.Location = New Point(122, 14)
        LBLTELP.Name = "LBLTELP"
        LBLTELP.Size = New Size(204, 37)
        LBLTELP.TabIndex = 5
        LBLTELP.Text = "Scan / Cari Item"
        ' 
        ' Panel2
        ' 
        Panel2.BackColor = Color.White
        Panel2.Controls.Add(LBLNAMBARANG)
        Panel2.Controls.Add(LBLSUBTOTAL)
        Panel2.Location = New Point(1951, 12)
        Panel2.Margin = New Padding(3, 5, 3, 5)
        Panel2.Name = "Panel2"
        Panel2.Size = New Size(763, 231)
        Panel2.TabIndex = 1
        ' 
        ' LBLNAMBARANG
        ' 
        LBLNAMBARANG.Font = New Font("Segoe UI", 10F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LBLNAMBARANG.ForeColor = Color.FromArgb(CByte(64), CByte(64), CByte(64))
        LBLNAMBARANG.Location = New Point(27, 158)
        LBLNAMBARANG.Name = "LBLNAMBARANG"
        LBLNAMBARANG.Size = New Size(703, 50)
        LBLNAMBARANG.TabIndex = 6
        ' 
        ' LBLSUBTOTAL
        ' 
        LBLSUBTOTAL.BackColor = Color.White
        LBLSUBTOTAL.Font = New Font("Segoe UI", 28F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LBLSUBTOTAL.ForeColor = Color.FromArgb(CByte(245), CByte(124), CByte(0))
        LBLSUBTOTAL.Location = New Point(24, 28)
        LBLSUBTOTAL.Name = "LBLSUBTOTAL"
        LBLSUBTOTAL.Size = New Size(710, 112)
        LBLSUBTOTAL.TabIndex = 3
        LBLSUBTOTAL.Text = "0"
        LBLSUBTOTAL.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Panel3
        ' 
        Panel3.BackColor = Color.FromArgb(CByte(247), CByte(248), CByte(250))
        Panel3.Controls.Add(lblKategoriKasir)
        Panel3.Controls.Add(lblProdukTitle)
        Panel3.Controls.Add(LBLTELP)
        Panel3.Controls.Add(flowProdukKasir)
        Panel3.Controls.Add(txttotal)
        Panel3.Controls.Add(txtdiskon3)
        Panel3.Controls.Add(txtdiskon2)
        Panel3.Controls.Add(txtdiskon1)
        Panel3.Controls.Add(cbosatuan)
        Panel3.Controls.Add(txtqty)
        Panel3.Controls.Add(txtharga)
        Panel3.Controls.Add(Label15)
        Panel3.Controls.Add(Label8)
        Panel3.Controls.Add(Label5)
        Panel3.Controls.Add(Label4)
        Panel3.Controls.Add(Label3)
        Panel3.Controls.Add(Label2)
        Panel3.Controls.Add(txtkodesebelumnya)
        Panel3.Controls.Add(txtnmbarang)
        Panel3.Controls.Add(Label7)
        Panel3.Location = New Point(14, 116)
        Panel3.Margin = New Padding(3, 5, 3, 5)
        Panel3.Name = "Panel3"
        Panel3.Size = New Size(1920, 1022)
        Panel3.TabIndex = 2
        ' 
        ' lblKategoriKasir
        ' 
        lblKategoriKasir.AutoSize = True
        lblKategoriKasir.ForeColor = Color.Gray
        lblKategoriKasir.Location = New Point(250, 126)
        lblKategoriKasir.Name = "lblKategoriKasir"
        lblKategoriKasir.Size = New Size(315, 25)
        lblKategoriKasir.TabIndex = 222
        lblKategoriKasir.Text = "Tap kartu produk untuk memilih"
        ' 
        ' lblProdukTitle
        ' 
        lblProdukTitle.AutoSize = True
        lblProdukTitle.Font = New Font("Segoe UI Semibold", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblProdukTitle.ForeColor = Color.FromArgb(CByte(35), CByte(35), CByte(35))
        lblProdukTitle.Location = New Point(23, 112)
        lblProdukTitle.Margin = New Padding(5, 0, 5, 0)
        lblProdukTitle.Name = "lblProdukTitle"
        lblProdukTitle.Size = New Size(219, 45)
        lblProdukTitle.TabIndex = 221
        lblProdukTitle.Text = "Produk Cepat"
        ' 
        ' flowProdukKasir
        ' 
        flowProdukKasir.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        flowProdukKasir.AutoScroll = True
        flowProdukKasir.BackColor = Color.FromArgb(CByte(247), CByte(248), CByte(250))
        flowProdukKasir.Location = New Point(31, 162)
        flowProdukKasir.Margin = New Padding(5)
        flowProdukKasir.Name = "flowProdukKasir"
        flowProdukKasir.Padding = New Padding(7, 6, 7, 6)
        flowProdukKasir.Size = New Size(1858, 831)
        flowProdukKasir.TabIndex = 220
        ' 
        ' txttotal
        ' 
        txttotal.Enabled = False
        txttotal.Font = New Font("Tahoma", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txttotal.Location = New Point(1968, 50)
        txttotal.Name = "txttotal"
        txttotal.Size = New Size(235, 40)
        txttotal.TabIndex = 11
        txttotal.Text = "0"
        txttotal.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtdiskon3
        ' 
        txtdiskon3.Location = New Point(1262, 64)
        txtdiskon3.Name = "txtdiskon3"
        txtdiskon3.Size = New Size(40, 33)
        txtdiskon3.TabIndex = 9
        txtdiskon3.Text = "0"
        txtdiskon3.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtdiskon2
        ' 
        txtdiskon2.Location = New Point(1218, 64)
        txtdiskon2.Name = "txtdiskon2"
        txtdiskon2.Size = New Size(40, 33)
        txtdiskon2.TabIndex = 8
        txtdiskon2.Text = "0"
        txtdiskon2.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtdiskon1
        ' 
        txtdiskon1.Location = New Point(1174, 64)
        txtdiskon1.Name = "txtdiskon1"
        txtdiskon1.Size = New Size(40, 33)
        txtdiskon1.TabIndex = 7
        txtdiskon1.Text = "0"
        txtdiskon1.TextAlign = HorizontalAlignment.Right
        ' 
        ' cbosatuan
        ' 
        cbosatuan.FormattingEnabled = True
        cbosatuan.Location = New Point(1008, 64)
        cbosatuan.Name = "cbosatuan"
        cbosatuan.Size = New Size(160, 33)
        cbosatuan.TabIndex = 6
        ' 
        ' txtqty
        ' 
        txtqty.Location = New Point(687, 64)
        txtqty.Name = "txtqty"
        txtqty.Size = New Size(80, 33)
        txtqty.TabIndex = 4
        txtqty.Text = "1"
        txtqty.TextAlign = HorizontalAlignment.Right
        ' 
        ' txtharga
        ' 
        txtharga.Location = New Point(778, 64)
        txtharga.Name = "txtharga"
        txtharga.Size = New Size(220, 33)
        txtharga.TabIndex = 5
        txtharga.Text = "0"
        txtharga.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label15
        ' 
        Label15.AutoSize = True
        Label15.Location = New Point(778, 32)
        Label15.Name = "Label15"
        Label15.Size = New Size(68, 25)
        Label15.TabIndex = 230
        Label15.Text = "Harga"
        ' 
        ' Label8
        ' 
        Label8.AutoSize = True
        Label8.Location = New Point(1308, 68)
        Label8.Name = "Label8"
        Label8.Size = New Size(33, 25)
        Label8.TabIndex = 231
        Label8.Text = "%"
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Location = New Point(1174, 32)
        Label5.Name = "Label5"
        Label5.Size = New Size(73, 25)
        Label5.TabIndex = 232
        Label5.Text = "Diskon"
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Point(1008, 32)
        Label4.Name = "Label4"
        Label4.Size = New Size(77, 25)
        Label4.TabIndex = 233
        Label4.Text = "Satuan"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(687, 32)
        Label3.Name = "Label3"
        Label3.Size = New Size(44, 25)
        Label3.TabIndex = 234
        Label3.Text = "Qty"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(11, 32)
        Label2.Name = "Label2"
        Label2.Size = New Size(88, 25)
        Label2.TabIndex = 235
        Label2.Text = "Barcode"
        ' 
        ' txtkodesebelumnya
        ' 
        txtkodesebelumnya.Location = New Point(1718, 64)
        txtkodesebelumnya.Name = "txtkodesebelumnya"
        txtkodesebelumnya.Size = New Size(160, 33)
        txtkodesebelumnya.TabIndex = 236
        txtkodesebelumnya.Visible = False
        ' 
        ' txtnmbarang
        ' 
        txtnmbarang.Font = New Font("Tahoma", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtnmbarang.Location = New Point(11, 63)
        txtnmbarang.Name = "txtnmbarang"
        txtnmbarang.Size = New Size(660, 46)
        txtnmbarang.TabIndex = 0
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.Font = New Font("Tahoma", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label7.Location = New Point(1963, 14)
        Label7.Name = "Label7"
        Label7.Size = New Size(75, 33)
        Label7.TabIndex = 198
        Label7.Text = "Total"
        ' 
        ' ListView1
        ' 
        ListView1.BackColor = Color.White
        ListView1.Font = New Font("Segoe UI", 10.5F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ListView1.FullRowSelect = True
        ListView1.HideSelection = False
        ListView1.Location = New Point(21, 75)
        ListView1.Margin = New Padding(3, 5, 3, 5)
        ListView1.Name = "ListView1"
        ListView1.Size = New Size(719, 781)
        ListView1.TabIndex = 3
        ListView1.UseCompatibleStateImageBehavior = False
        ' 
        ' Button1
        ' 
        Button1.BackColor = Color.FromArgb(CByte(255), CByte(111), CByte(0))
        Button1.FlatAppearance.BorderSize = 0
        Button1.FlatStyle = FlatStyle.Flat
        Button1.Font = New Font("Segoe UI Semibold", 11F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Button1.ForeColor = Color.White
        Button1.Location = New Point(1574, 1153)
        Button1.Margin = New Padding(3, 5, 3, 5)
        Button1.Name = "Button1"
        Button1.Size = New Size(360, 107)
        Button1.TabIndex = 3
        Button1.Text = "BAYAR [F1]"
        Button1.UseVisualStyleBackColor = False
        ' 
        ' Button2
        ' 
        Button2.BackColor = Color.FromArgb(CByte(38), CByte(166), CByte(154))
        Button2.FlatAppearance.BorderSize = 0
        Button2.FlatStyle = FlatStyle.Flat
        Button2.Font = New Font("Segoe UI Semibold", 10F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Button2.ForeColor = Color.White
        Button2.Location = New Point(14, 1169)
        Button2.Margin = New Padding(3, 5, 3, 5)
        Button2.Name = "Button2"
        Button2.Size = New Size(283, 75)
        Button2.TabIndex = 4
        Button2.Text = "CARI BARANG [F2]"
        Button2.UseVisualStyleBackColor = False
        ' 
        ' Button3
        ' 
        Button3.BackColor = Color.FromArgb(CByte(120), CByte(144), CByte(156))
        Button3.Enabled = False
        Button3.FlatAppearance.BorderSize = 0
        Button3.FlatStyle = FlatStyle.Flat
        Button3.Font = New Font("Segoe UI Semibold", 10F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Button3.ForeColor = Color.White
        Button3.Location = New Point(305, 1169)
        Button3.Margin = New Padding(3, 5, 3, 5)
        Button3.Name = "Button3"
        Button3.Size = New Size(283, 75)
        Button3.TabIndex = 5
        Button3.Text = "RETURAN [F3]"
        Button3.UseVisualStyleBackColor = False
        ' 
        ' Button4
        ' 
        Button4.BackColor = Color.FromArgb(CByte(229), CByte(57), CByte(53))
        Button4.FlatAppearance.BorderSize = 0
        Button4.FlatStyle = FlatStyle.Flat
        Button4.Font = New Font("Segoe UI Semibold", 10F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Button4.ForeColor = Color.White
        Button4.Location = New Point(1179, 1169)
        Button4.Margin = New Padding(3, 5, 3, 5)
        Button4.Name = "Button4"
        Button4.Size = New Size(283, 75)
        Button4.TabIndex = 6
        Button4.Text = "KELUAR [ESC]"
        Button4.UseVisualStyleBackColor = False
        ' 
        ' Button5
        ' 
        Button5.BackColor = Color.FromArgb(CByte(66), CByte(165), CByte(245))
        Button5.FlatAppearance.BorderSize = 0
        Button5.FlatStyle = FlatStyle.Flat
        Button5.Font = New Font("Segoe UI Semibold", 10F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Button5.ForeColor = Color.White
        Button5.Location = New Point(597, 1169)
        Button5.Margin = New Padding(3, 5, 3, 5)
        Button5.Name = "Button5"
        Button5.Size = New Size(283, 75)
        Button5.TabIndex = 7
        Button5.Text = "PENDING [F4]"
        Button5.UseVisualStyleBackColor = False
        ' 
        ' Button6
        ' 
        Button6.BackColor = Color.FromArgb(CByte(92), CByte(107), CByte(192))
        Button6.FlatAppearance.BorderSize = 0
        Button6.FlatStyle = FlatStyle.Flat
        Button6.Font = New Font("Segoe UI Semibold", 10F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Button6.ForeColor = Color.White
        Button6.Location = New Point(888, 1169)
        Button6.Margin = New Padding(3, 5, 3, 5)
        Button6.Name = "Button6"
        Button6.Size = New Size(283, 75)
        Button6.TabIndex = 8
        Button6.Text = "LIST PENDING [F5]"
        Button6.UseVisualStyleBackColor = False
        ' 
        ' CheckBox1
        ' 
        CheckBox1.AutoSize = True
        CheckBox1.Checked = True
        CheckBox1.CheckState = CheckState.Checked
        CheckBox1.Location = New Point(1989, 1105)
        CheckBox1.Margin = New Padding(5)
        CheckBox1.Name = "CheckBox1"
        CheckBox1.Size = New Size(127, 29)
        CheckBox1.TabIndex = 11
        CheckBox1.Text = "Per Kasir"
        CheckBox1.UseVisualStyleBackColor = True
        CheckBox1.Visible = False
        ' 
        ' pnlBayarKasirTouch
        ' 
        pnlBayarKasirTouch.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        pnlBayarKasirTouch.Appearance.BackColor = Color.White
        pnlBayarKasirTouch.Appearance.Options.UseBackColor = True
        pnlBayarKasirTouch.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        pnlBayarKasirTouch.Controls.Add(lblKembalianKasir)
        pnlBayarKasirTouch.Controls.Add(lblKembalianKasirTitle)
        pnlBayarKasirTouch.Controls.Add(txtBayarKasir)
        pnlBayarKasirTouch.Controls.Add(lblBayarKasirTitle)
        pnlBayarKasirTouch.Location = New Point(1951, 1147)
        pnlBayarKasirTouch.Margin = New Padding(5)
        pnlBayarKasirTouch.Name = "pnlBayarKasirTouch"
        pnlBayarKasirTouch.Size = New Size(763, 122)
        pnlBayarKasirTouch.TabIndex = 12
        ' 
        ' lblKembalianKasir
        ' 
        lblKembalianKasir.Appearance.Font = New Font("Segoe UI", 16F, FontStyle.Bold)
        lblKembalianKasir.Appearance.ForeColor = Color.FromArgb(CByte(0), CByte(150), CByte(136))
        lblKembalianKasir.Appearance.Options.UseFont = True
        lblKembalianKasir.Appearance.Options.UseForeColor = True
        lblKembalianKasir.Appearance.Options.UseTextOptions = True
        lblKembalianKasir.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        lblKembalianKasir.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        lblKembalianKasir.Location = New Point(501, 55)
        lblKembalianKasir.Margin = New Padding(5)
        lblKembalianKasir.Name = "lblKembalianKasir"
        lblKembalianKasir.Size = New Size(232, 47)
        lblKembalianKasir.TabIndex = 5
        lblKembalianKasir.Text = "0"
        ' 
        ' lblKembalianKasirTitle
        ' 
        lblKembalianKasirTitle.Appearance.Font = New Font("Segoe UI Semibold", 10F, FontStyle.Bold)
        lblKembalianKasirTitle.Appearance.Options.UseFont = True
        lblKembalianKasirTitle.Location = New Point(501, 6)
        lblKembalianKasirTitle.Margin = New Padding(5)
        lblKembalianKasirTitle.Name = "lblKembalianKasirTitle"
        lblKembalianKasirTitle.Size = New Size(111, 37)
        lblKembalianKasirTitle.TabIndex = 4
        lblKembalianKasirTitle.Text = "KEMBALI"
        ' 
        ' txtBayarKasir
        ' 
        txtBayarKasir.EditValue = New Decimal(New Integer() {0, 0, 0, 0})
        txtBayarKasir.Location = New Point(21, 49)
        txtBayarKasir.Margin = New Padding(5)
        txtBayarKasir.Name = "txtBayarKasir"
        txtBayarKasir.Properties.Appearance.Font = New Font("Segoe UI", 13.8F, FontStyle.Bold)
        txtBayarKasir.Properties.Appearance.Options.UseFont = True
        txtBayarKasir.Properties.Appearance.Options.UseTextOptions = True
        txtBayarKasir.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        txtBayarKasir.Properties.Mask.EditMask = "n0"
        txtBayarKasir.Properties.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        txtBayarKasir.Properties.Mask.UseMaskAsDisplayFormat = True
        txtBayarKasir.Size = New Size(257, 64)
        txtBayarKasir.TabIndex = 1
        ' 
        ' lblBayarKasirTitle
        ' 
        lblBayarKasirTitle.Appearance.Font = New Font("Segoe UI Semibold", 10F, FontStyle.Bold)
        lblBayarKasirTitle.Appearance.Options.UseFont = True
        lblBayarKasirTitle.Location = New Point(21, 6)
        lblBayarKasirTitle.Margin = New Padding(5)
        lblBayarKasirTitle.Name = "lblBayarKasirTitle"
        lblBayarKasirTitle.Size = New Size(86, 37)
        lblBayarKasirTitle.TabIndex = 0
        lblBayarKasirTitle.Text = "BAYAR"
        ' 
        ' PanelKeranjangKasir
        ' 
        PanelKeranjangKasir.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right
        PanelKeranjangKasir.BackColor = Color.White
        PanelKeranjangKasir.Controls.Add(lblKeranjangCountBadge)
        PanelKeranjangKasir.Controls.Add(flowKeranjangStruk)
        PanelKeranjangKasir.Controls.Add(ListView1)
        PanelKeranjangKasir.Controls.Add(lblKeranjangTitle)
        PanelKeranjangKasir.Location = New Point(1951, 253)
        PanelKeranjangKasir.Margin = New Padding(5)
        PanelKeranjangKasir.Name = "PanelKeranjangKasir"
        PanelKeranjangKasir.Size = New Size(763, 884)
        PanelKeranjangKasir.TabIndex = 13
        ' 
        ' lblKeranjangCountBadge
        ' 
        lblKeranjangCountBadge.BackColor = Color.FromArgb(CByte(255), CByte(111), CByte(0))
        lblKeranjangCountBadge.Font = New Font("Segoe UI", 8.5F, FontStyle.Bold)
        lblKeranjangCountBadge.ForeColor = Color.White
        lblKeranjangCountBadge.Location = New Point(700, 15)
        lblKeranjangCountBadge.Name = "lblKeranjangCountBadge"
        lblKeranjangCountBadge.Size = New Size(28, 28)
        lblKeranjangCountBadge.TabIndex = 2
        lblKeranjangCountBadge.Text = "0"
        lblKeranjangCountBadge.TextAlign = ContentAlignment.MiddleCenter
        lblKeranjangCountBadge.Visible = False
        ' 
        ' flowKeranjangStruk
        ' 
        flowKeranjangStruk.AutoScroll = True
        flowKeranjangStruk.FlowDirection = FlowDirection.TopDown
        flowKeranjangStruk.Location = New Point(17, 77)
        flowKeranjangStruk.Name = "flowKeranjangStruk"
        flowKeranjangStruk.Padding = New Padding(4)
        flowKeranjangStruk.Size = New Size(728, 790)
        flowKeranjangStruk.TabIndex = 1
        flowKeranjangStruk.WrapContents = False
        ' 
        ' lblKeranjangTitle
        ' 
        lblKeranjangTitle.AutoSize = True
        lblKeranjangTitle.Font = New Font("Segoe UI Semibold", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblKeranjangTitle.ForeColor = Color.FromArgb(CByte(35), CByte(35), CByte(35))
        lblKeranjangTitle.Location = New Point(24, 22)
        lblKeranjangTitle.Margin = New Padding(5, 0, 5, 0)
        lblKeranjangTitle.Name = "lblKeranjangTitle"
        lblKeranjangTitle.Size = New Size(168, 45)
        lblKeranjangTitle.TabIndex = 0
        lblKeranjangTitle.Text = "Keranjang"
        ' 
        ' FKASIR
        ' 
        AutoScaleDimensions = New SizeF(12F, 25F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(2727, 1278)
        Controls.Add(pnlBayarKasirTouch)
        Controls.Add(PanelKeranjangKasir)
        Controls.Add(CheckBox1)
        Controls.Add(Button6)
        Controls.Add(Button5)
        Controls.Add(Button4)
        Controls.Add(Button3)
        Controls.Add(Button2)
        Controls.Add(Button1)
        Controls.Add(Panel3)
        Controls.Add(Panel2)
        Controls.Add(Panel1)
        IconOptions.Icon = CType(resources.GetObject("FKASIR.IconOptions.Icon"), Icon)
        Margin = New Padding(3, 5, 3, 5)
        Name = "FKASIR"
        StartPosition = FormStartPosition.CenterScreen
        Text = "KASIR"
        WindowState = FormWindowState.Maximized
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        CType(cboKategoriKasirTouch.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Panel2.ResumeLayout(False)
        Panel3.ResumeLayout(False)
        Panel3.PerformLayout()
        CType(pnlBayarKasirTouch, System.ComponentModel.ISupportInitialize).EndInit()
        pnlBayarKasirTouch.ResumeLayout(False)
        pnlBayarKasirTouch.PerformLayout()
        CType(txtBayarKasir.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        PanelKeranjangKasir.ResumeLayout(False)
        PanelKeranjangKasir.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
