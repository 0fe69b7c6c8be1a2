<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FPenjualanEdit
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SidePanel1 = New DevExpress.XtraEditors.SidePanel()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.GridControl2 = New DevExpress.XtraGrid.GridControl()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.clhperiode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clhqty = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clhhargasatuan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.clhpotongan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GroupInfoBarang = New DevExpress.XtraEditors.GroupControl()
        Me.lblnamabarang = New DevExpress.XtraEditors.LabelControl()
        Me.lblStockSaatIni = New DevExpress.XtraEditors.LabelControl()
        Me.lblJumlahTerjual = New DevExpress.XtraEditors.LabelControl()
        Me.lblHargaJual = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.GroupInfoSupplier = New DevExpress.XtraEditors.GroupControl()
        Me.GridInfoSupplier = New DevExpress.XtraGrid.GridControl()
        Me.ViewInfoSupplier = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colPeriode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTotalHutang = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.btnRekomendasiSI = New DevExpress.XtraEditors.SimpleButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LPSalesman = New DevExpress.XtraEditors.LookUpEdit()
        Me.txtketerangan = New DevExpress.XtraEditors.MemoEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tanggalmasuk = New System.Windows.Forms.DateTimePicker()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.dtjatuhtempo = New System.Windows.Forms.DateTimePicker()
        Me.dttanggal = New System.Windows.Forms.DateTimePicker()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.lblalamat = New DevExpress.XtraEditors.LabelControl()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtnoasli = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblInfoKodeSi = New DevExpress.XtraEditors.LabelControl()
        Me.txtkodepo = New System.Windows.Forms.TextBox()
        Me.lookupsupplier = New DevExpress.XtraEditors.LookUpEdit()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.lbljumlahitem = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.btndppembelian = New DevExpress.XtraEditors.SimpleButton()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.txtbiayalain = New DevExpress.XtraEditors.TextEdit()
        Me.txtpajak = New DevExpress.XtraEditors.TextEdit()
        Me.txtpotongan = New DevExpress.XtraEditors.TextEdit()
        Me.txtsisa = New DevExpress.XtraEditors.TextEdit()
        Me.txtdppembelian = New DevExpress.XtraEditors.TextEdit()
        Me.txttotalakhir = New DevExpress.XtraEditors.TextEdit()
        Me.txtsubtotal = New DevExpress.XtraEditors.TextEdit()
        Me.SimpleButton4 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.PanelControl2 = New DevExpress.XtraEditors.PanelControl()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.SIDETAILBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.PenjualanDataSet = New TALDEDOR.PenjualanDataSet()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.CLBarcode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLNamaBarang = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLQty = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLSatuan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLHargaSatuan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLDisk1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLDisk2 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLDisk3 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLPotongan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLHargaTotal = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLHapus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemButtonEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.CLKonversi = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLPPN = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLPajakDetail = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLKodeAkunPersediaan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLKodeAkunHPP = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLKodeAkunPenjualan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLLokasi = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.RepositoryItemButtonEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.SidePanel1.SuspendLayout()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupInfoBarang, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupInfoBarang.SuspendLayout()
        CType(Me.GroupInfoSupplier, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupInfoSupplier.SuspendLayout()
        CType(Me.GridInfoSupplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ViewInfoSupplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.LPSalesman.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtketerangan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupsupplier.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.txtbiayalain.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtpajak.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtpotongan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtsisa.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtdppembelian.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txttotalakhir.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtsubtotal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl2.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SIDETAILBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PenjualanDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SidePanel1
        '
        Me.SidePanel1.Controls.Add(Me.GroupControl2)
        Me.SidePanel1.Controls.Add(Me.GroupInfoBarang)
        Me.SidePanel1.Controls.Add(Me.GroupInfoSupplier)
        Me.SidePanel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.SidePanel1.Location = New System.Drawing.Point(1622, 0)
        Me.SidePanel1.Name = "SidePanel1"
        Me.SidePanel1.Size = New System.Drawing.Size(426, 999)
        Me.SidePanel1.TabIndex = 0
        Me.SidePanel1.Text = "SidePanel1"
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.GridControl2)
        Me.GroupControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl2.Location = New System.Drawing.Point(2, 662)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(424, 337)
        Me.GroupControl2.TabIndex = 2
        Me.GroupControl2.Text = "Histori Harga"
        '
        'GridControl2
        '
        Me.GridControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl2.Location = New System.Drawing.Point(3, 41)
        Me.GridControl2.MainView = Me.GridView2
        Me.GridControl2.Name = "GridControl2"
        Me.GridControl2.Size = New System.Drawing.Size(418, 293)
        Me.GridControl2.TabIndex = 0
        Me.GridControl2.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView2})
        '
        'GridView2
        '
        Me.GridView2.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.clhperiode, Me.clhqty, Me.clhhargasatuan, Me.clhpotongan})
        Me.GridView2.GridControl = Me.GridControl2
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsBehavior.Editable = False
        Me.GridView2.OptionsView.ShowGroupPanel = False
        '
        'clhperiode
        '
        Me.clhperiode.Caption = "periode"
        Me.clhperiode.FieldName = "Periode"
        Me.clhperiode.MinWidth = 40
        Me.clhperiode.Name = "clhperiode"
        Me.clhperiode.Visible = True
        Me.clhperiode.VisibleIndex = 0
        Me.clhperiode.Width = 72
        '
        'clhqty
        '
        Me.clhqty.Caption = "qty"
        Me.clhqty.FieldName = "Qty"
        Me.clhqty.MinWidth = 40
        Me.clhqty.Name = "clhqty"
        Me.clhqty.Visible = True
        Me.clhqty.VisibleIndex = 1
        Me.clhqty.Width = 116
        '
        'clhhargasatuan
        '
        Me.clhhargasatuan.Caption = "Harga Satuan"
        Me.clhhargasatuan.FieldName = "HargaSatuan"
        Me.clhhargasatuan.MinWidth = 40
        Me.clhhargasatuan.Name = "clhhargasatuan"
        Me.clhhargasatuan.Visible = True
        Me.clhhargasatuan.VisibleIndex = 2
        Me.clhhargasatuan.Width = 109
        '
        'clhpotongan
        '
        Me.clhpotongan.Caption = "potongan"
        Me.clhpotongan.FieldName = "Potongan"
        Me.clhpotongan.MinWidth = 40
        Me.clhpotongan.Name = "clhpotongan"
        Me.clhpotongan.Visible = True
        Me.clhpotongan.VisibleIndex = 3
        Me.clhpotongan.Width = 86
        '
        'GroupInfoBarang
        '
        Me.GroupInfoBarang.CaptionImageOptions.SvgImage = My.Resources.Resources.about
        Me.GroupInfoBarang.Controls.Add(Me.lblnamabarang)
        Me.GroupInfoBarang.Controls.Add(Me.lblStockSaatIni)
        Me.GroupInfoBarang.Controls.Add(Me.lblJumlahTerjual)
        Me.GroupInfoBarang.Controls.Add(Me.lblHargaJual)
        Me.GroupInfoBarang.Controls.Add(Me.LabelControl3)
        Me.GroupInfoBarang.Controls.Add(Me.LabelControl2)
        Me.GroupInfoBarang.Controls.Add(Me.LabelControl1)
        Me.GroupInfoBarang.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupInfoBarang.Location = New System.Drawing.Point(2, 350)
        Me.GroupInfoBarang.Name = "GroupInfoBarang"
        Me.GroupInfoBarang.Size = New System.Drawing.Size(424, 312)
        Me.GroupInfoBarang.TabIndex = 1
        Me.GroupInfoBarang.Text = "Info Barang"
        '
        'lblnamabarang
        '
        Me.lblnamabarang.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblnamabarang.Appearance.Font = New System.Drawing.Font("Tahoma", 7.875!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblnamabarang.Appearance.Options.UseBackColor = True
        Me.lblnamabarang.Appearance.Options.UseFont = True
        Me.lblnamabarang.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Vertical
        Me.lblnamabarang.Location = New System.Drawing.Point(18, 76)
        Me.lblnamabarang.Name = "lblnamabarang"
        Me.lblnamabarang.Size = New System.Drawing.Size(389, 0)
        Me.lblnamabarang.TabIndex = 6
        Me.lblnamabarang.UseMnemonic = False
        '
        'lblStockSaatIni
        '
        Me.lblStockSaatIni.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblStockSaatIni.Appearance.Options.UseFont = True
        Me.lblStockSaatIni.Appearance.Options.UseTextOptions = True
        Me.lblStockSaatIni.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblStockSaatIni.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblStockSaatIni.Location = New System.Drawing.Point(247, 264)
        Me.lblStockSaatIni.Name = "lblStockSaatIni"
        Me.lblStockSaatIni.Size = New System.Drawing.Size(135, 31)
        Me.lblStockSaatIni.TabIndex = 5
        Me.lblStockSaatIni.Text = "-"
        '
        'lblJumlahTerjual
        '
        Me.lblJumlahTerjual.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblJumlahTerjual.Appearance.Options.UseFont = True
        Me.lblJumlahTerjual.Appearance.Options.UseTextOptions = True
        Me.lblJumlahTerjual.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblJumlahTerjual.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblJumlahTerjual.Location = New System.Drawing.Point(247, 220)
        Me.lblJumlahTerjual.Name = "lblJumlahTerjual"
        Me.lblJumlahTerjual.Size = New System.Drawing.Size(135, 31)
        Me.lblJumlahTerjual.TabIndex = 4
        Me.lblJumlahTerjual.Text = "-"
        '
        'lblHargaJual
        '
        Me.lblHargaJual.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblHargaJual.Appearance.Options.UseFont = True
        Me.lblHargaJual.Appearance.Options.UseTextOptions = True
        Me.lblHargaJual.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lblHargaJual.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblHargaJual.Location = New System.Drawing.Point(247, 176)
        Me.lblHargaJual.Name = "lblHargaJual"
        Me.lblHargaJual.Size = New System.Drawing.Size(135, 31)
        Me.lblHargaJual.TabIndex = 3
        Me.lblHargaJual.Text = "-"
        '
        'LabelControl3
        '
        Me.LabelControl3.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LabelControl3.Appearance.Options.UseFont = True
        Me.LabelControl3.Location = New System.Drawing.Point(9, 264)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(186, 31)
        Me.LabelControl3.TabIndex = 2
        Me.LabelControl3.Text = "Stock Saat Ini"
        '
        'LabelControl2
        '
        Me.LabelControl2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LabelControl2.Appearance.Options.UseFont = True
        Me.LabelControl2.Location = New System.Drawing.Point(9, 220)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(196, 31)
        Me.LabelControl2.TabIndex = 1
        Me.LabelControl2.Text = "Jumlah Terjual"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold)
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(9, 176)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(141, 31)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Harga Jual"
        '
        'GroupInfoSupplier
        '
        Me.GroupInfoSupplier.Controls.Add(Me.GridInfoSupplier)
        Me.GroupInfoSupplier.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupInfoSupplier.Location = New System.Drawing.Point(2, 0)
        Me.GroupInfoSupplier.Name = "GroupInfoSupplier"
        Me.GroupInfoSupplier.Size = New System.Drawing.Size(424, 350)
        Me.GroupInfoSupplier.TabIndex = 0
        Me.GroupInfoSupplier.Text = "Info Pelanggan"
        '
        'GridInfoSupplier
        '
        Me.GridInfoSupplier.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridInfoSupplier.Location = New System.Drawing.Point(3, 41)
        Me.GridInfoSupplier.MainView = Me.ViewInfoSupplier
        Me.GridInfoSupplier.Name = "GridInfoSupplier"
        Me.GridInfoSupplier.Size = New System.Drawing.Size(418, 306)
        Me.GridInfoSupplier.TabIndex = 0
        Me.GridInfoSupplier.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.ViewInfoSupplier})
        '
        'ViewInfoSupplier
        '
        Me.ViewInfoSupplier.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colPeriode, Me.colTotalHutang})
        Me.ViewInfoSupplier.GridControl = Me.GridInfoSupplier
        Me.ViewInfoSupplier.Name = "ViewInfoSupplier"
        Me.ViewInfoSupplier.OptionsBehavior.Editable = False
        Me.ViewInfoSupplier.OptionsView.ShowGroupPanel = False
        '
        'colPeriode
        '
        Me.colPeriode.Caption = "Periode"
        Me.colPeriode.FieldName = "Periode"
        Me.colPeriode.Name = "colPeriode"
        Me.colPeriode.Visible = True
        Me.colPeriode.VisibleIndex = 0
        Me.colPeriode.Width = 120
        '
        'colTotalHutang
        '
        Me.colTotalHutang.Caption = "Total Piutang"
        Me.colTotalHutang.DisplayFormat.FormatString = "N2"
        Me.colTotalHutang.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colTotalHutang.FieldName = "TotalPiutang"
        Me.colTotalHutang.Name = "colTotalHutang"
        Me.colTotalHutang.Visible = True
        Me.colTotalHutang.VisibleIndex = 1
        Me.colTotalHutang.Width = 200
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.btnRekomendasiSI)
        Me.GroupControl1.Controls.Add(Me.Label2)
        Me.GroupControl1.Controls.Add(Me.LPSalesman)
        Me.GroupControl1.Controls.Add(Me.txtketerangan)
        Me.GroupControl1.Controls.Add(Me.Label1)
        Me.GroupControl1.Controls.Add(Me.tanggalmasuk)
        Me.GroupControl1.Controls.Add(Me.Label25)
        Me.GroupControl1.Controls.Add(Me.dtjatuhtempo)
        Me.GroupControl1.Controls.Add(Me.dttanggal)
        Me.GroupControl1.Controls.Add(Me.Label21)
        Me.GroupControl1.Controls.Add(Me.Label22)
        Me.GroupControl1.Controls.Add(Me.lblalamat)
        Me.GroupControl1.Controls.Add(Me.Label9)
        Me.GroupControl1.Controls.Add(Me.txtnoasli)
        Me.GroupControl1.Controls.Add(Me.Label10)
        Me.GroupControl1.Controls.Add(Me.Label23)
        Me.GroupControl1.Controls.Add(Me.lblInfoKodeSi)
        Me.GroupControl1.Controls.Add(Me.txtkodepo)
        Me.GroupControl1.Controls.Add(Me.lookupsupplier)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(1622, 278)
        Me.GroupControl1.TabIndex = 1
        Me.GroupControl1.Text = "PENJUALAN"
        '
        'btnRekomendasiSI
        '
        Me.btnRekomendasiSI.Location = New System.Drawing.Point(519, 48)
        Me.btnRekomendasiSI.Name = "btnRekomendasiSI"
        Me.btnRekomendasiSI.Size = New System.Drawing.Size(55, 46)
        Me.btnRekomendasiSI.TabIndex = 181
        Me.btnRekomendasiSI.Text = "..."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(1163, 60)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 29)
        Me.Label2.TabIndex = 180
        Me.Label2.Text = "Salesman"
        '
        'LPSalesman
        '
        Me.LPSalesman.Location = New System.Drawing.Point(1316, 53)
        Me.LPSalesman.Name = "LPSalesman"
        Me.LPSalesman.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LPSalesman.Size = New System.Drawing.Size(300, 40)
        Me.LPSalesman.TabIndex = 179
        '
        'txtketerangan
        '
        Me.txtketerangan.Location = New System.Drawing.Point(797, 159)
        Me.txtketerangan.Name = "txtketerangan"
        Me.txtketerangan.Size = New System.Drawing.Size(818, 113)
        Me.txtketerangan.TabIndex = 178
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(639, 161)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(135, 29)
        Me.Label1.TabIndex = 177
        Me.Label1.Text = "Keterangan"
        '
        'tanggalmasuk
        '
        Me.tanggalmasuk.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.tanggalmasuk.Location = New System.Drawing.Point(1316, 109)
        Me.tanggalmasuk.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.tanggalmasuk.Name = "tanggalmasuk"
        Me.tanggalmasuk.Size = New System.Drawing.Size(299, 31)
        Me.tanggalmasuk.TabIndex = 176
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(1163, 111)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(90, 29)
        Me.Label25.TabIndex = 175
        Me.Label25.Text = "Sampai"
        '
        'dtjatuhtempo
        '
        Me.dtjatuhtempo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtjatuhtempo.Location = New System.Drawing.Point(795, 109)
        Me.dtjatuhtempo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dtjatuhtempo.Name = "dtjatuhtempo"
        Me.dtjatuhtempo.Size = New System.Drawing.Size(299, 31)
        Me.dtjatuhtempo.TabIndex = 174
        '
        'dttanggal
        '
        Me.dttanggal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dttanggal.Location = New System.Drawing.Point(795, 59)
        Me.dttanggal.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dttanggal.Name = "dttanggal"
        Me.dttanggal.Size = New System.Drawing.Size(299, 31)
        Me.dttanggal.TabIndex = 173
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(639, 60)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(155, 29)
        Me.Label21.TabIndex = 171
        Me.Label21.Text = "Tanggal Nota"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(639, 112)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(151, 29)
        Me.Label22.TabIndex = 172
        Me.Label22.Text = "Jatuh Tempo"
        '
        'lblalamat
        '
        Me.lblalamat.Location = New System.Drawing.Point(149, 199)
        Me.lblalamat.Name = "lblalamat"
        Me.lblalamat.Size = New System.Drawing.Size(66, 25)
        Me.lblalamat.TabIndex = 170
        Me.lblalamat.Text = "Alamat"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(23, 60)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 29)
        Me.Label9.TabIndex = 164
        Me.Label9.Text = "Kode SJ."
        '
        'txtnoasli
        '
        Me.txtnoasli.Location = New System.Drawing.Point(149, 104)
        Me.txtnoasli.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtnoasli.Name = "txtnoasli"
        Me.txtnoasli.Size = New System.Drawing.Size(421, 31)
        Me.txtnoasli.TabIndex = 169
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(23, 152)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(114, 29)
        Me.Label10.TabIndex = 166
        Me.Label10.Text = "Customer"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(23, 104)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(49, 29)
        Me.Label23.TabIndex = 168
        Me.Label23.Text = "No."
        '
        'lblInfoKodeSi
        '
        Me.lblInfoKodeSi.Location = New System.Drawing.Point(0, 0)
        Me.lblInfoKodeSi.Name = "lblInfoKodeSi"
        Me.lblInfoKodeSi.Size = New System.Drawing.Size(0, 25)
        Me.lblInfoKodeSi.TabIndex = 182
        '
        'txtkodepo
        '
        Me.txtkodepo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtkodepo.Enabled = False
        Me.txtkodepo.Location = New System.Drawing.Point(149, 60)
        Me.txtkodepo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtkodepo.Name = "txtkodepo"
        Me.txtkodepo.Size = New System.Drawing.Size(363, 31)
        Me.txtkodepo.TabIndex = 165
        '
        'lookupsupplier
        '
        Me.lookupsupplier.Location = New System.Drawing.Point(149, 148)
        Me.lookupsupplier.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.lookupsupplier.Name = "lookupsupplier"
        Me.lookupsupplier.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupsupplier.Size = New System.Drawing.Size(421, 40)
        Me.lookupsupplier.TabIndex = 167
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.lbljumlahitem)
        Me.PanelControl1.Controls.Add(Me.LabelControl8)
        Me.PanelControl1.Controls.Add(Me.LabelControl9)
        Me.PanelControl1.Controls.Add(Me.LabelControl10)
        Me.PanelControl1.Controls.Add(Me.btndppembelian)
        Me.PanelControl1.Controls.Add(Me.LabelControl7)
        Me.PanelControl1.Controls.Add(Me.LabelControl6)
        Me.PanelControl1.Controls.Add(Me.LabelControl5)
        Me.PanelControl1.Controls.Add(Me.LabelControl4)
        Me.PanelControl1.Controls.Add(Me.txtbiayalain)
        Me.PanelControl1.Controls.Add(Me.txtpajak)
        Me.PanelControl1.Controls.Add(Me.txtpotongan)
        Me.PanelControl1.Controls.Add(Me.txtsisa)
        Me.PanelControl1.Controls.Add(Me.txtdppembelian)
        Me.PanelControl1.Controls.Add(Me.txttotalakhir)
        Me.PanelControl1.Controls.Add(Me.txtsubtotal)
        Me.PanelControl1.Controls.Add(Me.SimpleButton4)
        Me.PanelControl1.Controls.Add(Me.SimpleButton3)
        Me.PanelControl1.Controls.Add(Me.SimpleButton2)
        Me.PanelControl1.Controls.Add(Me.SimpleButton1)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControl1.Location = New System.Drawing.Point(0, 780)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(1622, 219)
        Me.PanelControl1.TabIndex = 2
        '
        'lbljumlahitem
        '
        Me.lbljumlahitem.Location = New System.Drawing.Point(32, 23)
        Me.lbljumlahitem.Name = "lbljumlahitem"
        Me.lbljumlahitem.Size = New System.Drawing.Size(145, 25)
        Me.lbljumlahitem.TabIndex = 19
        Me.lbljumlahitem.Text = "Jumlah Item : 0"
        '
        'LabelControl8
        '
        Me.LabelControl8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl8.Location = New System.Drawing.Point(657, 115)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(101, 25)
        Me.LabelControl8.TabIndex = 18
        Me.LabelControl8.Text = "Biaya Lain"
        '
        'LabelControl9
        '
        Me.LabelControl9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl9.Location = New System.Drawing.Point(657, 69)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(54, 25)
        Me.LabelControl9.TabIndex = 17
        Me.LabelControl9.Text = "Pajak"
        '
        'LabelControl10
        '
        Me.LabelControl10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl10.Location = New System.Drawing.Point(657, 23)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(92, 25)
        Me.LabelControl10.TabIndex = 16
        Me.LabelControl10.Text = "Potongan"
        '
        'btndppembelian
        '
        Me.btndppembelian.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btndppembelian.Location = New System.Drawing.Point(1564, 102)
        Me.btndppembelian.Name = "btndppembelian"
        Me.btndppembelian.Size = New System.Drawing.Size(51, 46)
        Me.btndppembelian.TabIndex = 15
        Me.btndppembelian.Text = "..."
        '
        'LabelControl7
        '
        Me.LabelControl7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl7.Location = New System.Drawing.Point(1113, 161)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(42, 25)
        Me.LabelControl7.TabIndex = 14
        Me.LabelControl7.Text = "Sisa"
        '
        'LabelControl6
        '
        Me.LabelControl6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl6.Location = New System.Drawing.Point(1113, 115)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(136, 25)
        Me.LabelControl6.TabIndex = 13
        Me.LabelControl6.Text = "DP Pembelian"
        '
        'LabelControl5
        '
        Me.LabelControl5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl5.Location = New System.Drawing.Point(1113, 69)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(103, 25)
        Me.LabelControl5.TabIndex = 12
        Me.LabelControl5.Text = "Total Akhir"
        '
        'LabelControl4
        '
        Me.LabelControl4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl4.Location = New System.Drawing.Point(1113, 23)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(92, 25)
        Me.LabelControl4.TabIndex = 11
        Me.LabelControl4.Text = "Sub Total"
        '
        'txtbiayalain
        '
        Me.txtbiayalain.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtbiayalain.EditValue = "0"
        Me.txtbiayalain.Location = New System.Drawing.Point(797, 108)
        Me.txtbiayalain.Name = "txtbiayalain"
        Me.txtbiayalain.Properties.Appearance.Options.UseTextOptions = True
        Me.txtbiayalain.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtbiayalain.Size = New System.Drawing.Size(299, 40)
        Me.txtbiayalain.TabIndex = 10
        '
        'txtpajak
        '
        Me.txtpajak.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtpajak.EditValue = "0"
        Me.txtpajak.Enabled = False
        Me.txtpajak.Location = New System.Drawing.Point(797, 62)
        Me.txtpajak.Name = "txtpajak"
        Me.txtpajak.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtpajak.Properties.Appearance.Options.UseBackColor = True
        Me.txtpajak.Properties.Appearance.Options.UseTextOptions = True
        Me.txtpajak.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtpajak.Size = New System.Drawing.Size(299, 40)
        Me.txtpajak.TabIndex = 9
        '
        'txtpotongan
        '
        Me.txtpotongan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtpotongan.EditValue = "0"
        Me.txtpotongan.Location = New System.Drawing.Point(797, 16)
        Me.txtpotongan.Name = "txtpotongan"
        Me.txtpotongan.Properties.Appearance.Options.UseTextOptions = True
        Me.txtpotongan.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtpotongan.Size = New System.Drawing.Size(299, 40)
        Me.txtpotongan.TabIndex = 8
        '
        'txtsisa
        '
        Me.txtsisa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsisa.EditValue = "0"
        Me.txtsisa.Enabled = False
        Me.txtsisa.Location = New System.Drawing.Point(1259, 154)
        Me.txtsisa.Name = "txtsisa"
        Me.txtsisa.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtsisa.Properties.Appearance.Options.UseBackColor = True
        Me.txtsisa.Properties.Appearance.Options.UseTextOptions = True
        Me.txtsisa.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtsisa.Size = New System.Drawing.Size(299, 40)
        Me.txtsisa.TabIndex = 7
        '
        'txtdppembelian
        '
        Me.txtdppembelian.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtdppembelian.EditValue = "0"
        Me.txtdppembelian.Enabled = False
        Me.txtdppembelian.Location = New System.Drawing.Point(1259, 108)
        Me.txtdppembelian.Name = "txtdppembelian"
        Me.txtdppembelian.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtdppembelian.Properties.Appearance.Options.UseBackColor = True
        Me.txtdppembelian.Properties.Appearance.Options.UseTextOptions = True
        Me.txtdppembelian.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtdppembelian.Size = New System.Drawing.Size(299, 40)
        Me.txtdppembelian.TabIndex = 6
        '
        'txttotalakhir
        '
        Me.txttotalakhir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txttotalakhir.EditValue = "0"
        Me.txttotalakhir.Enabled = False
        Me.txttotalakhir.Location = New System.Drawing.Point(1259, 62)
        Me.txttotalakhir.Name = "txttotalakhir"
        Me.txttotalakhir.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txttotalakhir.Properties.Appearance.Options.UseBackColor = True
        Me.txttotalakhir.Properties.Appearance.Options.UseTextOptions = True
        Me.txttotalakhir.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txttotalakhir.Size = New System.Drawing.Size(299, 40)
        Me.txttotalakhir.TabIndex = 5
        '
        'txtsubtotal
        '
        Me.txtsubtotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtsubtotal.EditValue = "0"
        Me.txtsubtotal.Enabled = False
        Me.txtsubtotal.Location = New System.Drawing.Point(1259, 16)
        Me.txtsubtotal.Name = "txtsubtotal"
        Me.txtsubtotal.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtsubtotal.Properties.Appearance.Options.UseBackColor = True
        Me.txtsubtotal.Properties.Appearance.Options.UseTextOptions = True
        Me.txtsubtotal.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtsubtotal.Size = New System.Drawing.Size(299, 40)
        Me.txtsubtotal.TabIndex = 4
        '
        'SimpleButton4
        '
        Me.SimpleButton4.ImageOptions.SvgImage = My.Resources.Resources.clearheaderandfooter1
        Me.SimpleButton4.Location = New System.Drawing.Point(619, 150)
        Me.SimpleButton4.Name = "SimpleButton4"
        Me.SimpleButton4.Size = New System.Drawing.Size(197, 57)
        Me.SimpleButton4.TabIndex = 3
        Me.SimpleButton4.Text = "KELUAR"
        '
        'SimpleButton3
        '
        Me.SimpleButton3.ImageOptions.SvgImage = My.Resources.Resources.print
        Me.SimpleButton3.Location = New System.Drawing.Point(418, 150)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(197, 57)
        Me.SimpleButton3.TabIndex = 2
        Me.SimpleButton3.Text = "CETAK"
        '
        'SimpleButton2
        '
        Me.SimpleButton2.ImageOptions.SvgImage = My.Resources.Resources.trackingchanges_accept
        Me.SimpleButton2.Location = New System.Drawing.Point(215, 150)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(197, 57)
        Me.SimpleButton2.TabIndex = 1
        Me.SimpleButton2.Text = "Cek Jurnal"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.ImageOptions.SvgImage = My.Resources.Resources.save5
        Me.SimpleButton1.Location = New System.Drawing.Point(12, 150)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(197, 57)
        Me.SimpleButton1.TabIndex = 0
        Me.SimpleButton1.Text = "SIMPAN"
        '
        'PanelControl2
        '
        Me.PanelControl2.Controls.Add(Me.GridControl1)
        Me.PanelControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl2.Location = New System.Drawing.Point(0, 278)
        Me.PanelControl2.Name = "PanelControl2"
        Me.PanelControl2.Size = New System.Drawing.Size(1622, 502)
        Me.PanelControl2.TabIndex = 3
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.SIDETAILBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Location = New System.Drawing.Point(3, 3)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemButtonEdit1, Me.RepositoryItemButtonEdit2, Me.RepositoryItemButtonEdit3})
        Me.GridControl1.Size = New System.Drawing.Size(1616, 496)
        Me.GridControl1.TabIndex = 7
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'SIDETAILBindingSource
        '
        Me.SIDETAILBindingSource.DataMember = "SIDETAIL"
        Me.SIDETAILBindingSource.DataSource = Me.PenjualanDataSet
        '
        'PenjualanDataSet
        '
        Me.PenjualanDataSet.DataSetName = "PenjualanDataSet"
        Me.PenjualanDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.CLBarcode, Me.CLNamaBarang, Me.CLQty, Me.CLSatuan, Me.CLHargaSatuan, Me.CLDisk1, Me.CLDisk2, Me.CLDisk3, Me.CLPotongan, Me.CLHargaTotal, Me.CLHapus, Me.CLKonversi, Me.CLPPN, Me.CLPajakDetail, Me.CLKodeAkunPersediaan, Me.CLKodeAkunHPP, Me.CLKodeAkunPenjualan, Me.CLLokasi})
        Me.GridView1.DetailHeight = 459
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridView1.OptionsEditForm.PopupEditFormWidth = 1067
        Me.GridView1.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'CLBarcode
        '
        Me.CLBarcode.Caption = "Barcode"
        Me.CLBarcode.FieldName = "Barcode"
        Me.CLBarcode.MinWidth = 40
        Me.CLBarcode.Name = "CLBarcode"
        Me.CLBarcode.Visible = True
        Me.CLBarcode.VisibleIndex = 0
        Me.CLBarcode.Width = 109
        '
        'CLNamaBarang
        '
        Me.CLNamaBarang.Caption = "NamaBarang"
        Me.CLNamaBarang.FieldName = "KodeBarang"
        Me.CLNamaBarang.MinWidth = 40
        Me.CLNamaBarang.Name = "CLNamaBarang"
        Me.CLNamaBarang.Visible = True
        Me.CLNamaBarang.VisibleIndex = 1
        Me.CLNamaBarang.Width = 441
        '
        'CLQty
        '
        Me.CLQty.AppearanceHeader.Options.UseTextOptions = True
        Me.CLQty.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CLQty.Caption = "Qty"
        Me.CLQty.FieldName = "Qty"
        Me.CLQty.MinWidth = 40
        Me.CLQty.Name = "CLQty"
        Me.CLQty.Visible = True
        Me.CLQty.VisibleIndex = 2
        Me.CLQty.Width = 100
        '
        'CLSatuan
        '
        Me.CLSatuan.AppearanceHeader.Options.UseTextOptions = True
        Me.CLSatuan.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CLSatuan.Caption = "Satuan"
        Me.CLSatuan.FieldName = "Satuan"
        Me.CLSatuan.MinWidth = 40
        Me.CLSatuan.Name = "CLSatuan"
        Me.CLSatuan.Visible = True
        Me.CLSatuan.VisibleIndex = 3
        Me.CLSatuan.Width = 120
        '
        'CLHargaSatuan
        '
        Me.CLHargaSatuan.AppearanceHeader.Options.UseTextOptions = True
        Me.CLHargaSatuan.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.CLHargaSatuan.Caption = "HargaSatuan"
        Me.CLHargaSatuan.DisplayFormat.FormatString = "N2"
        Me.CLHargaSatuan.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.CLHargaSatuan.FieldName = "HargaSatuan"
        Me.CLHargaSatuan.MinWidth = 40
        Me.CLHargaSatuan.Name = "CLHargaSatuan"
        Me.CLHargaSatuan.Visible = True
        Me.CLHargaSatuan.VisibleIndex = 4
        Me.CLHargaSatuan.Width = 173
        '
        'CLDisk1
        '
        Me.CLDisk1.AppearanceCell.Options.UseTextOptions = True
        Me.CLDisk1.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CLDisk1.AppearanceHeader.Options.UseTextOptions = True
        Me.CLDisk1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CLDisk1.Caption = "Disk1"
        Me.CLDisk1.FieldName = "Disk1"
        Me.CLDisk1.MinWidth = 40
        Me.CLDisk1.Name = "CLDisk1"
        Me.CLDisk1.Visible = True
        Me.CLDisk1.VisibleIndex = 5
        Me.CLDisk1.Width = 84
        '
        'CLDisk2
        '
        Me.CLDisk2.AppearanceCell.Options.UseTextOptions = True
        Me.CLDisk2.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CLDisk2.AppearanceHeader.Options.UseTextOptions = True
        Me.CLDisk2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CLDisk2.Caption = "Disk2"
        Me.CLDisk2.FieldName = "Disk2"
        Me.CLDisk2.MinWidth = 40
        Me.CLDisk2.Name = "CLDisk2"
        Me.CLDisk2.Visible = True
        Me.CLDisk2.VisibleIndex = 6
        Me.CLDisk2.Width = 81
        '
        'CLDisk3
        '
        Me.CLDisk3.AppearanceCell.Options.UseTextOptions = True
        Me.CLDisk3.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CLDisk3.AppearanceHeader.Options.UseTextOptions = True
        Me.CLDisk3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CLDisk3.Caption = "Disk3"
        Me.CLDisk3.FieldName = "Disk3"
        Me.CLDisk3.MinWidth = 40
        Me.CLDisk3.Name = "CLDisk3"
        Me.CLDisk3.Visible = True
        Me.CLDisk3.VisibleIndex = 7
        Me.CLDisk3.Width = 89
        '
        'CLPotongan
        '
        Me.CLPotongan.AppearanceCell.Options.UseTextOptions = True
        Me.CLPotongan.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.CLPotongan.AppearanceHeader.Options.UseTextOptions = True
        Me.CLPotongan.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.CLPotongan.Caption = "Potongan"
        Me.CLPotongan.DisplayFormat.FormatString = "N2"
        Me.CLPotongan.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.CLPotongan.FieldName = "Potongan"
        Me.CLPotongan.MinWidth = 40
        Me.CLPotongan.Name = "CLPotongan"
        Me.CLPotongan.UnboundDataType = GetType(Double)
        Me.CLPotongan.Visible = True
        Me.CLPotongan.VisibleIndex = 8
        Me.CLPotongan.Width = 132
        '
        'CLHargaTotal
        '
        Me.CLHargaTotal.AppearanceHeader.Options.UseTextOptions = True
        Me.CLHargaTotal.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.CLHargaTotal.Caption = "HargaTotal"
        Me.CLHargaTotal.DisplayFormat.FormatString = "N2"
        Me.CLHargaTotal.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.CLHargaTotal.FieldName = "HargaTotal"
        Me.CLHargaTotal.MinWidth = 40
        Me.CLHargaTotal.Name = "CLHargaTotal"
        Me.CLHargaTotal.OptionsColumn.ReadOnly = True
        Me.CLHargaTotal.Visible = True
        Me.CLHargaTotal.VisibleIndex = 9
        Me.CLHargaTotal.Width = 168
        '
        'CLHapus
        '
        Me.CLHapus.AppearanceHeader.Options.UseTextOptions = True
        Me.CLHapus.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CLHapus.Caption = "Hapus"
        Me.CLHapus.ColumnEdit = Me.RepositoryItemButtonEdit3
        Me.CLHapus.MinWidth = 40
        Me.CLHapus.Name = "CLHapus"
        Me.CLHapus.Visible = True
        Me.CLHapus.VisibleIndex = 11
        Me.CLHapus.Width = 84
        '
        'RepositoryItemButtonEdit3
        '
        Me.RepositoryItemButtonEdit3.AutoHeight = False
        Me.RepositoryItemButtonEdit3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.RepositoryItemButtonEdit3.Name = "RepositoryItemButtonEdit3"
        Me.RepositoryItemButtonEdit3.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'CLKonversi
        '
        Me.CLKonversi.Caption = "Konversi"
        Me.CLKonversi.FieldName = "Konversi"
        Me.CLKonversi.MinWidth = 40
        Me.CLKonversi.Name = "CLKonversi"
        Me.CLKonversi.Width = 149
        '
        'CLPPN
        '
        Me.CLPPN.Caption = "PPN"
        Me.CLPPN.FieldName = "PPN"
        Me.CLPPN.MinWidth = 40
        Me.CLPPN.Name = "CLPPN"
        Me.CLPPN.Width = 149
        '
        'CLPajakDetail
        '
        Me.CLPajakDetail.Caption = "PajakDetail"
        Me.CLPajakDetail.FieldName = "PajakDetail"
        Me.CLPajakDetail.MinWidth = 40
        Me.CLPajakDetail.Name = "CLPajakDetail"
        Me.CLPajakDetail.Width = 149
        '
        'CLKodeAkunPersediaan
        '
        Me.CLKodeAkunPersediaan.Caption = "KodeAkunPersediaan"
        Me.CLKodeAkunPersediaan.FieldName = "KodeAkunPersediaan"
        Me.CLKodeAkunPersediaan.MinWidth = 40
        Me.CLKodeAkunPersediaan.Name = "CLKodeAkunPersediaan"
        Me.CLKodeAkunPersediaan.Width = 149
        '
        'CLKodeAkunHPP
        '
        Me.CLKodeAkunHPP.Caption = "KodeAkunHPP"
        Me.CLKodeAkunHPP.FieldName = "KodeAkunHPP"
        Me.CLKodeAkunHPP.MinWidth = 40
        Me.CLKodeAkunHPP.Name = "CLKodeAkunHPP"
        Me.CLKodeAkunHPP.Width = 149
        '
        'CLKodeAkunPenjualan
        '
        Me.CLKodeAkunPenjualan.Caption = "KodeAkunPenjualan"
        Me.CLKodeAkunPenjualan.FieldName = "KodeAkunPenjualan"
        Me.CLKodeAkunPenjualan.MinWidth = 40
        Me.CLKodeAkunPenjualan.Name = "CLKodeAkunPenjualan"
        Me.CLKodeAkunPenjualan.Width = 149
        '
        'CLLokasi
        '
        Me.CLLokasi.Caption = "Lokasi"
        Me.CLLokasi.FieldName = "Lokasi"
        Me.CLLokasi.MinWidth = 40
        Me.CLLokasi.Name = "CLLokasi"
        Me.CLLokasi.UnboundDataType = GetType(String)
        Me.CLLokasi.Visible = True
        Me.CLLokasi.VisibleIndex = 10
        Me.CLLokasi.Width = 180
        '
        'RepositoryItemButtonEdit1
        '
        Me.RepositoryItemButtonEdit1.AutoHeight = False
        Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Ellipsis)})
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        '
        'RepositoryItemButtonEdit2
        '
        Me.RepositoryItemButtonEdit2.AutoHeight = False
        Me.RepositoryItemButtonEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemButtonEdit2.Name = "RepositoryItemButtonEdit2"
        '
        'FPenjualanEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(2048, 999)
        Me.Controls.Add(Me.PanelControl2)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.GroupControl1)
        Me.Controls.Add(Me.SidePanel1)
        Me.Name = "FPenjualanEdit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Penjualan Edit"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.SidePanel1.ResumeLayout(False)
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        CType(Me.GridControl2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupInfoBarang, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupInfoBarang.ResumeLayout(False)
        Me.GroupInfoBarang.PerformLayout()
        CType(Me.GroupInfoSupplier, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupInfoSupplier.ResumeLayout(False)
        CType(Me.GridInfoSupplier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ViewInfoSupplier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.LPSalesman.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtketerangan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupsupplier.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.txtbiayalain.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtpajak.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtpotongan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtsisa.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtdppembelian.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txttotalakhir.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtsubtotal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl2.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SIDETAILBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PenjualanDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
