<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEDITOPNAME
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEDITOPNAME))
        Me.Button1 = New DevExpress.XtraEditors.SimpleButton()
        Me.Button2 = New DevExpress.XtraEditors.SimpleButton()
        Me.Button3 = New DevExpress.XtraEditors.SimpleButton()
        Me.Button4 = New DevExpress.XtraEditors.SimpleButton()
        Me.GroupControlTitle = New DevExpress.XtraEditors.GroupControl()
        Me.txtkodepo = New DevExpress.XtraEditors.TextEdit()
        Me.Label9 = New DevExpress.XtraEditors.LabelControl()
        Me.txtketerangan = New DevExpress.XtraEditors.MemoEdit()
        Me.ComboBox1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label5 = New DevExpress.XtraEditors.LabelControl()
        Me.Label21 = New DevExpress.XtraEditors.LabelControl()
        Me.LookUpEdit1 = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label10 = New DevExpress.XtraEditors.LabelControl()
        Me.Label6 = New DevExpress.XtraEditors.LabelControl()
        Me.dttanggal = New System.Windows.Forms.DateTimePicker()
        Me.Label20 = New DevExpress.XtraEditors.LabelControl()
        Me.lblitem = New DevExpress.XtraEditors.LabelControl()
        Me.txtnmbarang = New DevExpress.XtraEditors.TextEdit()
        Me.txtqty = New DevExpress.XtraEditors.TextEdit()
        Me.cbosatuan = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.txtharga = New DevExpress.XtraEditors.TextEdit()
        Me.txttotal = New DevExpress.XtraEditors.TextEdit()
        Me.lookuplokasi = New DevExpress.XtraEditors.LookUpEdit()
        Me.ProgressBar1 = New DevExpress.XtraEditors.ProgressBarControl()
        Me.lblstatus = New DevExpress.XtraEditors.LabelControl()
        Me.Panel5 = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.txttotalakhir = New DevExpress.XtraEditors.TextEdit()
        Me.Panel6 = New DevExpress.XtraEditors.PanelControl()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.CLBarcode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLNamaBarang = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLQty = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLSatuan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLHargaSatuan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLHargaTotal = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLLokasi = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLHapus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemButtonEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.CLKodeAkunPersediaan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLKonversi = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLID = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ButtonTemplate = New DevExpress.XtraEditors.SimpleButton()
        Me.ButtonImport = New DevExpress.XtraEditors.SimpleButton()
        CType(Me.GroupControlTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControlTitle.SuspendLayout()
        CType(Me.txtkodepo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtketerangan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBox1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtnmbarang.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtqty.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cbosatuan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtharga.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txttotal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookuplokasi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProgressBar1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Panel5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.txttotalakhir.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Panel6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.ImageOptions.SvgImage = My.Resources.Resources.save5
        Me.Button1.Location = New System.Drawing.Point(29, 124)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(171, 70)
        Me.Button1.TabIndex = 172
        Me.Button1.Text = "SIMPAN"
        '
        'Button2
        '
        Me.Button2.ImageOptions.SvgImage = My.Resources.Resources.clearheaderandfooter1
        Me.Button2.Location = New System.Drawing.Point(564, 124)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(171, 70)
        Me.Button2.TabIndex = 173
        Me.Button2.Text = "KELUAR"
        '
        'Button3
        '
        Me.Button3.ImageOptions.SvgImage = My.Resources.Resources.trackingchanges_accept
        Me.Button3.Location = New System.Drawing.Point(206, 124)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(179, 70)
        Me.Button3.TabIndex = 174
        Me.Button3.Text = "JURNAL"
        '
        'Button4
        '
        Me.Button4.ImageOptions.SvgImage = My.Resources.Resources.print
        Me.Button4.Location = New System.Drawing.Point(391, 124)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(167, 70)
        Me.Button4.TabIndex = 175
        Me.Button4.Text = "CETAK"
        '
        'GroupControlTitle
        '
        Me.GroupControlTitle.Controls.Add(Me.ButtonTemplate)
        Me.GroupControlTitle.Controls.Add(Me.ButtonImport)
        Me.GroupControlTitle.Controls.Add(Me.txtkodepo)
        Me.GroupControlTitle.Controls.Add(Me.Label9)
        Me.GroupControlTitle.Controls.Add(Me.txtketerangan)
        Me.GroupControlTitle.Controls.Add(Me.ComboBox1)
        Me.GroupControlTitle.Controls.Add(Me.Label5)
        Me.GroupControlTitle.Controls.Add(Me.Label21)
        Me.GroupControlTitle.Controls.Add(Me.LookUpEdit1)
        Me.GroupControlTitle.Controls.Add(Me.Label10)
        Me.GroupControlTitle.Controls.Add(Me.Label6)
        Me.GroupControlTitle.Controls.Add(Me.dttanggal)
        Me.GroupControlTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupControlTitle.Location = New System.Drawing.Point(0, 0)
        Me.GroupControlTitle.Name = "GroupControlTitle"
        Me.GroupControlTitle.Size = New System.Drawing.Size(2328, 288)
        Me.GroupControlTitle.TabIndex = 153
        Me.GroupControlTitle.Text = "OPNAME"
        '
        'txtkodepo
        '
        Me.txtkodepo.Location = New System.Drawing.Point(180, 44)
        Me.txtkodepo.Name = "txtkodepo"
        Me.txtkodepo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtkodepo.Properties.Appearance.Options.UseBackColor = True
        Me.txtkodepo.Size = New System.Drawing.Size(392, 40)
        Me.txtkodepo.TabIndex = 86
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(29, 49)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(69, 25)
        Me.Label9.TabIndex = 85
        Me.Label9.Text = "No. OP"
        '
        'txtketerangan
        '
        Me.txtketerangan.Location = New System.Drawing.Point(662, 88)
        Me.txtketerangan.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.txtketerangan.Name = "txtketerangan"
        Me.txtketerangan.Size = New System.Drawing.Size(743, 133)
        Me.txtketerangan.TabIndex = 92
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(180, 137)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBox1.Properties.Items.AddRange(New Object() {"TAMBAH STOCK", "KURANG STOCK"})
        Me.ComboBox1.Size = New System.Drawing.Size(392, 40)
        Me.ComboBox1.TabIndex = 94
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(657, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(111, 25)
        Me.Label5.TabIndex = 91
        Me.Label5.Text = "Keterangan"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(29, 100)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(78, 25)
        Me.Label21.TabIndex = 87
        Me.Label21.Text = "Tanggal"
        '
        'LookUpEdit1
        '
        Me.LookUpEdit1.Location = New System.Drawing.Point(180, 187)
        Me.LookUpEdit1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.LookUpEdit1.Name = "LookUpEdit1"
        Me.LookUpEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEdit1.Size = New System.Drawing.Size(394, 40)
        Me.LookUpEdit1.TabIndex = 90
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(29, 194)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(49, 25)
        Me.Label10.TabIndex = 89
        Me.Label10.Text = "Akun"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(29, 144)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 25)
        Me.Label6.TabIndex = 93
        Me.Label6.Text = "Stock"
        '
        'dttanggal
        '
        Me.dttanggal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dttanggal.Location = New System.Drawing.Point(180, 94)
        Me.dttanggal.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.dttanggal.Name = "dttanggal"
        Me.dttanggal.Size = New System.Drawing.Size(392, 31)
        Me.dttanggal.TabIndex = 88
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(746, 20)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(124, 25)
        Me.Label20.TabIndex = 186
        Me.Label20.Text = "Banyak item:"
        '
        'lblitem
        '
        Me.lblitem.Location = New System.Drawing.Point(936, 20)
        Me.lblitem.Name = "lblitem"
        Me.lblitem.Size = New System.Drawing.Size(12, 25)
        Me.lblitem.TabIndex = 178
        Me.lblitem.Text = "0"
        '
        'txtnmbarang
        '
        Me.txtnmbarang.Location = New System.Drawing.Point(0, 0)
        Me.txtnmbarang.Name = "txtnmbarang"
        Me.txtnmbarang.Size = New System.Drawing.Size(100, 31)
        Me.txtnmbarang.TabIndex = 0
        '
        'txtqty
        '
        Me.txtqty.Location = New System.Drawing.Point(0, 0)
        Me.txtqty.Name = "txtqty"
        Me.txtqty.Size = New System.Drawing.Size(100, 31)
        Me.txtqty.TabIndex = 0
        '
        'cbosatuan
        '
        Me.cbosatuan.Location = New System.Drawing.Point(0, 0)
        Me.cbosatuan.Name = "cbosatuan"
        Me.cbosatuan.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cbosatuan.Size = New System.Drawing.Size(121, 33)
        Me.cbosatuan.TabIndex = 0
        '
        'txtharga
        '
        Me.txtharga.Location = New System.Drawing.Point(0, 0)
        Me.txtharga.Name = "txtharga"
        Me.txtharga.Size = New System.Drawing.Size(100, 31)
        Me.txtharga.TabIndex = 0
        '
        'txttotal
        '
        Me.txttotal.Location = New System.Drawing.Point(0, 0)
        Me.txttotal.Name = "txttotal"
        Me.txttotal.Size = New System.Drawing.Size(100, 31)
        Me.txttotal.TabIndex = 0
        '
        'lookuplokasi
        '
        Me.lookuplokasi.Location = New System.Drawing.Point(0, 0)
        Me.lookuplokasi.Name = "lookuplokasi"
        Me.lookuplokasi.Size = New System.Drawing.Size(200, 40)
        Me.lookuplokasi.TabIndex = 0
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(0, 0)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(100, 23)
        Me.ProgressBar1.TabIndex = 0
        '
        'lblstatus
        '
        Me.lblstatus.Location = New System.Drawing.Point(0, 0)
        Me.lblstatus.Name = "lblstatus"
        Me.lblstatus.Size = New System.Drawing.Size(0, 25)
        Me.lblstatus.TabIndex = 0
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.Panel5.Controls.Add(Me.LabelControl5)
        Me.Panel5.Controls.Add(Me.txttotalakhir)
        Me.Panel5.Controls.Add(Me.Button2)
        Me.Panel5.Controls.Add(Me.Button4)
        Me.Panel5.Controls.Add(Me.Button3)
        Me.Panel5.Controls.Add(Me.Button1)
        Me.Panel5.Controls.Add(Me.Label20)
        Me.Panel5.Controls.Add(Me.lblitem)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 921)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(5)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(2328, 206)
        Me.Panel5.TabIndex = 189
        '
        'LabelControl5
        '
        Me.LabelControl5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl5.Location = New System.Drawing.Point(1824, 32)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(103, 25)
        Me.LabelControl5.TabIndex = 188
        Me.LabelControl5.Text = "Total Akhir"
        '
        'txttotalakhir
        '
        Me.txttotalakhir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txttotalakhir.EditValue = "0"
        Me.txttotalakhir.Enabled = False
        Me.txttotalakhir.Location = New System.Drawing.Point(1970, 25)
        Me.txttotalakhir.Name = "txttotalakhir"
        Me.txttotalakhir.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txttotalakhir.Properties.Appearance.Options.UseBackColor = True
        Me.txttotalakhir.Properties.Appearance.Options.UseTextOptions = True
        Me.txttotalakhir.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txttotalakhir.Size = New System.Drawing.Size(299, 40)
        Me.txttotalakhir.TabIndex = 187
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.GridControl1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 288)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(5)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(2328, 633)
        Me.Panel6.TabIndex = 190
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.GridControl1.Location = New System.Drawing.Point(3, 3)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(5)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemButtonEdit3})
        Me.GridControl1.Size = New System.Drawing.Size(2322, 627)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.UseEmbeddedNavigator = True
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.CLBarcode, Me.CLNamaBarang, Me.CLQty, Me.CLSatuan, Me.CLHargaSatuan, Me.CLHargaTotal, Me.CLLokasi, Me.CLHapus, Me.CLKodeAkunPersediaan, Me.CLKonversi, Me.CLID})
        Me.GridView1.DetailHeight = 547
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsEditForm.PopupEditFormWidth = 1371
        Me.GridView1.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'CLBarcode
        '
        Me.CLBarcode.Caption = "Barcode"
        Me.CLBarcode.FieldName = "kodebarang"
        Me.CLBarcode.MinWidth = 40
        Me.CLBarcode.Name = "CLBarcode"
        Me.CLBarcode.Visible = True
        Me.CLBarcode.VisibleIndex = 0
        Me.CLBarcode.Width = 109
        '
        'CLNamaBarang
        '
        Me.CLNamaBarang.Caption = "NamaBarang"
        Me.CLNamaBarang.FieldName = "namabarang"
        Me.CLNamaBarang.MinWidth = 40
        Me.CLNamaBarang.Name = "CLNamaBarang"
        Me.CLNamaBarang.OptionsColumn.AllowEdit = False
        Me.CLNamaBarang.Visible = True
        Me.CLNamaBarang.VisibleIndex = 1
        Me.CLNamaBarang.Width = 441
        '
        'CLQty
        '
        Me.CLQty.AppearanceHeader.Options.UseTextOptions = True
        Me.CLQty.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CLQty.Caption = "Qty"
        Me.CLQty.DisplayFormat.FormatString = "N2"
        Me.CLQty.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.CLQty.FieldName = "qty"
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
        Me.CLSatuan.FieldName = "satuan"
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
        Me.CLHargaSatuan.FieldName = "harga"
        Me.CLHargaSatuan.MinWidth = 40
        Me.CLHargaSatuan.Name = "CLHargaSatuan"
        Me.CLHargaSatuan.Visible = True
        Me.CLHargaSatuan.VisibleIndex = 4
        Me.CLHargaSatuan.Width = 173
        '
        'CLHargaTotal
        '
        Me.CLHargaTotal.AppearanceHeader.Options.UseTextOptions = True
        Me.CLHargaTotal.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.CLHargaTotal.Caption = "HargaTotal"
        Me.CLHargaTotal.DisplayFormat.FormatString = "N2"
        Me.CLHargaTotal.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.CLHargaTotal.FieldName = "totalharga"
        Me.CLHargaTotal.MinWidth = 40
        Me.CLHargaTotal.Name = "CLHargaTotal"
        Me.CLHargaTotal.OptionsColumn.AllowEdit = False
        Me.CLHargaTotal.Visible = True
        Me.CLHargaTotal.VisibleIndex = 5
        Me.CLHargaTotal.Width = 168
        '
        'CLLokasi
        '
        Me.CLLokasi.Caption = "Lokasi"
        Me.CLLokasi.FieldName = "kodelokasi"
        Me.CLLokasi.MinWidth = 40
        Me.CLLokasi.Name = "CLLokasi"
        Me.CLLokasi.Visible = True
        Me.CLLokasi.VisibleIndex = 6
        Me.CLLokasi.Width = 120
        '
        'CLHapus
        '
        Me.CLHapus.AppearanceHeader.Options.UseTextOptions = True
        Me.CLHapus.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CLHapus.Caption = "Hapus"
        Me.CLHapus.ColumnEdit = Me.RepositoryItemButtonEdit3
        Me.CLHapus.FieldName = "hapus"
        Me.CLHapus.MinWidth = 40
        Me.CLHapus.Name = "CLHapus"
        Me.CLHapus.Visible = True
        Me.CLHapus.VisibleIndex = 7
        Me.CLHapus.Width = 84
        '
        'RepositoryItemButtonEdit3
        '
        Me.RepositoryItemButtonEdit3.AutoHeight = False
        Me.RepositoryItemButtonEdit3.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Glyph)})
        Me.RepositoryItemButtonEdit3.Name = "RepositoryItemButtonEdit3"
        Me.RepositoryItemButtonEdit3.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'CLKodeAkunPersediaan
        '
        Me.CLKodeAkunPersediaan.Caption = "KodeAkunPersediaan"
        Me.CLKodeAkunPersediaan.FieldName = "kodeakun"
        Me.CLKodeAkunPersediaan.MinWidth = 40
        Me.CLKodeAkunPersediaan.Name = "CLKodeAkunPersediaan"
        Me.CLKodeAkunPersediaan.Width = 120
        '
        'CLKonversi
        '
        Me.CLKonversi.Caption = "Konversi"
        Me.CLKonversi.FieldName = "konversi"
        Me.CLKonversi.MinWidth = 40
        Me.CLKonversi.Name = "CLKonversi"
        Me.CLKonversi.Width = 120
        '
        'CLID
        '
        Me.CLID.Caption = "ID"
        Me.CLID.FieldName = "id"
        Me.CLID.MinWidth = 40
        Me.CLID.Name = "CLID"
        Me.CLID.Width = 120
        '
        'ButtonTemplate
        '
        Me.ButtonTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonTemplate.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonTemplate.Appearance.Options.UseFont = True
        Me.ButtonTemplate.Location = New System.Drawing.Point(922, 229)
        Me.ButtonTemplate.Name = "ButtonTemplate"
        Me.ButtonTemplate.Size = New System.Drawing.Size(230, 43)
        Me.ButtonTemplate.TabIndex = 95
        Me.ButtonTemplate.Text = "TEMPLATE"
        '
        'ButtonImport
        '
        Me.ButtonImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonImport.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonImport.Appearance.Options.UseFont = True
        Me.ButtonImport.Location = New System.Drawing.Point(1175, 229)
        Me.ButtonImport.Name = "ButtonImport"
        Me.ButtonImport.Size = New System.Drawing.Size(230, 43)
        Me.ButtonImport.TabIndex = 96
        Me.ButtonImport.Text = "IMPORT"
        '
        'FEDITOPNAME
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(2328, 1127)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.GroupControlTitle)
        Me.IconOptions.Icon = CType(resources.GetObject("FEDITOPNAME.IconOptions.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Name = "FEDITOPNAME"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "EDIT OPNAME"
        CType(Me.GroupControlTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControlTitle.ResumeLayout(False)
        Me.GroupControlTitle.PerformLayout()
        CType(Me.txtkodepo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtketerangan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBox1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtnmbarang.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtqty.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cbosatuan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtharga.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txttotal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookuplokasi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProgressBar1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Panel5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.txttotalakhir.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Panel6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
