<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FPembelianEdit
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim EditorButtonImageOptions2 As DevExpress.XtraEditors.Controls.EditorButtonImageOptions = New DevExpress.XtraEditors.Controls.EditorButtonImageOptions()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FPembelianEdit))
        Dim SerializableAppearanceObject1 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject2 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject3 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        Dim SerializableAppearanceObject4 As DevExpress.Utils.SerializableAppearanceObject = New DevExpress.Utils.SerializableAppearanceObject()
        SidePanel1 = New DevExpress.XtraEditors.SidePanel()
        GroupInfoBarang = New DevExpress.XtraEditors.GroupControl()
        lblnamabarang = New DevExpress.XtraEditors.LabelControl()
        lblStockSaatIni = New DevExpress.XtraEditors.LabelControl()
        lblJumlahTerjual = New DevExpress.XtraEditors.LabelControl()
        lblHargaJual = New DevExpress.XtraEditors.LabelControl()
        LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        GroupInfoSupplier = New DevExpress.XtraEditors.GroupControl()
        GridInfoSupplier = New DevExpress.XtraGrid.GridControl()
        ViewInfoSupplier = New DevExpress.XtraGrid.Views.Grid.GridView()
        colPeriode = New DevExpress.XtraGrid.Columns.GridColumn()
        colTotalHutang = New DevExpress.XtraGrid.Columns.GridColumn()
        GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        txtketerangan = New DevExpress.XtraEditors.MemoEdit()
        Label1 = New Windows.Forms.Label()
        tanggalmasuk = New Windows.Forms.DateTimePicker()
        Label25 = New Windows.Forms.Label()
        dtjatuhtempo = New Windows.Forms.DateTimePicker()
        dttanggal = New Windows.Forms.DateTimePicker()
        Label21 = New Windows.Forms.Label()
        Label22 = New Windows.Forms.Label()
        lblalamat = New DevExpress.XtraEditors.LabelControl()
        Label9 = New Windows.Forms.Label()
        txtnoasli = New Windows.Forms.TextBox()
        Label10 = New Windows.Forms.Label()
        Label23 = New Windows.Forms.Label()
        txtkodepo = New Windows.Forms.TextBox()
        lookupsupplier = New DevExpress.XtraEditors.LookUpEdit()
        PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        lbljumlahitem = New DevExpress.XtraEditors.LabelControl()
        LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        btndppembelian = New DevExpress.XtraEditors.SimpleButton()
        LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        txtbiayalain = New DevExpress.XtraEditors.TextEdit()
        txtpajak = New DevExpress.XtraEditors.TextEdit()
        txtpotongan = New DevExpress.XtraEditors.TextEdit()
        txtsisa = New DevExpress.XtraEditors.TextEdit()
        txtdppembelian = New DevExpress.XtraEditors.TextEdit()
        txttotalakhir = New DevExpress.XtraEditors.TextEdit()
        txtsubtotal = New DevExpress.XtraEditors.TextEdit()
        SimpleButton4 = New DevExpress.XtraEditors.SimpleButton()
        SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        GridControl1 = New DevExpress.XtraGrid.GridControl()
        SIDETAILBindingSource = New Windows.Forms.BindingSource(components)
        PenjualanDataSet = New TALDEDOR.PenjualanDataSet()
        GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        CLBarcode = New DevExpress.XtraGrid.Columns.GridColumn()
        CLNamaBarang = New DevExpress.XtraGrid.Columns.GridColumn()
        CLQty = New DevExpress.XtraGrid.Columns.GridColumn()
        CLSatuan = New DevExpress.XtraGrid.Columns.GridColumn()
        CLHargaSatuan = New DevExpress.XtraGrid.Columns.GridColumn()
        CLDisk1 = New DevExpress.XtraGrid.Columns.GridColumn()
        CLDisk2 = New DevExpress.XtraGrid.Columns.GridColumn()
        CLDisk3 = New DevExpress.XtraGrid.Columns.GridColumn()
        CLPotongan = New DevExpress.XtraGrid.Columns.GridColumn()
        CLHargaTotal = New DevExpress.XtraGrid.Columns.GridColumn()
        CLHapus = New DevExpress.XtraGrid.Columns.GridColumn()
        RepositoryItemButtonEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        CLKonversi = New DevExpress.XtraGrid.Columns.GridColumn()
        CLPPN = New DevExpress.XtraGrid.Columns.GridColumn()
        CLPajakDetail = New DevExpress.XtraGrid.Columns.GridColumn()
        CLKodeAkunPersediaan = New DevExpress.XtraGrid.Columns.GridColumn()
        CLKodeAkunHPP = New DevExpress.XtraGrid.Columns.GridColumn()
        CLKodeAkunPenjualan = New DevExpress.XtraGrid.Columns.GridColumn()
        CLLokasi = New DevExpress.XtraGrid.Columns.GridColumn()
        RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        RepositoryItemButtonEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        CBOMETODEPPN = New DevExpress.XtraEditors.ComboBoxEdit()
        SidePanel1.SuspendLayout()
        CType(GroupInfoBarang, System.ComponentModel.ISupportInitialize).BeginInit()
        GroupInfoBarang.SuspendLayout()
        CType(GroupInfoSupplier, System.ComponentModel.ISupportInitialize).BeginInit()
        GroupInfoSupplier.SuspendLayout()
        CType(GridInfoSupplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ViewInfoSupplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        GroupControl1.SuspendLayout()
        CType(txtketerangan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(lookupsupplier.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        PanelControl1.SuspendLayout()
        CType(txtbiayalain.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(txtpajak.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(txtpotongan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(txtsisa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(txtdppembelian.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(txttotalakhir.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(txtsubtotal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        PanelControl2.SuspendLayout()
        CType(GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(SIDETAILBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PenjualanDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RepositoryItemButtonEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(RepositoryItemButtonEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(CBOMETODEPPN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' SidePanel1
        SidePanel1.Controls.Add(GroupInfoBarang)
        SidePanel1.Controls.Add(GroupInfoSupplier)
        SidePanel1.Dock = Windows.Forms.DockStyle.Right
        SidePanel1.Location = New Drawing.Point(1622, 0)
        SidePanel1.Name = "SidePanel1"
        SidePanel1.Size = New Drawing.Size(426, 999)
        SidePanel1.TabIndex = 0
        SidePanel1.Text = "SidePanel1"
        ' GroupInfoBarang
        GroupInfoBarang.CaptionImageOptions.SvgImage = My.Resources.Resources.about
        GroupInfoBarang.Controls.Add(lblnamabarang)
        GroupInfoBarang.Controls.Add(lblStockSaatIni)
        GroupInfoBarang.Controls.Add(lblJumlahTerjual)
        GroupInfoBarang.Controls.Add(lblHargaJual)
        GroupInfoBarang.Controls.Add(LabelControl3)
        GroupInfoBarang.Controls.Add(LabelControl2)
        GroupInfoBarang.Controls.Add(LabelControl1)
        GroupInfoBarang.Dock = Windows.Forms.DockStyle.Fill
        GroupInfoBarang.Location = New Drawing.Point(2, 350)
        GroupInfoBarang.Name = "GroupInfoBarang"
        GroupInfoBarang.Size = New Drawing.Size(424, 649)
        GroupInfoBarang.TabIndex = 1
        GroupInfoBarang.Text = "Info Barang"
        ' lblnamabarang
        lblnamabarang.Appearance.BackColor = Drawing.Color.FromArgb(CByte(192), CByte(255), CByte(192))
        lblnamabarang.Appearance.Font = New Drawing.Font("Tahoma", 7.875F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        lblnamabarang.Appearance.Options.UseBackColor = True
        lblnamabarang.Appearance.Options.UseFont = True
        lblnamabarang.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        lblnamabarang.Location = New Drawing.Point(18, 76)
        lblnamabarang.Name = "lblnamabarang"
        lblnamabarang.Size = New Drawing.Size(389, 0)
        lblnamabarang.TabIndex = 6
        lblnamabarang.UseMnemonic = False
        ' lblStockSaatIni
        lblStockSaatIni.Appearance.Font = New Drawing.Font("Tahoma", 9.75F, Drawing.FontStyle.Bold)
        lblStockSaatIni.Appearance.Options.UseFont = True
        lblStockSaatIni.Appearance.Options.UseTextOptions = True
        lblStockSaatIni.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        lblStockSaatIni.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        lblStockSaatIni.Location = New Drawing.Point(247, 284)
        lblStockSaatIni.Name = "lblStockSaatIni"
        lblStockSaatIni.Size = New Drawing.Size(135, 31)
        lblStockSaatIni.TabIndex = 5
        lblStockSaatIni.Text = "-"
        ' lblJumlahTerjual
        lblJumlahTerjual.Appearance.Font = New Drawing.Font("Tahoma", 9.75F, Drawing.FontStyle.Bold)
        lblJumlahTerjual.Appearance.Options.UseFont = True
        lblJumlahTerjual.Appearance.Options.UseTextOptions = True
        lblJumlahTerjual.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        lblJumlahTerjual.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        lblJumlahTerjual.Location = New Drawing.Point(247, 240)
        lblJumlahTerjual.Name = "lblJumlahTerjual"
        lblJumlahTerjual.Size = New Drawing.Size(135, 31)
        lblJumlahTerjual.TabIndex = 4
        lblJumlahTerjual.Text = "-"
        ' lblHargaJual
        lblHargaJual.Appearance.Font = New Drawing.Font("Tahoma", 9.75F, Drawing.FontStyle.Bold)
        lblHargaJual.Appearance.Options.UseFont = True
        lblHargaJual.Appearance.Options.UseTextOptions = True
        lblHargaJual.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        lblHargaJual.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        lblHargaJual.Location = New Drawing.Point(247, 196)
        lblHargaJual.Name = "lblHargaJual"
        lblHargaJual.Size = New Drawing.Size(135, 31)
        lblHargaJual.TabIndex = 3
        lblHargaJual.Text = "-"
        ' LabelControl3
        LabelControl3.Appearance.Font = New Drawing.Font("Tahoma", 9.75F, Drawing.FontStyle.Bold)
        LabelControl3.Appearance.Options.UseFont = True
        LabelControl3.Location = New Drawing.Point(9, 284)
        LabelControl3.Name = "LabelControl3"
        LabelControl3.Size = New Drawing.Size(186, 31)
        LabelControl3.TabIndex = 2
        LabelControl3.Text = "Stock Saat Ini"
        ' LabelControl2
        LabelControl2.Appearance.Font = New Drawing.Font("Tahoma", 9.75F, Drawing.FontStyle.Bold)
        LabelControl2.Appearance.Options.UseFont = True
        LabelControl2.Location = New Drawing.Point(9, 240)
        LabelControl2.Name = "LabelControl2"
        LabelControl2.Size = New Drawing.Size(196, 31)
        LabelControl2.TabIndex = 1
        LabelControl2.Text = "Jumlah Terjual"
        ' LabelControl1
        LabelControl1.Appearance.Font = New Drawing.Font("Tahoma", 9.75F, Drawing.FontStyle.Bold)
        LabelControl1.Appearance.Options.UseFont = True
        LabelControl1.Location = New Drawing.Point(9, 196)
        LabelControl1.Name = "LabelControl1"
        LabelControl1.Size = New Drawing.Size(141, 31)
        LabelControl1.TabIndex = 0
        LabelControl1.Text = "Harga Jual"
        ' GroupInfoSupplier
        GroupInfoSupplier.Controls.Add(GridInfoSupplier)
        GroupInfoSupplier.Dock = Windows.Forms.DockStyle.Top
        GroupInfoSupplier.Location = New Drawing.Point(2, 0)
        GroupInfoSupplier.Name = "GroupInfoSupplier"
        GroupInfoSupplier.Size = New Drawing.Size(424, 350)
        GroupInfoSupplier.TabIndex = 0
        GroupInfoSupplier.Text = "Info Supplier"
        ' GridInfoSupplier
        GridInfoSupplier.Dock = Windows.Forms.DockStyle.Fill
        GridInfoSupplier.Location = New Drawing.Point(3, 41)
        GridInfoSupplier.MainView = ViewInfoSupplier
        GridInfoSupplier.Name = "GridInfoSupplier"
        GridInfoSupplier.Size = New Drawing.Size(418, 306)
        GridInfoSupplier.TabIndex = 0
        GridInfoSupplier.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {ViewInfoSupplier})
        ' ViewInfoSupplier
        ViewInfoSupplier.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {colPeriode, colTotalHutang})
        ViewInfoSupplier.GridControl = GridInfoSupplier
        ViewInfoSupplier.Name = "ViewInfoSupplier"
        ViewInfoSupplier.OptionsBehavior.Editable = False
        ViewInfoSupplier.OptionsView.ShowGroupPanel = False
        ' colPeriode
        colPeriode.Caption = "Periode"
        colPeriode.FieldName = "Periode"
        colPeriode.Name = "colPeriode"
        colPeriode.Visible = True
        colPeriode.VisibleIndex = 0
        colPeriode.Width = 120
        ' colTotalHutang
        colTotalHutang.Caption = "Total Hutang"
        colTotalHutang.DisplayFormat.FormatString = "N2"
        colTotalHutang.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        colTotalHutang.FieldName = "TotalHutang"
        colTotalHutang.Name = "colTotalHutang"
        colTotalHutang.Visible = True
        colTotalHutang.VisibleIndex = 1
        colTotalHutang.Width = 200
        ' GroupControl1
        GroupControl1.Controls.Add(txtketerangan)
        GroupControl1.Controls.Add(Label1)
        GroupControl1.Controls.Add(tanggalmasuk)
        GroupControl1.Controls.Add(Label25)
        GroupControl1.Controls.Add(dtjatuhtempo)
        GroupControl1.Controls.Add(dttanggal)
        GroupControl1.Controls.Add(Label21)
        GroupControl1.Controls.Add(Label22)
        GroupControl1.Controls.Add(lblalamat)
        GroupControl1.Controls.Add(Label9)
        GroupControl1.Controls.Add(txtnoasli)
        GroupControl1.Controls.Add(Label10)
        GroupControl1.Controls.Add(Label23)
        GroupControl1.Controls.Add(txtkodepo)
        GroupControl1.Controls.Add(lookupsupplier)
        GroupControl1.Dock = Windows.Forms.DockStyle.Top
        GroupControl1.Location = New Drawing.Point(0, 0)
        GroupControl1.Name = "GroupControl1"
        GroupControl1.Size = New Drawing.Size(1622, 278)
        GroupControl1.TabIndex = 1
        GroupControl1.Text = "PEMBELIAN"
        ' txtketerangan
        txtketerangan.Location = New Drawing.Point(797, 159)
        txtketerangan.Name = "txtketerangan"
        txtketerangan.Size = New Drawing.Size(818, 113)
        txtketerangan.TabIndex = 178
        ' Label1
        Label1.AutoSize = True
        Label1.Font = New Drawing.Font("Tahoma", 9F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        Label1.Location = New Drawing.Point(639, 161)
        Label1.Margin = New Windows.Forms.Padding(4, 0, 4, 0)
        Label1.Name = "Label1"
        Label1.Size = New Drawing.Size(135, 29)
        Label1.TabIndex = 177
        Label1.Text = "Keterangan"
        ' tanggalmasuk
        tanggalmasuk.CustomFormat = "dd/MM/yyyy"
        tanggalmasuk.Format = Windows.Forms.DateTimePickerFormat.Custom
        tanggalmasuk.Location = New Drawing.Point(1316, 61)
        tanggalmasuk.Margin = New Windows.Forms.Padding(4, 5, 4, 5)
        tanggalmasuk.Name = "tanggalmasuk"
        tanggalmasuk.Size = New Drawing.Size(299, 33)
        tanggalmasuk.TabIndex = 176
        ' Label25
        Label25.AutoSize = True
        Label25.Font = New Drawing.Font("Tahoma", 9F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        Label25.Location = New Drawing.Point(1163, 63)
        Label25.Margin = New Windows.Forms.Padding(4, 0, 4, 0)
        Label25.Name = "Label25"
        Label25.Size = New Drawing.Size(90, 29)
        Label25.TabIndex = 175
        Label25.Text = "Sampai"
        ' dtjatuhtempo
        dtjatuhtempo.CustomFormat = "dd/MM/yyyy"
        dtjatuhtempo.Format = Windows.Forms.DateTimePickerFormat.Custom
        dtjatuhtempo.Location = New Drawing.Point(795, 109)
        dtjatuhtempo.Margin = New Windows.Forms.Padding(4, 5, 4, 5)
        dtjatuhtempo.Name = "dtjatuhtempo"
        dtjatuhtempo.Size = New Drawing.Size(299, 33)
        dtjatuhtempo.TabIndex = 174
        ' dttanggal
        dttanggal.CustomFormat = "dd/MM/yyyy"
        dttanggal.Format = Windows.Forms.DateTimePickerFormat.Custom
        dttanggal.Location = New Drawing.Point(795, 59)
        dttanggal.Margin = New Windows.Forms.Padding(4, 5, 4, 5)
        dttanggal.Name = "dttanggal"
        dttanggal.Size = New Drawing.Size(299, 33)
        dttanggal.TabIndex = 173
        ' Label21
        Label21.AutoSize = True
        Label21.Font = New Drawing.Font("Tahoma", 9F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        Label21.Location = New Drawing.Point(639, 60)
        Label21.Margin = New Windows.Forms.Padding(4, 0, 4, 0)
        Label21.Name = "Label21"
        Label21.Size = New Drawing.Size(155, 29)
        Label21.TabIndex = 171
        Label21.Text = "Tanggal Nota"
        ' Label22
        Label22.AutoSize = True
        Label22.Font = New Drawing.Font("Tahoma", 9F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        Label22.Location = New Drawing.Point(639, 112)
        Label22.Margin = New Windows.Forms.Padding(4, 0, 4, 0)
        Label22.Name = "Label22"
        Label22.Size = New Drawing.Size(151, 29)
        Label22.TabIndex = 172
        Label22.Text = "Jatuh Tempo"
        ' lblalamat
        lblalamat.Location = New Drawing.Point(149, 199)
        lblalamat.Name = "lblalamat"
        lblalamat.Size = New Drawing.Size(65, 25)
        lblalamat.TabIndex = 170
        lblalamat.Text = "Alamat"
        ' Label9
        Label9.AutoSize = True
        Label9.Font = New Drawing.Font("Tahoma", 9F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        Label9.Location = New Drawing.Point(23, 60)
        Label9.Margin = New Windows.Forms.Padding(4, 0, 4, 0)
        Label9.Name = "Label9"
        Label9.Size = New Drawing.Size(103, 29)
        Label9.TabIndex = 164
        Label9.Text = "Kode PI."
        ' txtnoasli
        txtnoasli.Location = New Drawing.Point(149, 104)
        txtnoasli.Margin = New Windows.Forms.Padding(4, 3, 4, 3)
        txtnoasli.Name = "txtnoasli"
        txtnoasli.Size = New Drawing.Size(421, 33)
        txtnoasli.TabIndex = 169
        ' Label10
        Label10.AutoSize = True
        Label10.Font = New Drawing.Font("Tahoma", 9F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        Label10.Location = New Drawing.Point(23, 152)
        Label10.Margin = New Windows.Forms.Padding(4, 0, 4, 0)
        Label10.Name = "Label10"
        Label10.Size = New Drawing.Size(97, 29)
        Label10.TabIndex = 166
        Label10.Text = "Supplier"
        ' Label23
        Label23.AutoSize = True
        Label23.Font = New Drawing.Font("Tahoma", 9F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        Label23.Location = New Drawing.Point(23, 104)
        Label23.Margin = New Windows.Forms.Padding(4, 0, 4, 0)
        Label23.Name = "Label23"
        Label23.Size = New Drawing.Size(49, 29)
        Label23.TabIndex = 168
        Label23.Text = "No."
        ' txtkodepo
        txtkodepo.BackColor = Drawing.Color.FromArgb(CByte(192), CByte(255), CByte(192))
        txtkodepo.Location = New Drawing.Point(149, 60)
        txtkodepo.Margin = New Windows.Forms.Padding(4, 3, 4, 3)
        txtkodepo.Name = "txtkodepo"
        txtkodepo.Size = New Drawing.Size(421, 33)
        txtkodepo.TabIndex = 165
        ' lookupsupplier
        lookupsupplier.Location = New Drawing.Point(149, 148)
        lookupsupplier.Margin = New Windows.Forms.Padding(4, 3, 4, 3)
        lookupsupplier.Name = "lookupsupplier"
        lookupsupplier.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        lookupsupplier.Size = New Drawing.Size(421, 40)
        lookupsupplier.TabIndex = 167
        ' PanelControl1
        PanelControl1.Controls.Add(CBOMETODEPPN)
        PanelControl1.Controls.Add(lbljumlahitem)
        PanelControl1.Controls.Add(LabelControl8)
        PanelControl1.Controls.Add(LabelControl9)
        PanelControl1.Controls.Add(LabelControl10)
        PanelControl1.Controls.Add(btndppembelian)
        PanelControl1.Controls.Add(LabelControl7)
        PanelControl1.Controls.Add(LabelControl6)
        PanelControl1.Controls.Add(LabelControl5)
        PanelControl1.Controls.Add(LabelControl4)
        PanelControl1.Controls.Add(txtbiayalain)
        PanelControl1.Controls.Add(txtpajak)
        PanelControl1.Controls.Add(txtpotongan)
        PanelControl1.Controls.Add(txtsisa)
        PanelControl1.Controls.Add(txtdppembelian)
        PanelControl1.Controls.Add(txttotalakhir)
        PanelControl1.Controls.Add(txtsubtotal)
        PanelControl1.Controls.Add(SimpleButton4)
        PanelControl1.Controls.Add(SimpleButton3)
        PanelControl1.Controls.Add(SimpleButton2)
        PanelControl1.Controls.Add(SimpleButton1)
        PanelControl1.Dock = Windows.Forms.DockStyle.Bottom
        PanelControl1.Location = New Drawing.Point(0, 780)
        PanelControl1.Name = "PanelControl1"
        PanelControl1.Size = New Drawing.Size(1622, 219)
        PanelControl1.TabIndex = 2
        ' lbljumlahitem
        lbljumlahitem.Location = New Drawing.Point(28, 68)
        lbljumlahitem.Name = "lbljumlahitem"
        lbljumlahitem.Size = New Drawing.Size(150, 25)
        lbljumlahitem.TabIndex = 19
        lbljumlahitem.Text = "Jumlah Item : 0"
        ' LabelControl8
        LabelControl8.Anchor = Windows.Forms.AnchorStyles.Top Or Windows.Forms.AnchorStyles.Right
        LabelControl8.Location = New Drawing.Point(657, 115)
        LabelControl8.Name = "LabelControl8"
        LabelControl8.Size = New Drawing.Size(95, 25)
        LabelControl8.TabIndex = 18
        LabelControl8.Text = "Biaya Lain"
        ' LabelControl9
        LabelControl9.Anchor = Windows.Forms.AnchorStyles.Top Or Windows.Forms.AnchorStyles.Right
        LabelControl9.Location = New Drawing.Point(657, 69)
        LabelControl9.Name = "LabelControl9"
        LabelControl9.Size = New Drawing.Size(51, 25)
        LabelControl9.TabIndex = 17
        LabelControl9.Text = "Pajak"
        ' LabelControl10
        LabelControl10.Anchor = Windows.Forms.AnchorStyles.Top Or Windows.Forms.AnchorStyles.Right
        LabelControl10.Location = New Drawing.Point(657, 23)
        LabelControl10.Name = "LabelControl10"
        LabelControl10.Size = New Drawing.Size(88, 25)
        LabelControl10.TabIndex = 16
        LabelControl10.Text = "Potongan"
        ' btndppembelian
        btndppembelian.Anchor = Windows.Forms.AnchorStyles.Top Or Windows.Forms.AnchorStyles.Right
        btndppembelian.Location = New Drawing.Point(1564, 102)
        btndppembelian.Name = "btndppembelian"
        btndppembelian.Size = New Drawing.Size(51, 46)
        btndppembelian.TabIndex = 15
        btndppembelian.Text = "..."
        ' LabelControl7
        LabelControl7.Anchor = Windows.Forms.AnchorStyles.Top Or Windows.Forms.AnchorStyles.Right
        LabelControl7.Location = New Drawing.Point(1113, 161)
        LabelControl7.Name = "LabelControl7"
        LabelControl7.Size = New Drawing.Size(37, 25)
        LabelControl7.TabIndex = 14
        LabelControl7.Text = "Sisa"
        ' LabelControl6
        LabelControl6.Anchor = Windows.Forms.AnchorStyles.Top Or Windows.Forms.AnchorStyles.Right
        LabelControl6.Location = New Drawing.Point(1113, 115)
        LabelControl6.Name = "LabelControl6"
        LabelControl6.Size = New Drawing.Size(130, 25)
        LabelControl6.TabIndex = 13
        LabelControl6.Text = "DP Pembelian"
        ' LabelControl5
        LabelControl5.Anchor = Windows.Forms.AnchorStyles.Top Or Windows.Forms.AnchorStyles.Right
        LabelControl5.Location = New Drawing.Point(1113, 69)
        LabelControl5.Name = "LabelControl5"
        LabelControl5.Size = New Drawing.Size(101, 25)
        LabelControl5.TabIndex = 12
        LabelControl5.Text = "Total Akhir"
        ' LabelControl4
        LabelControl4.Anchor = Windows.Forms.AnchorStyles.Top Or Windows.Forms.AnchorStyles.Right
        LabelControl4.Location = New Drawing.Point(1113, 23)
        LabelControl4.Name = "LabelControl4"
        LabelControl4.Size = New Drawing.Size(89, 25)
        LabelControl4.TabIndex = 11
        LabelControl4.Text = "Sub Total"
        ' txtbiayalain
        txtbiayalain.Anchor = Windows.Forms.AnchorStyles.Top Or Windows.Forms.AnchorStyles.Right
        txtbiayalain.EditValue = "0"
        txtbiayalain.Location = New Drawing.Point(797, 108)
        txtbiayalain.Name = "txtbiayalain"
        txtbiayalain.Properties.Appearance.Options.UseTextOptions = True
        txtbiayalain.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        txtbiayalain.Size = New Drawing.Size(299, 40)
        txtbiayalain.TabIndex = 10
        ' txtpajak
        txtpajak.Anchor = Windows.Forms.AnchorStyles.Top Or Windows.Forms.AnchorStyles.Right
        txtpajak.EditValue = "0"
        txtpajak.Enabled = False
        txtpajak.Location = New Drawing.Point(797, 62)
        txtpajak.Name = "txtpajak"
        txtpajak.Properties.Appearance.BackColor = Drawing.Color.FromArgb(CByte(192), CByte(255), CByte(192))
        txtpajak.Properties.Appearance.Options.UseBackColor = True
        txtpajak.Properties.Appearance.Options.UseTextOptions = True
        txtpajak.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        txtpajak.Size = New Drawing.Size(299, 40)
        txtpajak.TabIndex = 9
        ' txtpotongan
        txtpotongan.Anchor = Windows.Forms.AnchorStyles.Top Or Windows.Forms.AnchorStyles.Right
        txtpotongan.EditValue = "0"
        txtpotongan.Location = New Drawing.Point(797, 16)
        txtpotongan.Name = "txtpotongan"
        txtpotongan.Properties.Appearance.Options.UseTextOptions = True
        txtpotongan.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        txtpotongan.Size = New Drawing.Size(299, 40)
        txtpotongan.TabIndex = 8
        ' txtsisa
        txtsisa.Anchor = Windows.Forms.AnchorStyles.Top Or Windows.Forms.AnchorStyles.Right
        txtsisa.EditValue = "0"
        txtsisa.Enabled = False
        txtsisa.Location = New Drawing.Point(1259, 154)
        txtsisa.Name = "txtsisa"
        txtsisa.Properties.Appearance.BackColor = Drawing.Color.FromArgb(CByte(192), CByte(255), CByte(192))
        txtsisa.Properties.Appearance.Options.UseBackColor = True
        txtsisa.Properties.Appearance.Options.UseTextOptions = True
        txtsisa.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        txtsisa.Size = New Drawing.Size(299, 40)
        txtsisa.TabIndex = 7
        ' txtdppembelian
        txtdppembelian.Anchor = Windows.Forms.AnchorStyles.Top Or Windows.Forms.AnchorStyles.Right
        txtdppembelian.EditValue = "0"
        txtdppembelian.Enabled = False
        txtdppembelian.Location = New Drawing.Point(1259, 108)
        txtdppembelian.Name = "txtdppembelian"
        txtdppembelian.Properties.Appearance.BackColor = Drawing.Color.FromArgb(CByte(192), CByte(255), CByte(192))
        txtdppembelian.Properties.Appearance.Options.UseBackColor = True
        txtdppembelian.Properties.Appearance.Options.UseTextOptions = True
        txtdppembelian.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        txtdppembelian.Size = New Drawing.Size(299, 40)
        txtdppembelian.TabIndex = 6
        ' txttotalakhir
        txttotalakhir.Anchor = Windows.Forms.AnchorStyles.Top Or Windows.Forms.AnchorStyles.Right
        txttotalakhir.EditValue = "0"
        txttotalakhir.Enabled = False
        txttotalakhir.Location = New Drawing.Point(1259, 62)
        txttotalakhir.Name = "txttotalakhir"
        txttotalakhir.Properties.Appearance.BackColor = Drawing.Color.FromArgb(CByte(192), CByte(255), CByte(192))
        txttotalakhir.Properties.Appearance.Options.UseBackColor = True
        txttotalakhir.Properties.Appearance.Options.UseTextOptions = True
        txttotalakhir.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        txttotalakhir.Size = New Drawing.Size(299, 40)
        txttotalakhir.TabIndex = 5
        ' txtsubtotal
        txtsubtotal.Anchor = Windows.Forms.AnchorStyles.Top Or Windows.Forms.AnchorStyles.Right
        txtsubtotal.EditValue = "0"
        txtsubtotal.Enabled = False
        txtsubtotal.Location = New Drawing.Point(1259, 16)
        txtsubtotal.Name = "txtsubtotal"
        txtsubtotal.Properties.Appearance.BackColor = Drawing.Color.FromArgb(CByte(192), CByte(255), CByte(192))
        txtsubtotal.Properties.Appearance.Options.UseBackColor = True
        txtsubtotal.Properties.Appearance.Options.UseTextOptions = True
        txtsubtotal.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        txtsubtotal.Size = New Drawing.Size(299, 40)
        txtsubtotal.TabIndex = 4
        ' SimpleButton4
        SimpleButton4.ImageOptions.SvgImage = My.Resources.Resources.clearheaderandfooter1
        SimpleButton4.Location = New Drawing.Point(619, 150)
        SimpleButton4.Name = "SimpleButton4"
        SimpleButton4.Size = New Drawing.Size(197, 57)
        SimpleButton4.TabIndex = 3
        SimpleButton4.Text = "KELUAR"
        ' SimpleButton3
        SimpleButton3.ImageOptions.SvgImage = My.Resources.Resources.print
        SimpleButton3.Location = New Drawing.Point(418, 150)
        SimpleButton3.Name = "SimpleButton3"
        SimpleButton3.Size = New Drawing.Size(197, 57)
        SimpleButton3.TabIndex = 2
        SimpleButton3.Text = "CETAK"
        ' SimpleButton2
        SimpleButton2.ImageOptions.SvgImage = My.Resources.Resources.trackingchanges_accept
        SimpleButton2.Location = New Drawing.Point(215, 150)
        SimpleButton2.Name = "SimpleButton2"
        SimpleButton2.Size = New Drawing.Size(197, 57)
        SimpleButton2.TabIndex = 1
        SimpleButton2.Text = "Cek Jurnal"
        ' SimpleButton1
        SimpleButton1.ImageOptions.SvgImage = My.Resources.Resources.save5
        SimpleButton1.Location = New Drawing.Point(12, 150)
        SimpleButton1.Name = "SimpleButton1"
        SimpleButton1.Size = New Drawing.Size(197, 57)
        SimpleButton1.TabIndex = 0
        SimpleButton1.Text = "SIMPAN"
        ' PanelControl2
        PanelControl2.Controls.Add(GridControl1)
        PanelControl2.Dock = Windows.Forms.DockStyle.Fill
        PanelControl2.Location = New Drawing.Point(0, 278)
        PanelControl2.Name = "PanelControl2"
        PanelControl2.Size = New Drawing.Size(1622, 502)
        PanelControl2.TabIndex = 3
        ' GridControl1
        GridControl1.DataSource = SIDETAILBindingSource
        GridControl1.Dock = Windows.Forms.DockStyle.Fill
        GridControl1.EmbeddedNavigator.Margin = New Windows.Forms.Padding(4)
        GridControl1.Location = New Drawing.Point(3, 3)
        GridControl1.MainView = GridView1
        GridControl1.Margin = New Windows.Forms.Padding(4)
        GridControl1.Name = "GridControl1"
        GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {RepositoryItemButtonEdit1, RepositoryItemButtonEdit2, RepositoryItemButtonEdit3})
        GridControl1.Size = New Drawing.Size(1616, 496)
        GridControl1.TabIndex = 7
        GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {GridView1})
        ' SIDETAILBindingSource
        SIDETAILBindingSource.DataMember = "SIDETAIL"
        SIDETAILBindingSource.DataSource = PenjualanDataSet
        ' PenjualanDataSet
        PenjualanDataSet.DataSetName = "PenjualanDataSet"
        PenjualanDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        ' GridView1
        GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {CLBarcode, CLNamaBarang, CLQty, CLSatuan, CLHargaSatuan, CLDisk1, CLDisk2, CLDisk3, CLPotongan, CLHargaTotal, CLHapus, CLKonversi, CLPPN, CLPajakDetail, CLKodeAkunPersediaan, CLKodeAkunHPP, CLKodeAkunPenjualan, CLLokasi})
        GridView1.DetailHeight = 459
        GridView1.GridControl = GridControl1
        GridView1.Name = "GridView1"
        GridView1.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.True
        GridView1.OptionsEditForm.PopupEditFormWidth = 1067
        GridView1.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        GridView1.OptionsView.ShowGroupPanel = False
        ' CLBarcode
        CLBarcode.Caption = "Barcode"
        CLBarcode.FieldName = "Barcode"
        CLBarcode.MinWidth = 40
        CLBarcode.Name = "CLBarcode"
        CLBarcode.Visible = True
        CLBarcode.VisibleIndex = 0
        CLBarcode.Width = 109
        ' CLNamaBarang
        CLNamaBarang.Caption = "NamaBarang"
        CLNamaBarang.FieldName = "KodeBarang"
        CLNamaBarang.MinWidth = 40
        CLNamaBarang.Name = "CLNamaBarang"
        CLNamaBarang.Visible = True
        CLNamaBarang.VisibleIndex = 1
        CLNamaBarang.Width = 441
        ' CLQty
        CLQty.AppearanceHeader.Options.UseTextOptions = True
        CLQty.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        CLQty.Caption = "Qty"
        CLQty.FieldName = "Qty"
        CLQty.MinWidth = 40
        CLQty.Name = "CLQty"
        CLQty.Visible = True
        CLQty.VisibleIndex = 2
        CLQty.Width = 100
        ' CLSatuan
        CLSatuan.AppearanceHeader.Options.UseTextOptions = True
        CLSatuan.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        CLSatuan.Caption = "Satuan"
        CLSatuan.FieldName = "Satuan"
        CLSatuan.MinWidth = 40
        CLSatuan.Name = "CLSatuan"
        CLSatuan.Visible = True
        CLSatuan.VisibleIndex = 3
        CLSatuan.Width = 120
        ' CLHargaSatuan
        CLHargaSatuan.AppearanceHeader.Options.UseTextOptions = True
        CLHargaSatuan.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        CLHargaSatuan.Caption = "HargaSatuan"
        CLHargaSatuan.DisplayFormat.FormatString = "N2"
        CLHargaSatuan.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        CLHargaSatuan.FieldName = "HargaSatuan"
        CLHargaSatuan.MinWidth = 40
        CLHargaSatuan.Name = "CLHargaSatuan"
        CLHargaSatuan.Visible = True
        CLHargaSatuan.VisibleIndex = 4
        CLHargaSatuan.Width = 173
        ' CLDisk1
        CLDisk1.AppearanceCell.Options.UseTextOptions = True
        CLDisk1.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        CLDisk1.AppearanceHeader.Options.UseTextOptions = True
        CLDisk1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        CLDisk1.Caption = "Disk1"
        CLDisk1.FieldName = "Disk1"
        CLDisk1.MinWidth = 40
        CLDisk1.Name = "CLDisk1"
        CLDisk1.Visible = True
        CLDisk1.VisibleIndex = 5
        CLDisk1.Width = 84
        ' CLDisk2
        CLDisk2.AppearanceCell.Options.UseTextOptions = True
        CLDisk2.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        CLDisk2.AppearanceHeader.Options.UseTextOptions = True
        CLDisk2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        CLDisk2.Caption = "Disk2"
        CLDisk2.FieldName = "Disk2"
        CLDisk2.MinWidth = 40
        CLDisk2.Name = "CLDisk2"
        CLDisk2.Visible = True
        CLDisk2.VisibleIndex = 6
        CLDisk2.Width = 81
        ' CLDisk3
        CLDisk3.AppearanceCell.Options.UseTextOptions = True
        CLDisk3.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        CLDisk3.AppearanceHeader.Options.UseTextOptions = True
        CLDisk3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        CLDisk3.Caption = "Disk3"
        CLDisk3.FieldName = "Disk3"
        CLDisk3.MinWidth = 40
        CLDisk3.Name = "CLDisk3"
        CLDisk3.Visible = True
        CLDisk3.VisibleIndex = 7
        CLDisk3.Width = 89
        ' CLPotongan
        CLPotongan.AppearanceCell.Options.UseTextOptions = True
        CLPotongan.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        CLPotongan.AppearanceHeader.Options.UseTextOptions = True
        CLPotongan.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        CLPotongan.Caption = "Potongan"
        CLPotongan.DisplayFormat.FormatString = "N2"
        CLPotongan.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        CLPotongan.FieldName = "Potongan"
        CLPotongan.MinWidth = 40
        CLPotongan.Name = "CLPotongan"
        CLPotongan.UnboundDataType = GetType(Double)
        CLPotongan.Visible = True
        CLPotongan.VisibleIndex = 8
        CLPotongan.Width = 132
        ' CLHargaTotal
        CLHargaTotal.AppearanceHeader.Options.UseTextOptions = True
        CLHargaTotal.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        CLHargaTotal.Caption = "HargaTotal"
        CLHargaTotal.DisplayFormat.FormatString = "N2"
        CLHargaTotal.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        CLHargaTotal.FieldName = "HargaTotal"
        CLHargaTotal.MinWidth = 40
        CLHargaTotal.Name = "CLHargaTotal"
        CLHargaTotal.OptionsColumn.ReadOnly = True
        CLHargaTotal.Visible = True
        CLHargaTotal.VisibleIndex = 9
        CLHargaTotal.Width = 168
        ' CLHapus
        CLHapus.AppearanceHeader.Options.UseTextOptions = True
        CLHapus.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        CLHapus.Caption = "Hapus"
        CLHapus.ColumnEdit = RepositoryItemButtonEdit3
        CLHapus.MinWidth = 40
        CLHapus.Name = "CLHapus"
        CLHapus.Visible = True
        CLHapus.VisibleIndex = 11
        CLHapus.Width = 84
        ' RepositoryItemButtonEdit3
        RepositoryItemButtonEdit3.AutoHeight = False
        RepositoryItemButtonEdit3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        RepositoryItemButtonEdit3.Name = "RepositoryItemButtonEdit3"
        RepositoryItemButtonEdit3.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        ' CLKonversi
        CLKonversi.Caption = "Konversi"
        CLKonversi.FieldName = "Konversi"
        CLKonversi.MinWidth = 40
        CLKonversi.Name = "CLKonversi"
        CLKonversi.Width = 149
        ' CLPPN
        CLPPN.Caption = "PPN"
        CLPPN.FieldName = "PPN"
        CLPPN.MinWidth = 40
        CLPPN.Name = "CLPPN"
        CLPPN.Width = 149
        ' CLPajakDetail
        CLPajakDetail.Caption = "PajakDetail"
        CLPajakDetail.FieldName = "PajakDetail"
        CLPajakDetail.MinWidth = 40
        CLPajakDetail.Name = "CLPajakDetail"
        CLPajakDetail.Width = 149
        ' CLKodeAkunPersediaan
        CLKodeAkunPersediaan.Caption = "KodeAkunPersediaan"
        CLKodeAkunPersediaan.FieldName = "KodeAkunPersediaan"
        CLKodeAkunPersediaan.MinWidth = 40
        CLKodeAkunPersediaan.Name = "CLKodeAkunPersediaan"
        CLKodeAkunPersediaan.Width = 149
        ' CLKodeAkunHPP
        CLKodeAkunHPP.Caption = "KodeAkunHPP"
        CLKodeAkunHPP.FieldName = "KodeAkunHPP"
        CLKodeAkunHPP.MinWidth = 40
        CLKodeAkunHPP.Name = "CLKodeAkunHPP"
        CLKodeAkunHPP.Width = 149
        ' CLKodeAkunPenjualan
        CLKodeAkunPenjualan.Caption = "KodeAkunPenjualan"
        CLKodeAkunPenjualan.FieldName = "KodeAkunPenjualan"
        CLKodeAkunPenjualan.MinWidth = 40
        CLKodeAkunPenjualan.Name = "CLKodeAkunPenjualan"
        CLKodeAkunPenjualan.Width = 149
        ' CLLokasi
        CLLokasi.Caption = "Lokasi"
        CLLokasi.FieldName = "Lokasi"
        CLLokasi.MinWidth = 40
        CLLokasi.Name = "CLLokasi"
        CLLokasi.UnboundDataType = GetType(String)
        CLLokasi.Visible = True
        CLLokasi.VisibleIndex = 10
        CLLokasi.Width = 180
        ' RepositoryItemButtonEdit1
        RepositoryItemButtonEdit1.AutoHeight = False
        EditorButtonImageOptions2.Image = CType(resources.GetObject("EditorButtonImageOptions2.Image"), Drawing.Image)
        RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph, "", -1, True, True, False, EditorButtonImageOptions2, New DevExpress.Utils.KeyShortcut(Windows.Forms.Keys.None), SerializableAppearanceObject1, SerializableAppearanceObject2, SerializableAppearanceObject3, SerializableAppearanceObject4, "", Nothing, Nothing, DevExpress.Utils.ToolTipAnchor.Default)})
        RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        ' RepositoryItemButtonEdit2
        RepositoryItemButtonEdit2.AutoHeight = False
        RepositoryItemButtonEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        RepositoryItemButtonEdit2.Name = "RepositoryItemButtonEdit2"
        ' CBOMETODEPPN
        CBOMETODEPPN.Location = New Drawing.Point(28, 22)
        CBOMETODEPPN.Name = "CBOMETODEPPN"
        CBOMETODEPPN.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        CBOMETODEPPN.Properties.Items.AddRange(New Object() {"INCLUSIVE", "EKSCLUSIVE"})
        CBOMETODEPPN.Size = New Drawing.Size(384, 40)
        CBOMETODEPPN.TabIndex = 20
        ' FPembelianEdit
        AutoScaleDimensions = New Drawing.SizeF(12F, 25F)
        AutoScaleMode = Windows.Forms.AutoScaleMode.Font
        ClientSize = New Drawing.Size(2048, 999)
        Controls.Add(PanelControl2)
        Controls.Add(PanelControl1)
        Controls.Add(GroupControl1)
        Controls.Add(SidePanel1)
        IconOptions.Image = CType(resources.GetObject("FPembelianEdit.IconOptions.Image"), Drawing.Image)
        Name = "FPembelianEdit"
        StartPosition = Windows.Forms.FormStartPosition.CenterScreen
        Text = "Pembelian Edit"
        WindowState = Windows.Forms.FormWindowState.Maximized
        SidePanel1.ResumeLayout(False)
        CType(GroupInfoBarang, System.ComponentModel.ISupportInitialize).EndInit()
        GroupInfoBarang.ResumeLayout(False)
        GroupInfoBarang.PerformLayout()
        CType(GroupInfoSupplier, System.ComponentModel.ISupportInitialize).EndInit()
        GroupInfoSupplier.ResumeLayout(False)
        CType(GridInfoSupplier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ViewInfoSupplier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        GroupControl1.ResumeLayout(False)
        GroupControl1.PerformLayout()
        CType(txtketerangan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(lookupsupplier.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        PanelControl1.ResumeLayout(False)
        PanelControl1.PerformLayout()
        CType(txtbiayalain.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(txtpajak.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(txtpotongan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(txtsisa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(txtdppembelian.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(txttotalakhir.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(txtsubtotal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        PanelControl2.ResumeLayout(False)
        CType(GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(SIDETAILBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PenjualanDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RepositoryItemButtonEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(RepositoryItemButtonEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(CBOMETODEPPN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub
End Class
