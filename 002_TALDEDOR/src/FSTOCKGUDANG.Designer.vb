Partial Class FSTOCKGUDANG
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FSTOCKGUDANG))
        Me.EDIT = New DevExpress.XtraBars.BarButtonItem()
        Me.KELUAR = New DevExpress.XtraBars.BarButtonItem()
        Me.PRINT = New DevExpress.XtraBars.BarButtonItem()
        Me.HAPUS = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.BarButtonItem6 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem7 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem8 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem9 = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl1 = New DevExpress.XtraBars.BarDockControl()
        Me.brexport = New DevExpress.XtraBars.BarButtonItem()
        Me.brkeluar = New DevExpress.XtraBars.BarButtonItem()
        Me.brtambah = New DevExpress.XtraBars.BarButtonItem()
        Me.bredit = New DevExpress.XtraBars.BarButtonItem()
        Me.brhapus = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.KodeBarang = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Barcode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NamaBarang = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.Kategori = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit4 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.Merk = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit5 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.QtyK = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Satuan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.HJ = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NamaSupplier = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.CAktif = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Jenis = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.PPN = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.kodelokasi = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.HPP = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.total = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.TAMBAH = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDockControl5 = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.KARTUSTOCKToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TANGGALToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.REPAIRHPPFIFOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.REPAIRORPHANFIFOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PINDAHKANTRANSAKSIBARANGKEBARANGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.REBUILDFIFOJUALRETURPERBARANGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KOREKSIFIFOHISTORISPERBARANGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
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
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 1048)
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.BarDockControl1)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem6, Me.BarButtonItem7, Me.BarButtonItem8, Me.BarButtonItem9})
        Me.BarManager1.MaxItemId = 10
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar3
        '
        Me.Bar3.BarName = "Status bar"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem6), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem7), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem9), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem8)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Status bar"
        '
        'BarButtonItem6
        '
        Me.BarButtonItem6.Caption = "SIMPAN"
        Me.BarButtonItem6.Id = 6
        Me.BarButtonItem6.ImageOptions.Image = CType(resources.GetObject("BarButtonItem6.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItem6.Name = "BarButtonItem6"
        Me.BarButtonItem6.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarButtonItem7
        '
        Me.BarButtonItem7.Caption = "EXCEL"
        Me.BarButtonItem7.Id = 7
        Me.BarButtonItem7.ImageOptions.Image = CType(resources.GetObject("BarButtonItem7.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItem7.Name = "BarButtonItem7"
        Me.BarButtonItem7.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarButtonItem8
        '
        Me.BarButtonItem8.Caption = "KELUAR"
        Me.BarButtonItem8.Id = 8
        Me.BarButtonItem8.ImageOptions.Image = CType(resources.GetObject("BarButtonItem8.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItem8.Name = "BarButtonItem8"
        Me.BarButtonItem8.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarButtonItem9
        '
        Me.BarButtonItem9.Caption = "REFRESH"
        Me.BarButtonItem9.Id = 9
        Me.BarButtonItem9.Name = "BarButtonItem9"
        Me.BarButtonItem9.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.Caption
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.barDockControlTop.Size = New System.Drawing.Size(2328, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 1048)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.barDockControlBottom.Size = New System.Drawing.Size(2328, 78)
        '
        'BarDockControl1
        '
        Me.BarDockControl1.CausesValidation = False
        Me.BarDockControl1.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl1.Location = New System.Drawing.Point(2328, 0)
        Me.BarDockControl1.Manager = Me.BarManager1
        Me.BarDockControl1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BarDockControl1.Size = New System.Drawing.Size(0, 1048)
        '
        'brexport
        '
        Me.brexport.Caption = "EXCEL"
        Me.brexport.Id = 3
        Me.brexport.Name = "brexport"
        '
        'brkeluar
        '
        Me.brkeluar.Caption = "KELUAR"
        Me.brkeluar.Id = 4
        Me.brkeluar.Name = "brkeluar"
        '
        'brtambah
        '
        Me.brtambah.Caption = "TAMBAH"
        Me.brtambah.Id = 0
        Me.brtambah.Name = "brtambah"
        '
        'bredit
        '
        Me.bredit.Caption = "EDIT"
        Me.bredit.Id = 1
        Me.bredit.Name = "bredit"
        '
        'brhapus
        '
        Me.brhapus.Caption = "HAPUS"
        Me.brhapus.Id = 2
        Me.brhapus.Name = "brhapus"
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(2328, 0)
        Me.barDockControlRight.Manager = Nothing
        Me.barDockControlRight.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 1048)
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.KodeBarang, Me.Barcode, Me.NamaBarang, Me.Kategori, Me.Merk, Me.QtyK, Me.Satuan, Me.HJ, Me.NamaSupplier, Me.CAktif, Me.Jenis, Me.PPN, Me.kodelokasi, Me.HPP, Me.total})
        Me.GridView1.DetailHeight = 547
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsEditForm.PopupEditFormWidth = 1067
        Me.GridView1.OptionsView.RowAutoHeight = True
        Me.GridView1.OptionsView.ShowAutoFilterRow = True
        '
        'KodeBarang
        '
        Me.KodeBarang.Caption = "Kode"
        Me.KodeBarang.FieldName = "KodeBarang"
        Me.KodeBarang.MinWidth = 40
        Me.KodeBarang.Name = "KodeBarang"
        Me.KodeBarang.Visible = True
        Me.KodeBarang.VisibleIndex = 0
        Me.KodeBarang.Width = 128
        '
        'Barcode
        '
        Me.Barcode.Caption = "Barcode"
        Me.Barcode.FieldName = "Barcode"
        Me.Barcode.MinWidth = 40
        Me.Barcode.Name = "Barcode"
        Me.Barcode.Width = 128
        '
        'NamaBarang
        '
        Me.NamaBarang.AppearanceCell.Options.UseTextOptions = True
        Me.NamaBarang.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.NamaBarang.AppearanceHeader.Options.UseTextOptions = True
        Me.NamaBarang.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.NamaBarang.Caption = "Nama Barang"
        Me.NamaBarang.ColumnEdit = Me.RepositoryItemMemoEdit2
        Me.NamaBarang.FieldName = "NamaBarang"
        Me.NamaBarang.MinWidth = 40
        Me.NamaBarang.Name = "NamaBarang"
        Me.NamaBarang.Visible = True
        Me.NamaBarang.VisibleIndex = 1
        Me.NamaBarang.Width = 128
        '
        'RepositoryItemMemoEdit2
        '
        Me.RepositoryItemMemoEdit2.Name = "RepositoryItemMemoEdit2"
        '
        'Kategori
        '
        Me.Kategori.Caption = "Kategori"
        Me.Kategori.ColumnEdit = Me.RepositoryItemMemoEdit4
        Me.Kategori.FieldName = "Kategori"
        Me.Kategori.MinWidth = 40
        Me.Kategori.Name = "Kategori"
        Me.Kategori.Width = 128
        '
        'RepositoryItemMemoEdit4
        '
        Me.RepositoryItemMemoEdit4.Name = "RepositoryItemMemoEdit4"
        '
        'Merk
        '
        Me.Merk.Caption = "Merk"
        Me.Merk.ColumnEdit = Me.RepositoryItemMemoEdit5
        Me.Merk.FieldName = "Merk"
        Me.Merk.MinWidth = 40
        Me.Merk.Name = "Merk"
        Me.Merk.Width = 128
        '
        'RepositoryItemMemoEdit5
        '
        Me.RepositoryItemMemoEdit5.Name = "RepositoryItemMemoEdit5"
        '
        'QtyK
        '
        Me.QtyK.Caption = "Qty"
        Me.QtyK.FieldName = "QtyK"
        Me.QtyK.MinWidth = 40
        Me.QtyK.Name = "QtyK"
        Me.QtyK.Visible = True
        Me.QtyK.VisibleIndex = 2
        Me.QtyK.Width = 128
        '
        'Satuan
        '
        Me.Satuan.Caption = "Satuan"
        Me.Satuan.FieldName = "Satuan"
        Me.Satuan.MinWidth = 40
        Me.Satuan.Name = "Satuan"
        Me.Satuan.Visible = True
        Me.Satuan.VisibleIndex = 3
        Me.Satuan.Width = 128
        '
        'HJ
        '
        Me.HJ.Caption = "HJ"
        Me.HJ.FieldName = "HJ"
        Me.HJ.MinWidth = 40
        Me.HJ.Name = "HJ"
        Me.HJ.Width = 128
        '
        'NamaSupplier
        '
        Me.NamaSupplier.Caption = "Nama Supplier"
        Me.NamaSupplier.ColumnEdit = Me.RepositoryItemMemoEdit3
        Me.NamaSupplier.FieldName = "NamaSupplier"
        Me.NamaSupplier.MinWidth = 40
        Me.NamaSupplier.Name = "NamaSupplier"
        Me.NamaSupplier.Width = 128
        '
        'RepositoryItemMemoEdit3
        '
        Me.RepositoryItemMemoEdit3.Name = "RepositoryItemMemoEdit3"
        '
        'CAktif
        '
        Me.CAktif.Caption = "Aktif"
        Me.CAktif.FieldName = "Aktif"
        Me.CAktif.MinWidth = 40
        Me.CAktif.Name = "CAktif"
        Me.CAktif.Width = 128
        '
        'Jenis
        '
        Me.Jenis.Caption = "Jenis"
        Me.Jenis.FieldName = "Jenis"
        Me.Jenis.MinWidth = 40
        Me.Jenis.Name = "Jenis"
        Me.Jenis.Width = 128
        '
        'PPN
        '
        Me.PPN.Caption = "PPN"
        Me.PPN.FieldName = "PPN"
        Me.PPN.MinWidth = 40
        Me.PPN.Name = "PPN"
        Me.PPN.Width = 128
        '
        'kodelokasi
        '
        Me.kodelokasi.Caption = "Gudang"
        Me.kodelokasi.FieldName = "kodelokasi"
        Me.kodelokasi.MinWidth = 40
        Me.kodelokasi.Name = "kodelokasi"
        Me.kodelokasi.Visible = True
        Me.kodelokasi.VisibleIndex = 4
        Me.kodelokasi.Width = 128
        '
        'HPP
        '
        Me.HPP.Caption = "HPP"
        Me.HPP.FieldName = "HPP"
        Me.HPP.MinWidth = 40
        Me.HPP.Name = "HPP"
        Me.HPP.Width = 128
        '
        'total
        '
        Me.total.Caption = "Nilai"
        Me.total.FieldName = "total"
        Me.total.MinWidth = 40
        Me.total.Name = "total"
        Me.total.Width = 128
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GridControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1, Me.RepositoryItemMemoEdit2, Me.RepositoryItemMemoEdit3, Me.RepositoryItemMemoEdit4, Me.RepositoryItemMemoEdit5})
        Me.GridControl1.Size = New System.Drawing.Size(2328, 1048)
        Me.GridControl1.TabIndex = 34
        Me.GridControl1.UseEmbeddedNavigator = True
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'TAMBAH
        '
        Me.TAMBAH.Caption = "TAMBAH"
        Me.TAMBAH.Id = 0
        Me.TAMBAH.Name = "TAMBAH"
        '
        'BarDockControl5
        '
        Me.BarDockControl5.CausesValidation = False
        Me.BarDockControl5.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl5.Location = New System.Drawing.Point(2328, 0)
        Me.BarDockControl5.Manager = Nothing
        Me.BarDockControl5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.BarDockControl5.Size = New System.Drawing.Size(0, 1048)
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
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "TAMBAH"
        Me.BarButtonItem1.Id = 0
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KARTUSTOCKToolStripMenuItem, Me.TANGGALToolStripMenuItem, Me.REPAIRHPPFIFOToolStripMenuItem, Me.REPAIRORPHANFIFOToolStripMenuItem, Me.PINDAHKANTRANSAKSIBARANGKEBARANGToolStripMenuItem, Me.REBUILDFIFOJUALRETURPERBARANGToolStripMenuItem, Me.KOREKSIFIFOHISTORISPERBARANGToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(667, 314)
        '
        'KARTUSTOCKToolStripMenuItem
        '
        Me.KARTUSTOCKToolStripMenuItem.Name = "KARTUSTOCKToolStripMenuItem"
        Me.KARTUSTOCKToolStripMenuItem.Size = New System.Drawing.Size(666, 38)
        Me.KARTUSTOCKToolStripMenuItem.Text = "KARTU STOCK"
        '
        'TANGGALToolStripMenuItem
        '
        Me.TANGGALToolStripMenuItem.Name = "TANGGALToolStripMenuItem"
        Me.TANGGALToolStripMenuItem.Size = New System.Drawing.Size(666, 38)
        Me.TANGGALToolStripMenuItem.Text = "TANGGAL"
        '
        'REPAIRHPPFIFOToolStripMenuItem
        '
        Me.REPAIRHPPFIFOToolStripMenuItem.Name = "REPAIRHPPFIFOToolStripMenuItem"
        Me.REPAIRHPPFIFOToolStripMenuItem.Size = New System.Drawing.Size(666, 38)
        Me.REPAIRHPPFIFOToolStripMenuItem.Text = "REPAIR HPP FIFO (SETELAH EDIT NOTA)"
        '
        'REPAIRORPHANFIFOToolStripMenuItem
        '
        Me.REPAIRORPHANFIFOToolStripMenuItem.Name = "REPAIRORPHANFIFOToolStripMenuItem"
        Me.REPAIRORPHANFIFOToolStripMenuItem.Size = New System.Drawing.Size(666, 38)
        Me.REPAIRORPHANFIFOToolStripMenuItem.Text = "REPAIR ORPHAN FIFO (IDENTIFIKASI + BERSIHKAN AMAN)"
        '
        'PINDAHKANTRANSAKSIBARANGKEBARANGToolStripMenuItem
        '
        Me.PINDAHKANTRANSAKSIBARANGKEBARANGToolStripMenuItem.Name = "PINDAHKANTRANSAKSIBARANGKEBARANGToolStripMenuItem"
        Me.PINDAHKANTRANSAKSIBARANGKEBARANGToolStripMenuItem.Size = New System.Drawing.Size(666, 38)
        Me.PINDAHKANTRANSAKSIBARANGKEBARANGToolStripMenuItem.Text = "PINDAHKAN TRANSAKSI BARANG KE BARANG"
        '
        'REBUILDFIFOJUALRETURPERBARANGToolStripMenuItem
        '
        Me.REBUILDFIFOJUALRETURPERBARANGToolStripMenuItem.Name = "REBUILDFIFOJUALRETURPERBARANGToolStripMenuItem"
        Me.REBUILDFIFOJUALRETURPERBARANGToolStripMenuItem.Size = New System.Drawing.Size(666, 38)
        Me.REBUILDFIFOJUALRETURPERBARANGToolStripMenuItem.Text = "REBUILD FIFO JUAL/RETUR PER BARANG"
        '
        'KOREKSIFIFOHISTORISPERBARANGToolStripMenuItem
        '
        Me.KOREKSIFIFOHISTORISPERBARANGToolStripMenuItem.Name = "KOREKSIFIFOHISTORISPERBARANGToolStripMenuItem"
        Me.KOREKSIFIFOHISTORISPERBARANGToolStripMenuItem.Size = New System.Drawing.Size(666, 38)
        Me.KOREKSIFIFOHISTORISPERBARANGToolStripMenuItem.Text = "KOREKSI FIFO HISTORIS PER BARANG"
        '
        'FSTOCKGUDANG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(2328, 1126)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.BarDockControl5)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.BarDockControl1)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "FSTOCKGUDANG"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "STOCK GUDANG"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents EDIT As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents KELUAR As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PRINT As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents HAPUS As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarDockControl1 As DevExpress.XtraBars.BarDockControl
End Class
