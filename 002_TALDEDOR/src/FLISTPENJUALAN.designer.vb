Partial Class FLISTPENJUALAN
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridFormatRule1 As DevExpress.XtraGrid.GridFormatRule = New DevExpress.XtraGrid.GridFormatRule()
        Dim IconSetFormatCondition1 As DevExpress.XtraEditors.FormatConditionRuleIconSet = New DevExpress.XtraEditors.FormatConditionRuleIconSet()
        Dim IconSet1 As DevExpress.XtraEditors.FormatConditionIconSet = New DevExpress.XtraEditors.FormatConditionIconSet()
        Dim FormatConditionIconSetIcon1 As DevExpress.XtraEditors.FormatConditionIconSetIcon = New DevExpress.XtraEditors.FormatConditionIconSetIcon()
        Dim FormatConditionIconSetIcon2 As DevExpress.XtraEditors.FormatConditionIconSetIcon = New DevExpress.XtraEditors.FormatConditionIconSetIcon()
        Dim FormatConditionIconSetIcon3 As DevExpress.XtraEditors.FormatConditionIconSetIcon = New DevExpress.XtraEditors.FormatConditionIconSetIcon()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FLISTPENJUALAN))
        Me.LamaKirim = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BarStaticItem2 = New DevExpress.XtraBars.BarStaticItem()
        Me.CBOBULAN = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemComboBox2 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.TXTTAHUN = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.btnLaporanKinerja = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem6 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem7 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem8 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem9 = New DevExpress.XtraBars.BarButtonItem()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.KodeSi = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TanggalFaktur = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TanggalJatuhTempo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NamaPelanggan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NamaSales = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Status = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Biaya = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Subtotal = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Pajak = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Total = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TanggalEdit = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.kodedivisi = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ekspedisi = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.keterangan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.kodepelanggan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Coli = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.kodeperjalanan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BarManager2 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.BRTAMBAH = New DevExpress.XtraBars.BarButtonItem()
        Me.bredit = New DevExpress.XtraBars.BarButtonItem()
        Me.brhapus = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem15 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem14 = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BarButtonItem12 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem13 = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnPerbaikiStock = New DevExpress.XtraBars.BarButtonItem()
        Me.btnNomorInvoiceTerloncat = New DevExpress.XtraBars.BarButtonItem()
        Me.btnBelumTutupBuku = New DevExpress.XtraBars.BarCheckItem()
        Me.btnFifoDeveloper = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDockControl5 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl4 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl2 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl3 = New DevExpress.XtraBars.BarDockControl()
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.BarDockControl6 = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem10 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDockControl7 = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem11 = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl1 = New DevExpress.XtraBars.BarDockControl()
        Me.BTNTAMBAH = New DevExpress.XtraBars.BarButtonItem()
        Me.BTNEDIT = New DevExpress.XtraBars.BarButtonItem()
        Me.BTNHAPUS = New DevExpress.XtraBars.BarButtonItem()
        Me.BTNEXCEL = New DevExpress.XtraBars.BarButtonItem()
        Me.BTNKELUAR = New DevExpress.XtraBars.BarButtonItem()
        Me.EDIT = New DevExpress.XtraBars.BarButtonItem()
        Me.KELUAR = New DevExpress.XtraBars.BarButtonItem()
        Me.PRINT = New DevExpress.XtraBars.BarButtonItem()
        Me.HAPUS = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.TAMBAH = New DevExpress.XtraBars.BarButtonItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CETAKULANGSALESINVOICESToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KIRIMULANGFAKTURDIGITALToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CETAKULANGSURATJALANToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CETAKSURATJALANKEGUDANGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.JUMLAHCOLIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EDITEKSPEDISIToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CETAKDUSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.RepositoryItemComboBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'LamaKirim
        '
        Me.LamaKirim.Caption = "LamaKirim"
        Me.LamaKirim.FieldName = "LamaKirim"
        Me.LamaKirim.MinWidth = 40
        Me.LamaKirim.Name = "LamaKirim"
        Me.LamaKirim.Visible = True
        Me.LamaKirim.VisibleIndex = 17
        Me.LamaKirim.Width = 149
        '
        'BarStaticItem2
        '
        Me.BarStaticItem2.Caption = "TAHUN:"
        Me.BarStaticItem2.Id = 7
        Me.BarStaticItem2.Name = "BarStaticItem2"
        '
        'CBOBULAN
        '
        Me.CBOBULAN.Caption = "BarEditItem3"
        Me.CBOBULAN.Edit = Me.RepositoryItemComboBox2
        Me.CBOBULAN.Id = 9
        Me.CBOBULAN.Name = "CBOBULAN"
        '
        'RepositoryItemComboBox2
        '
        Me.RepositoryItemComboBox2.AutoHeight = False
        Me.RepositoryItemComboBox2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox2.Items.AddRange(New Object() {"JAN", "FEB", "MAR", "APR", "MAY", "JUN", "JUL", "AUG", "SEP", "OCT", "NOV", "DEC"})
        Me.RepositoryItemComboBox2.Name = "RepositoryItemComboBox2"
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Caption = "BULAN:"
        Me.BarStaticItem1.Id = 5
        Me.BarStaticItem1.Name = "BarStaticItem1"
        '
        'Bar1
        '
        Me.Bar1.BarName = "Custom 3"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.CBOBULAN), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem2), New DevExpress.XtraBars.LinkPersistInfo(DevExpress.XtraBars.BarLinkUserDefines.Width, Me.TXTTAHUN, "", False, True, True, 62), New DevExpress.XtraBars.LinkPersistInfo(Me.btnLaporanKinerja)})
        Me.Bar1.Text = "Custom 3"
        '
        'TXTTAHUN
        '
        Me.TXTTAHUN.Edit = Me.RepositoryItemTextEdit1
        Me.TXTTAHUN.Id = 8
        Me.TXTTAHUN.Name = "TXTTAHUN"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'btnLaporanKinerja
        '
        Me.btnLaporanKinerja.Caption = "LAPORAN KINERJA"
        Me.btnLaporanKinerja.Id = 24
        Me.btnLaporanKinerja.Name = "btnLaporanKinerja"
        Me.btnLaporanKinerja.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "EXCEL"
        Me.BarButtonItem1.Id = 3
        Me.BarButtonItem1.ImageOptions.Image = My.Resources.Resources.icons8_Google_Sheets_50
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1805, 86)
        Me.barDockControlRight.Margin = New System.Windows.Forms.Padding(4)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 746)
        '
        'BarButtonItem6
        '
        Me.BarButtonItem6.Caption = "EDIT"
        Me.BarButtonItem6.Id = 1
        Me.BarButtonItem6.Name = "BarButtonItem6"
        '
        'BarButtonItem7
        '
        Me.BarButtonItem7.Caption = "KELUAR"
        Me.BarButtonItem7.Id = 5
        Me.BarButtonItem7.Name = "BarButtonItem7"
        '
        'BarButtonItem8
        '
        Me.BarButtonItem8.Caption = "PRINT"
        Me.BarButtonItem8.Id = 4
        Me.BarButtonItem8.Name = "BarButtonItem8"
        '
        'BarButtonItem9
        '
        Me.BarButtonItem9.Caption = "HAPUS"
        Me.BarButtonItem9.Id = 2
        Me.BarButtonItem9.Name = "BarButtonItem9"
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Location = New System.Drawing.Point(0, 86)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.MenuManager = Me.BarManager2
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(1805, 746)
        Me.GridControl1.TabIndex = 32
        Me.GridControl1.UseEmbeddedNavigator = True
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.KodeSi, Me.TanggalFaktur, Me.TanggalJatuhTempo, Me.NamaPelanggan, Me.NamaSales, Me.Status, Me.Biaya, Me.Subtotal, Me.Pajak, Me.Total, Me.TanggalEdit, Me.kodedivisi, Me.ekspedisi, Me.keterangan, Me.kodepelanggan, Me.Coli, Me.kodeperjalanan, Me.LamaKirim})
        Me.GridView1.DetailHeight = 546
        GridFormatRule1.Column = Me.LamaKirim
        GridFormatRule1.Name = "LamaKirim"
        IconSet1.CategoryName = "Shapes"
        FormatConditionIconSetIcon1.PredefinedName = "TrafficLights23_3.png"
        FormatConditionIconSetIcon1.Value = New Decimal(New Integer() {6, 0, 0, 0})
        FormatConditionIconSetIcon1.ValueComparison = DevExpress.XtraEditors.FormatConditionComparisonType.GreaterOrEqual
        FormatConditionIconSetIcon2.PredefinedName = "TrafficLights23_2.png"
        FormatConditionIconSetIcon2.Value = New Decimal(New Integer() {3, 0, 0, 0})
        FormatConditionIconSetIcon2.ValueComparison = DevExpress.XtraEditors.FormatConditionComparisonType.GreaterOrEqual
        FormatConditionIconSetIcon3.PredefinedName = "TrafficLights23_1.png"
        FormatConditionIconSetIcon3.ValueComparison = DevExpress.XtraEditors.FormatConditionComparisonType.GreaterOrEqual
        IconSet1.Icons.Add(FormatConditionIconSetIcon1)
        IconSet1.Icons.Add(FormatConditionIconSetIcon2)
        IconSet1.Icons.Add(FormatConditionIconSetIcon3)
        IconSet1.Name = "TrafficLights3Unrimmed"
        IconSet1.ValueType = DevExpress.XtraEditors.FormatConditionValueType.Automatic
        IconSetFormatCondition1.IconSet = IconSet1
        GridFormatRule1.Rule = IconSetFormatCondition1
        Me.GridView1.FormatRules.Add(GridFormatRule1)
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsEditForm.PopupEditFormWidth = 1067
        Me.GridView1.OptionsView.ShowAutoFilterRow = True
        '
        'KodeSi
        '
        Me.KodeSi.Caption = "KodeSi"
        Me.KodeSi.FieldName = "kodesi"
        Me.KodeSi.MinWidth = 40
        Me.KodeSi.Name = "KodeSi"
        Me.KodeSi.Visible = True
        Me.KodeSi.VisibleIndex = 0
        Me.KodeSi.Width = 149
        '
        'TanggalFaktur
        '
        Me.TanggalFaktur.Caption = "TanggalFaktur"
        Me.TanggalFaktur.FieldName = "tanggalfaktur"
        Me.TanggalFaktur.MinWidth = 40
        Me.TanggalFaktur.Name = "TanggalFaktur"
        Me.TanggalFaktur.Visible = True
        Me.TanggalFaktur.VisibleIndex = 1
        Me.TanggalFaktur.Width = 149
        '
        'TanggalJatuhTempo
        '
        Me.TanggalJatuhTempo.Caption = "TanggalJatuhTempo"
        Me.TanggalJatuhTempo.FieldName = "tanggaljatuhtempo"
        Me.TanggalJatuhTempo.MinWidth = 40
        Me.TanggalJatuhTempo.Name = "TanggalJatuhTempo"
        Me.TanggalJatuhTempo.Visible = True
        Me.TanggalJatuhTempo.VisibleIndex = 2
        Me.TanggalJatuhTempo.Width = 149
        '
        'NamaPelanggan
        '
        Me.NamaPelanggan.Caption = "NamaPelanggan"
        Me.NamaPelanggan.FieldName = "namapelanggan"
        Me.NamaPelanggan.MinWidth = 40
        Me.NamaPelanggan.Name = "NamaPelanggan"
        Me.NamaPelanggan.Visible = True
        Me.NamaPelanggan.VisibleIndex = 3
        Me.NamaPelanggan.Width = 149
        '
        'NamaSales
        '
        Me.NamaSales.Caption = "NamaSales"
        Me.NamaSales.FieldName = "namasales"
        Me.NamaSales.MinWidth = 40
        Me.NamaSales.Name = "NamaSales"
        Me.NamaSales.Visible = True
        Me.NamaSales.VisibleIndex = 4
        Me.NamaSales.Width = 149
        '
        'Status
        '
        Me.Status.Caption = "Status"
        Me.Status.FieldName = "status"
        Me.Status.MinWidth = 40
        Me.Status.Name = "Status"
        Me.Status.Visible = True
        Me.Status.VisibleIndex = 5
        Me.Status.Width = 149
        '
        'Biaya
        '
        Me.Biaya.Caption = "Biaya"
        Me.Biaya.FieldName = "biaya"
        Me.Biaya.MinWidth = 40
        Me.Biaya.Name = "Biaya"
        Me.Biaya.Visible = True
        Me.Biaya.VisibleIndex = 6
        Me.Biaya.Width = 149
        '
        'Subtotal
        '
        Me.Subtotal.Caption = "Subtotal"
        Me.Subtotal.FieldName = "subtotal"
        Me.Subtotal.MinWidth = 40
        Me.Subtotal.Name = "Subtotal"
        Me.Subtotal.Visible = True
        Me.Subtotal.VisibleIndex = 7
        Me.Subtotal.Width = 149
        '
        'Pajak
        '
        Me.Pajak.Caption = "Pajak"
        Me.Pajak.FieldName = "pajak"
        Me.Pajak.MinWidth = 40
        Me.Pajak.Name = "Pajak"
        Me.Pajak.Visible = True
        Me.Pajak.VisibleIndex = 8
        Me.Pajak.Width = 149
        '
        'Total
        '
        Me.Total.Caption = "Total"
        Me.Total.FieldName = "total"
        Me.Total.MinWidth = 40
        Me.Total.Name = "Total"
        Me.Total.Visible = True
        Me.Total.VisibleIndex = 9
        Me.Total.Width = 149
        '
        'TanggalEdit
        '
        Me.TanggalEdit.Caption = "TanggalEdit"
        Me.TanggalEdit.FieldName = "tanggaledit"
        Me.TanggalEdit.MinWidth = 40
        Me.TanggalEdit.Name = "TanggalEdit"
        Me.TanggalEdit.Visible = True
        Me.TanggalEdit.VisibleIndex = 10
        Me.TanggalEdit.Width = 149
        '
        'kodedivisi
        '
        Me.kodedivisi.Caption = "kodedivisi"
        Me.kodedivisi.FieldName = "kodedivisi"
        Me.kodedivisi.MinWidth = 40
        Me.kodedivisi.Name = "kodedivisi"
        Me.kodedivisi.Visible = True
        Me.kodedivisi.VisibleIndex = 11
        Me.kodedivisi.Width = 149
        '
        'ekspedisi
        '
        Me.ekspedisi.Caption = "ekspedisi"
        Me.ekspedisi.FieldName = "ekspedisi"
        Me.ekspedisi.MinWidth = 40
        Me.ekspedisi.Name = "ekspedisi"
        Me.ekspedisi.Visible = True
        Me.ekspedisi.VisibleIndex = 12
        Me.ekspedisi.Width = 149
        '
        'keterangan
        '
        Me.keterangan.Caption = "keterangan"
        Me.keterangan.FieldName = "keterangan"
        Me.keterangan.MinWidth = 40
        Me.keterangan.Name = "keterangan"
        Me.keterangan.Visible = True
        Me.keterangan.VisibleIndex = 13
        Me.keterangan.Width = 149
        '
        'kodepelanggan
        '
        Me.kodepelanggan.Caption = "kodepelanggan"
        Me.kodepelanggan.FieldName = "kodepelanggan"
        Me.kodepelanggan.MinWidth = 40
        Me.kodepelanggan.Name = "kodepelanggan"
        Me.kodepelanggan.Visible = True
        Me.kodepelanggan.VisibleIndex = 14
        Me.kodepelanggan.Width = 149
        '
        'Coli
        '
        Me.Coli.Caption = "Coli"
        Me.Coli.FieldName = "Coli"
        Me.Coli.MinWidth = 40
        Me.Coli.Name = "Coli"
        Me.Coli.Visible = True
        Me.Coli.VisibleIndex = 15
        Me.Coli.Width = 149
        '
        'kodeperjalanan
        '
        Me.kodeperjalanan.Caption = "kodeperjalanan"
        Me.kodeperjalanan.FieldName = "kodeperjalanan"
        Me.kodeperjalanan.MinWidth = 40
        Me.kodeperjalanan.Name = "kodeperjalanan"
        Me.kodeperjalanan.Visible = True
        Me.kodeperjalanan.VisibleIndex = 16
        Me.kodeperjalanan.Width = 149
        '
        'BarManager2
        '
        Me.BarManager2.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar3, Me.Bar1, Me.Bar2})
        Me.BarManager2.DockControls.Add(Me.BarDockControl5)
        Me.BarManager2.DockControls.Add(Me.BarDockControl4)
        Me.BarManager2.DockControls.Add(Me.BarDockControl2)
        Me.BarManager2.DockControls.Add(Me.BarDockControl3)
        Me.BarManager2.Form = Me
        Me.BarManager2.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BRTAMBAH, Me.bredit, Me.brhapus, Me.BarButtonItem1, Me.BarButtonItem15, Me.BarStaticItem1, Me.BarEditItem1, Me.BarStaticItem2, Me.TXTTAHUN, Me.CBOBULAN, Me.BarButtonItem12, Me.BarButtonItem13, Me.BtnPerbaikiStock, Me.BarButtonItem14, Me.btnNomorInvoiceTerloncat, Me.btnBelumTutupBuku, Me.btnFifoDeveloper, Me.btnLaporanKinerja})
        Me.BarManager2.MaxItemId = 25
        Me.BarManager2.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox1, Me.RepositoryItemTextEdit1, Me.RepositoryItemComboBox2})
        Me.BarManager2.StatusBar = Me.Bar3
        '
        'Bar3
        '
        Me.Bar3.BarName = "Status bar"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BRTAMBAH), New DevExpress.XtraBars.LinkPersistInfo(Me.bredit), New DevExpress.XtraBars.LinkPersistInfo(Me.brhapus), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem15), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem14)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Status bar"
        '
        'BRTAMBAH
        '
        Me.BRTAMBAH.Caption = "TAMBAH"
        Me.BRTAMBAH.Id = 0
        Me.BRTAMBAH.ImageOptions.Image = My.Resources.Resources.icons8_Add_50
        Me.BRTAMBAH.Name = "BRTAMBAH"
        '
        'bredit
        '
        Me.bredit.Caption = "EDIT"
        Me.bredit.Id = 1
        Me.bredit.ImageOptions.Image = My.Resources.Resources.icons8_Edit_50
        Me.bredit.Name = "bredit"
        '
        'brhapus
        '
        Me.brhapus.Caption = "HAPUS"
        Me.brhapus.Id = 2
        Me.brhapus.ImageOptions.Image = My.Resources.Resources.icons8_Delete_Filled_50
        Me.brhapus.Name = "brhapus"
        '
        'BarButtonItem15
        '
        Me.BarButtonItem15.Caption = "KELUAR"
        Me.BarButtonItem15.Id = 4
        Me.BarButtonItem15.ImageOptions.Image = My.Resources.Resources.icons8_Close_Window_50
        Me.BarButtonItem15.Name = "BarButtonItem15"
        '
        'BarButtonItem14
        '
        Me.BarButtonItem14.Caption = "TUTUP HPP"
        Me.BarButtonItem14.Id = 12
        Me.BarButtonItem14.ImageOptions.Image = CType(resources.GetObject("BarButtonItem14.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItem14.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem14.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItem14.Name = "BarButtonItem14"
        Me.BarButtonItem14.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'Bar2
        '
        Me.Bar2.BarName = "Custom 4"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 1
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem12), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem13), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnPerbaikiStock), New DevExpress.XtraBars.LinkPersistInfo(Me.btnNomorInvoiceTerloncat), New DevExpress.XtraBars.LinkPersistInfo(Me.btnBelumTutupBuku), New DevExpress.XtraBars.LinkPersistInfo(Me.btnFifoDeveloper)})
        Me.Bar2.Text = "Custom 4"
        '
        'BarButtonItem12
        '
        Me.BarButtonItem12.Caption = "SAVE TEMPLATE"
        Me.BarButtonItem12.Id = 10
        Me.BarButtonItem12.ImageOptions.Image = CType(resources.GetObject("BarButtonItem12.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItem12.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem12.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItem12.Name = "BarButtonItem12"
        Me.BarButtonItem12.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarButtonItem13
        '
        Me.BarButtonItem13.Caption = "OPEN TEMPLATE"
        Me.BarButtonItem13.Id = 11
        Me.BarButtonItem13.ImageOptions.Image = CType(resources.GetObject("BarButtonItem13.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItem13.ImageOptions.LargeImage = CType(resources.GetObject("BarButtonItem13.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BarButtonItem13.Name = "BarButtonItem13"
        Me.BarButtonItem13.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BtnPerbaikiStock
        '
        Me.BtnPerbaikiStock.Caption = "PERBAIKI STOCK"
        Me.BtnPerbaikiStock.Id = 20
        Me.BtnPerbaikiStock.Name = "BtnPerbaikiStock"
        Me.BtnPerbaikiStock.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnNomorInvoiceTerloncat
        '
        Me.btnNomorInvoiceTerloncat.Caption = "NOMOR INVOICE TERLONCAT"
        Me.btnNomorInvoiceTerloncat.Id = 21
        Me.btnNomorInvoiceTerloncat.Name = "btnNomorInvoiceTerloncat"
        Me.btnNomorInvoiceTerloncat.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnBelumTutupBuku
        '
        Me.btnBelumTutupBuku.Caption = "BELUM TUTUP BUKU : OFF"
        Me.btnBelumTutupBuku.Id = 22
        Me.btnBelumTutupBuku.Name = "btnBelumTutupBuku"
        Me.btnBelumTutupBuku.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'btnFifoDeveloper
        '
        Me.btnFifoDeveloper.Caption = "FIFO DEVELOPER"
        Me.btnFifoDeveloper.Id = 23
        Me.btnFifoDeveloper.Name = "btnFifoDeveloper"
        Me.btnFifoDeveloper.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarDockControl5
        '
        Me.BarDockControl5.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.BarDockControl5.Appearance.Options.UseBackColor = True
        Me.BarDockControl5.CausesValidation = False
        Me.BarDockControl5.Dock = System.Windows.Forms.DockStyle.Top
        Me.BarDockControl5.Location = New System.Drawing.Point(0, 0)
        Me.BarDockControl5.Manager = Me.BarManager2
        Me.BarDockControl5.Margin = New System.Windows.Forms.Padding(4)
        Me.BarDockControl5.Size = New System.Drawing.Size(1805, 86)
        '
        'BarDockControl4
        '
        Me.BarDockControl4.CausesValidation = False
        Me.BarDockControl4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BarDockControl4.Location = New System.Drawing.Point(0, 832)
        Me.BarDockControl4.Manager = Me.BarManager2
        Me.BarDockControl4.Margin = New System.Windows.Forms.Padding(4)
        Me.BarDockControl4.Size = New System.Drawing.Size(1805, 114)
        '
        'BarDockControl2
        '
        Me.BarDockControl2.CausesValidation = False
        Me.BarDockControl2.Dock = System.Windows.Forms.DockStyle.Left
        Me.BarDockControl2.Location = New System.Drawing.Point(0, 86)
        Me.BarDockControl2.Manager = Me.BarManager2
        Me.BarDockControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.BarDockControl2.Size = New System.Drawing.Size(0, 746)
        '
        'BarDockControl3
        '
        Me.BarDockControl3.CausesValidation = False
        Me.BarDockControl3.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl3.Location = New System.Drawing.Point(1805, 86)
        Me.BarDockControl3.Manager = Me.BarManager2
        Me.BarDockControl3.Margin = New System.Windows.Forms.Padding(4)
        Me.BarDockControl3.Size = New System.Drawing.Size(0, 746)
        '
        'BarEditItem1
        '
        Me.BarEditItem1.Edit = Me.RepositoryItemComboBox1
        Me.BarEditItem1.Id = 6
        Me.BarEditItem1.Name = "BarEditItem1"
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        '
        'BarDockControl6
        '
        Me.BarDockControl6.CausesValidation = False
        Me.BarDockControl6.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl6.Location = New System.Drawing.Point(1805, 86)
        Me.BarDockControl6.Margin = New System.Windows.Forms.Padding(4)
        Me.BarDockControl6.Size = New System.Drawing.Size(0, 746)
        '
        'BarButtonItem10
        '
        Me.BarButtonItem10.Caption = "TAMBAH"
        Me.BarButtonItem10.Id = 0
        Me.BarButtonItem10.Name = "BarButtonItem10"
        '
        'BarDockControl7
        '
        Me.BarDockControl7.CausesValidation = False
        Me.BarDockControl7.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl7.Location = New System.Drawing.Point(1805, 86)
        Me.BarDockControl7.Margin = New System.Windows.Forms.Padding(4)
        Me.BarDockControl7.Size = New System.Drawing.Size(0, 746)
        '
        'BarButtonItem11
        '
        Me.BarButtonItem11.Caption = "TAMBAH"
        Me.BarButtonItem11.Id = 0
        Me.BarButtonItem11.Name = "BarButtonItem11"
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Margin = New System.Windows.Forms.Padding(4)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 946)
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.BarDockControl1)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BTNTAMBAH, Me.BTNEDIT, Me.BTNHAPUS, Me.BTNEXCEL, Me.BTNKELUAR})
        Me.BarManager1.MaxItemId = 5
        '
        'barDockControlTop
        '
        Me.barDockControlTop.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.barDockControlTop.Appearance.Options.UseBackColor = True
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Margin = New System.Windows.Forms.Padding(4)
        Me.barDockControlTop.Size = New System.Drawing.Size(1805, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 946)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.barDockControlBottom.Size = New System.Drawing.Size(1805, 0)
        '
        'BarDockControl1
        '
        Me.BarDockControl1.CausesValidation = False
        Me.BarDockControl1.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl1.Location = New System.Drawing.Point(1805, 0)
        Me.BarDockControl1.Manager = Me.BarManager1
        Me.BarDockControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.BarDockControl1.Size = New System.Drawing.Size(0, 946)
        '
        'BTNTAMBAH
        '
        Me.BTNTAMBAH.Caption = "TAMBAH"
        Me.BTNTAMBAH.Id = 0
        Me.BTNTAMBAH.ImageOptions.Image = My.Resources.Resources.icons8_Add_50
        Me.BTNTAMBAH.Name = "BTNTAMBAH"
        '
        'BTNEDIT
        '
        Me.BTNEDIT.Caption = "EDIT"
        Me.BTNEDIT.Id = 1
        Me.BTNEDIT.ImageOptions.Image = My.Resources.Resources.icons8_Edit_50
        Me.BTNEDIT.Name = "BTNEDIT"
        '
        'BTNHAPUS
        '
        Me.BTNHAPUS.Caption = "HAPUS"
        Me.BTNHAPUS.Id = 2
        Me.BTNHAPUS.ImageOptions.Image = My.Resources.Resources.icons8_Delete_Filled_50
        Me.BTNHAPUS.Name = "BTNHAPUS"
        '
        'BTNEXCEL
        '
        Me.BTNEXCEL.Caption = "EXCEL"
        Me.BTNEXCEL.Id = 3
        Me.BTNEXCEL.ImageOptions.Image = My.Resources.Resources.icons8_Google_Sheets_50
        Me.BTNEXCEL.Name = "BTNEXCEL"
        '
        'BTNKELUAR
        '
        Me.BTNKELUAR.Caption = "KELUAR"
        Me.BTNKELUAR.Id = 4
        Me.BTNKELUAR.ImageOptions.Image = My.Resources.Resources.icons8_Close_Window_50
        Me.BTNKELUAR.Name = "BTNKELUAR"
        '
        'EDIT
        '
        Me.EDIT.Caption = "EDIT"
        Me.EDIT.Id = 1
        Me.EDIT.Name = "EDIT"
        '
        'KELUAR
        '
        Me.KELUAR.Caption = "KELUAR"
        Me.KELUAR.Id = 5
        Me.KELUAR.Name = "KELUAR"
        '
        'PRINT
        '
        Me.PRINT.Caption = "PRINT"
        Me.PRINT.Id = 4
        Me.PRINT.Name = "PRINT"
        '
        'HAPUS
        '
        Me.HAPUS.Caption = "HAPUS"
        Me.HAPUS.Id = 2
        Me.HAPUS.Name = "HAPUS"
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Caption = "EDIT"
        Me.BarButtonItem5.Id = 1
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "KELUAR"
        Me.BarButtonItem4.Id = 5
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "PRINT"
        Me.BarButtonItem3.Id = 4
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "HAPUS"
        Me.BarButtonItem2.Id = 2
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'TAMBAH
        '
        Me.TAMBAH.Caption = "TAMBAH"
        Me.TAMBAH.Id = 0
        Me.TAMBAH.Name = "TAMBAH"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CETAKULANGSALESINVOICESToolStripMenuItem, Me.KIRIMULANGFAKTURDIGITALToolStripMenuItem, Me.CETAKULANGSURATJALANToolStripMenuItem, Me.CETAKSURATJALANKEGUDANGToolStripMenuItem, Me.JUMLAHCOLIToolStripMenuItem, Me.EDITEKSPEDISIToolStripMenuItem, Me.CETAKDUSToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(444, 270)
        '
        'CETAKULANGSALESINVOICESToolStripMenuItem
        '
        Me.CETAKULANGSALESINVOICESToolStripMenuItem.Name = "CETAKULANGSALESINVOICESToolStripMenuItem"
        Me.CETAKULANGSALESINVOICESToolStripMenuItem.Size = New System.Drawing.Size(443, 38)
        Me.CETAKULANGSALESINVOICESToolStripMenuItem.Text = "CETAK ULANG SALES INVOICES"
        '
        'KIRIMULANGFAKTURDIGITALToolStripMenuItem
        '
        Me.KIRIMULANGFAKTURDIGITALToolStripMenuItem.Name = "KIRIMULANGFAKTURDIGITALToolStripMenuItem"
        Me.KIRIMULANGFAKTURDIGITALToolStripMenuItem.Size = New System.Drawing.Size(443, 38)
        Me.KIRIMULANGFAKTURDIGITALToolStripMenuItem.Text = "KIRIM ULANG FAKTUR DIGITAL"
        '
        'CETAKULANGSURATJALANToolStripMenuItem
        '
        Me.CETAKULANGSURATJALANToolStripMenuItem.Name = "CETAKULANGSURATJALANToolStripMenuItem"
        Me.CETAKULANGSURATJALANToolStripMenuItem.Size = New System.Drawing.Size(443, 38)
        Me.CETAKULANGSURATJALANToolStripMenuItem.Text = "CETAK ULANG SURAT JALAN"
        '
        'CETAKSURATJALANKEGUDANGToolStripMenuItem
        '
        Me.CETAKSURATJALANKEGUDANGToolStripMenuItem.Name = "CETAKSURATJALANKEGUDANGToolStripMenuItem"
        Me.CETAKSURATJALANKEGUDANGToolStripMenuItem.Size = New System.Drawing.Size(443, 38)
        Me.CETAKSURATJALANKEGUDANGToolStripMenuItem.Text = "CETAK SURAT JALAN KE GUDANG"
        '
        'JUMLAHCOLIToolStripMenuItem
        '
        Me.JUMLAHCOLIToolStripMenuItem.Name = "JUMLAHCOLIToolStripMenuItem"
        Me.JUMLAHCOLIToolStripMenuItem.Size = New System.Drawing.Size(443, 38)
        Me.JUMLAHCOLIToolStripMenuItem.Text = "JUMLAH COLI"
        '
        'EDITEKSPEDISIToolStripMenuItem
        '
        Me.EDITEKSPEDISIToolStripMenuItem.Name = "EDITEKSPEDISIToolStripMenuItem"
        Me.EDITEKSPEDISIToolStripMenuItem.Size = New System.Drawing.Size(443, 38)
        Me.EDITEKSPEDISIToolStripMenuItem.Text = "EDIT EKSPEDISI"
        '
        'CETAKDUSToolStripMenuItem
        '
        Me.CETAKDUSToolStripMenuItem.Name = "CETAKDUSToolStripMenuItem"
        Me.CETAKDUSToolStripMenuItem.Size = New System.Drawing.Size(443, 38)
        Me.CETAKDUSToolStripMenuItem.Text = "CETAK DUS"
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'FLISTPENJUALAN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1805, 946)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.BarDockControl6)
        Me.Controls.Add(Me.BarDockControl7)
        Me.Controls.Add(Me.BarDockControl2)
        Me.Controls.Add(Me.BarDockControl3)
        Me.Controls.Add(Me.BarDockControl4)
        Me.Controls.Add(Me.BarDockControl5)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.BarDockControl1)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FLISTPENJUALAN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LIST PENJUALAN"
        CType(Me.RepositoryItemComboBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
