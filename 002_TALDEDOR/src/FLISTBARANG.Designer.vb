Imports DevExpress.XtraBars
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FLISTBARANG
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FLISTBARANG))
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDockControl5 = New DevExpress.XtraBars.BarDockControl()
        Me.TAMBAH = New DevExpress.XtraBars.BarButtonItem()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.kodebarang = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.barcode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.namabarang = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.kategori = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.merk = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.satuan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.hb = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.persen = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.hj = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.kodesupplier = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.namasupplier = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.aktif = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ppn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.tanggalcreated = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.jenis = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.satuandefault = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.hpp = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.stockminimum = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.keterangan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.bertanda = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.hpp1 = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.brtambah = New DevExpress.XtraBars.BarButtonItem()
        Me.bredit = New DevExpress.XtraBars.BarButtonItem()
        Me.brhapus = New DevExpress.XtraBars.BarButtonItem()
        Me.brexport = New DevExpress.XtraBars.BarButtonItem()
        Me.brkeluar = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BRSAVETEMPLATE = New DevExpress.XtraBars.BarButtonItem()
        Me.BROPENTEMPLATE = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl1 = New DevExpress.XtraBars.BarDockControl()
        Me.HAPUS = New DevExpress.XtraBars.BarButtonItem()
        Me.PRINT = New DevExpress.XtraBars.BarButtonItem()
        Me.KELUAR = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.EDIT = New DevExpress.XtraBars.BarButtonItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.BUKAHBToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BUKAHPPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AUTOHPPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SIMPANHPPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CETAKPERSAMAANToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BARANGNONAKTIFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblcount = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.BARANGTIDAKAKTIFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "TAMBAH"
        Me.BarButtonItem1.Id = 0
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "HAPUS"
        Me.BarButtonItem2.Id = 2
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "PRINT"
        Me.BarButtonItem3.Id = 4
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "KELUAR"
        Me.BarButtonItem4.Id = 5
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Caption = "EDIT"
        Me.BarButtonItem5.Id = 1
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'BarDockControl5
        '
        Me.BarDockControl5.CausesValidation = False
        Me.BarDockControl5.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl5.Location = New System.Drawing.Point(1354, 49)
        Me.BarDockControl5.Manager = Nothing
        Me.BarDockControl5.Size = New System.Drawing.Size(0, 564)
        '
        'TAMBAH
        '
        Me.TAMBAH.Caption = "TAMBAH"
        Me.TAMBAH.Id = 0
        Me.TAMBAH.Name = "TAMBAH"
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(0, 49)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1})
        Me.GridControl1.Size = New System.Drawing.Size(1354, 564)
        Me.GridControl1.TabIndex = 31
        Me.GridControl1.UseEmbeddedNavigator = True
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.kodebarang, Me.barcode, Me.namabarang, Me.kategori, Me.merk, Me.satuan, Me.hb, Me.persen, Me.hj, Me.kodesupplier, Me.namasupplier, Me.aktif, Me.ppn, Me.tanggalcreated, Me.jenis, Me.satuandefault, Me.hpp, Me.stockminimum, Me.keterangan, Me.bertanda, Me.hpp1})
        Me.GridView1.DetailHeight = 415
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.RowAutoHeight = True
        Me.GridView1.OptionsView.ShowAutoFilterRow = True
        '
        'kodebarang
        '
        Me.kodebarang.Caption = "kodebarang"
        Me.kodebarang.FieldName = "kodebarang"
        Me.kodebarang.MinWidth = 30
        Me.kodebarang.Name = "kodebarang"
        Me.kodebarang.Visible = True
        Me.kodebarang.VisibleIndex = 0
        Me.kodebarang.Width = 112
        '
        'barcode
        '
        Me.barcode.Caption = "barcode"
        Me.barcode.FieldName = "barcode"
        Me.barcode.MinWidth = 30
        Me.barcode.Name = "barcode"
        Me.barcode.Visible = True
        Me.barcode.VisibleIndex = 1
        Me.barcode.Width = 112
        '
        'namabarang
        '
        Me.namabarang.Caption = "namabarang"
        Me.namabarang.FieldName = "namabarang"
        Me.namabarang.MinWidth = 30
        Me.namabarang.Name = "namabarang"
        Me.namabarang.Visible = True
        Me.namabarang.VisibleIndex = 2
        Me.namabarang.Width = 112
        '
        'kategori
        '
        Me.kategori.Caption = "kategori"
        Me.kategori.FieldName = "kategori"
        Me.kategori.MinWidth = 30
        Me.kategori.Name = "kategori"
        Me.kategori.Visible = True
        Me.kategori.VisibleIndex = 3
        Me.kategori.Width = 112
        '
        'merk
        '
        Me.merk.Caption = "merk"
        Me.merk.FieldName = "merk"
        Me.merk.MinWidth = 30
        Me.merk.Name = "merk"
        Me.merk.Visible = True
        Me.merk.VisibleIndex = 4
        Me.merk.Width = 112
        '
        'satuan
        '
        Me.satuan.Caption = "satuan"
        Me.satuan.FieldName = "satuan"
        Me.satuan.MinWidth = 30
        Me.satuan.Name = "satuan"
        Me.satuan.Visible = True
        Me.satuan.VisibleIndex = 5
        Me.satuan.Width = 112
        '
        'hb
        '
        Me.hb.Caption = "hb"
        Me.hb.FieldName = "hb"
        Me.hb.MinWidth = 30
        Me.hb.Name = "hb"
        Me.hb.Visible = True
        Me.hb.VisibleIndex = 6
        Me.hb.Width = 112
        '
        'persen
        '
        Me.persen.Caption = "persen"
        Me.persen.FieldName = "persen"
        Me.persen.MinWidth = 30
        Me.persen.Name = "persen"
        Me.persen.Visible = True
        Me.persen.VisibleIndex = 7
        Me.persen.Width = 112
        '
        'hj
        '
        Me.hj.Caption = "hj"
        Me.hj.FieldName = "hj"
        Me.hj.MinWidth = 30
        Me.hj.Name = "hj"
        Me.hj.Visible = True
        Me.hj.VisibleIndex = 8
        Me.hj.Width = 112
        '
        'kodesupplier
        '
        Me.kodesupplier.Caption = "kodesupplier"
        Me.kodesupplier.FieldName = "kodesupplier"
        Me.kodesupplier.MinWidth = 30
        Me.kodesupplier.Name = "kodesupplier"
        Me.kodesupplier.Visible = True
        Me.kodesupplier.VisibleIndex = 9
        Me.kodesupplier.Width = 112
        '
        'namasupplier
        '
        Me.namasupplier.Caption = "namasupplier"
        Me.namasupplier.FieldName = "namasupplier"
        Me.namasupplier.MinWidth = 30
        Me.namasupplier.Name = "namasupplier"
        Me.namasupplier.Visible = True
        Me.namasupplier.VisibleIndex = 10
        Me.namasupplier.Width = 112
        '
        'aktif
        '
        Me.aktif.Caption = "aktif"
        Me.aktif.FieldName = "aktif"
        Me.aktif.MinWidth = 30
        Me.aktif.Name = "aktif"
        Me.aktif.Visible = True
        Me.aktif.VisibleIndex = 11
        Me.aktif.Width = 112
        '
        'ppn
        '
        Me.ppn.Caption = "ppn"
        Me.ppn.FieldName = "ppn"
        Me.ppn.MinWidth = 30
        Me.ppn.Name = "ppn"
        Me.ppn.Visible = True
        Me.ppn.VisibleIndex = 12
        Me.ppn.Width = 112
        '
        'tanggalcreated
        '
        Me.tanggalcreated.Caption = "tanggalcreated"
        Me.tanggalcreated.FieldName = "tanggalcreated"
        Me.tanggalcreated.MinWidth = 30
        Me.tanggalcreated.Name = "tanggalcreated"
        Me.tanggalcreated.Visible = True
        Me.tanggalcreated.VisibleIndex = 13
        Me.tanggalcreated.Width = 112
        '
        'jenis
        '
        Me.jenis.Caption = "jenis"
        Me.jenis.FieldName = "jenis"
        Me.jenis.MinWidth = 30
        Me.jenis.Name = "jenis"
        Me.jenis.Visible = True
        Me.jenis.VisibleIndex = 14
        Me.jenis.Width = 112
        '
        'satuandefault
        '
        Me.satuandefault.Caption = "satuandefault"
        Me.satuandefault.FieldName = "satuandefault"
        Me.satuandefault.MinWidth = 30
        Me.satuandefault.Name = "satuandefault"
        Me.satuandefault.Visible = True
        Me.satuandefault.VisibleIndex = 15
        Me.satuandefault.Width = 112
        '
        'hpp
        '
        Me.hpp.Caption = "hpp"
        Me.hpp.FieldName = "hpp"
        Me.hpp.MinWidth = 30
        Me.hpp.Name = "hpp"
        Me.hpp.Visible = True
        Me.hpp.VisibleIndex = 16
        Me.hpp.Width = 112
        '
        'stockminimum
        '
        Me.stockminimum.Caption = "stockminimum"
        Me.stockminimum.FieldName = "stockminimum"
        Me.stockminimum.MinWidth = 30
        Me.stockminimum.Name = "stockminimum"
        Me.stockminimum.Visible = True
        Me.stockminimum.VisibleIndex = 17
        Me.stockminimum.Width = 112
        '
        'keterangan
        '
        Me.keterangan.AppearanceCell.Options.UseTextOptions = True
        Me.keterangan.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.keterangan.AppearanceHeader.Options.UseTextOptions = True
        Me.keterangan.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.keterangan.Caption = "keterangan"
        Me.keterangan.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.keterangan.FieldName = "keterangan"
        Me.keterangan.MinWidth = 30
        Me.keterangan.Name = "keterangan"
        Me.keterangan.Visible = True
        Me.keterangan.VisibleIndex = 18
        Me.keterangan.Width = 112
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'bertanda
        '
        Me.bertanda.Caption = "bertanda"
        Me.bertanda.FieldName = "bertanda"
        Me.bertanda.MinWidth = 30
        Me.bertanda.Name = "bertanda"
        Me.bertanda.Visible = True
        Me.bertanda.VisibleIndex = 19
        Me.bertanda.Width = 112
        '
        'hpp1
        '
        Me.hpp1.Caption = "hpp1"
        Me.hpp1.FieldName = "hpp1"
        Me.hpp1.MinWidth = 30
        Me.hpp1.Name = "hpp1"
        Me.hpp1.Visible = True
        Me.hpp1.VisibleIndex = 20
        Me.hpp1.Width = 112
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar3, Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.BarDockControl1)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.brtambah, Me.bredit, Me.brhapus, Me.brexport, Me.brkeluar, Me.BRSAVETEMPLATE, Me.BROPENTEMPLATE})
        Me.BarManager1.MainMenu = Me.Bar1
        Me.BarManager1.MaxItemId = 7
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar3
        '
        Me.Bar3.BarName = "Status bar"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.brtambah), New DevExpress.XtraBars.LinkPersistInfo(Me.bredit), New DevExpress.XtraBars.LinkPersistInfo(Me.brhapus), New DevExpress.XtraBars.LinkPersistInfo(Me.brexport), New DevExpress.XtraBars.LinkPersistInfo(Me.brkeluar)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Status bar"
        '
        'brtambah
        '
        Me.brtambah.Caption = "TAMBAH"
        Me.brtambah.Id = 0
        Me.brtambah.ImageOptions.Image = My.Resources.Resources.icons8_Add_50
        Me.brtambah.Name = "brtambah"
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
        'brexport
        '
        Me.brexport.Caption = "EXCEL"
        Me.brexport.Id = 3
        Me.brexport.ImageOptions.Image = My.Resources.Resources.icons8_Google_Sheets_50
        Me.brexport.Name = "brexport"
        '
        'brkeluar
        '
        Me.brkeluar.Caption = "KELUAR"
        Me.brkeluar.Id = 4
        Me.brkeluar.ImageOptions.Image = My.Resources.Resources.icons8_Close_Window_50
        Me.brkeluar.Name = "brkeluar"
        '
        'Bar1
        '
        Me.Bar1.BarName = "Custom 3"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BRSAVETEMPLATE), New DevExpress.XtraBars.LinkPersistInfo(Me.BROPENTEMPLATE)})
        Me.Bar1.OptionsBar.MultiLine = True
        Me.Bar1.OptionsBar.UseWholeRow = True
        Me.Bar1.Text = "Custom 3"
        '
        'BRSAVETEMPLATE
        '
        Me.BRSAVETEMPLATE.Caption = "SAVE TEMPLATE"
        Me.BRSAVETEMPLATE.Id = 5
        Me.BRSAVETEMPLATE.ImageOptions.Image = CType(resources.GetObject("BRSAVETEMPLATE.ImageOptions.Image"), System.Drawing.Image)
        Me.BRSAVETEMPLATE.ImageOptions.LargeImage = CType(resources.GetObject("BRSAVETEMPLATE.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BRSAVETEMPLATE.Name = "BRSAVETEMPLATE"
        Me.BRSAVETEMPLATE.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BROPENTEMPLATE
        '
        Me.BROPENTEMPLATE.Caption = "OPEN TEMPLATE"
        Me.BROPENTEMPLATE.Id = 6
        Me.BROPENTEMPLATE.ImageOptions.Image = CType(resources.GetObject("BROPENTEMPLATE.ImageOptions.Image"), System.Drawing.Image)
        Me.BROPENTEMPLATE.ImageOptions.LargeImage = CType(resources.GetObject("BROPENTEMPLATE.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BROPENTEMPLATE.Name = "BROPENTEMPLATE"
        Me.BROPENTEMPLATE.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(1354, 49)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 613)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(1354, 100)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 49)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 564)
        '
        'BarDockControl1
        '
        Me.BarDockControl1.CausesValidation = False
        Me.BarDockControl1.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl1.Location = New System.Drawing.Point(1354, 49)
        Me.BarDockControl1.Manager = Me.BarManager1
        Me.BarDockControl1.Size = New System.Drawing.Size(0, 564)
        '
        'HAPUS
        '
        Me.HAPUS.Caption = "HAPUS"
        Me.HAPUS.Id = 2
        Me.HAPUS.Name = "HAPUS"
        '
        'PRINT
        '
        Me.PRINT.Caption = "PRINT"
        Me.PRINT.Id = 4
        Me.PRINT.Name = "PRINT"
        '
        'KELUAR
        '
        Me.KELUAR.Caption = "KELUAR"
        Me.KELUAR.Id = 5
        Me.KELUAR.Name = "KELUAR"
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1354, 49)
        Me.barDockControlRight.Manager = Nothing
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 564)
        '
        'EDIT
        '
        Me.EDIT.Caption = "EDIT"
        Me.EDIT.Id = 1
        Me.EDIT.Name = "EDIT"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BUKAHBToolStripMenuItem, Me.BUKAHPPToolStripMenuItem, Me.AUTOHPPToolStripMenuItem, Me.SIMPANHPPToolStripMenuItem, Me.CETAKPERSAMAANToolStripMenuItem, Me.BARANGNONAKTIFToolStripMenuItem, Me.BARANGTIDAKAKTIFToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(375, 392)
        '
        'BUKAHBToolStripMenuItem
        '
        Me.BUKAHBToolStripMenuItem.Name = "BUKAHBToolStripMenuItem"
        Me.BUKAHBToolStripMenuItem.Size = New System.Drawing.Size(258, 32)
        Me.BUKAHBToolStripMenuItem.Text = "BUKA HB"
        '
        'BUKAHPPToolStripMenuItem
        '
        Me.BUKAHPPToolStripMenuItem.Name = "BUKAHPPToolStripMenuItem"
        Me.BUKAHPPToolStripMenuItem.Size = New System.Drawing.Size(258, 32)
        Me.BUKAHPPToolStripMenuItem.Text = "BUKA HPP"
        '
        'AUTOHPPToolStripMenuItem
        '
        Me.AUTOHPPToolStripMenuItem.Name = "AUTOHPPToolStripMenuItem"
        Me.AUTOHPPToolStripMenuItem.Size = New System.Drawing.Size(258, 32)
        Me.AUTOHPPToolStripMenuItem.Text = "AUTO HPP"
        '
        'SIMPANHPPToolStripMenuItem
        '
        Me.SIMPANHPPToolStripMenuItem.Name = "SIMPANHPPToolStripMenuItem"
        Me.SIMPANHPPToolStripMenuItem.Size = New System.Drawing.Size(258, 32)
        Me.SIMPANHPPToolStripMenuItem.Text = "SIMPAN HPP"
        '
        'CETAKPERSAMAANToolStripMenuItem
        '
        Me.CETAKPERSAMAANToolStripMenuItem.Name = "CETAKPERSAMAANToolStripMenuItem"
        Me.CETAKPERSAMAANToolStripMenuItem.Size = New System.Drawing.Size(258, 32)
        Me.CETAKPERSAMAANToolStripMenuItem.Text = "CETAK PERSAMAAN"
        '
        'BARANGNONAKTIFToolStripMenuItem
        '
        Me.BARANGNONAKTIFToolStripMenuItem.Name = "BARANGNONAKTIFToolStripMenuItem"
        Me.BARANGNONAKTIFToolStripMenuItem.Size = New System.Drawing.Size(258, 32)
        Me.BARANGNONAKTIFToolStripMenuItem.Text = "BARANG NON AKTIF"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.lblcount)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(542, 186)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(206, 132)
        Me.Panel1.TabIndex = 38
        '
        'lblcount
        '
        Me.lblcount.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblcount.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcount.Location = New System.Drawing.Point(0, 103)
        Me.lblcount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblcount.Name = "lblcount"
        Me.lblcount.Size = New System.Drawing.Size(206, 29)
        Me.lblcount.TabIndex = 1
        Me.lblcount.Text = "1 dari n"
        Me.lblcount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(69, 4)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(76, 79)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'BARANGTIDAKAKTIFToolStripMenuItem
        '
        Me.BARANGTIDAKAKTIFToolStripMenuItem.Name = "BARANGTIDAKAKTIFToolStripMenuItem"
        Me.BARANGTIDAKAKTIFToolStripMenuItem.Size = New System.Drawing.Size(249, 32)
        Me.BARANGTIDAKAKTIFToolStripMenuItem.Text = "BARANG AKTIF"
        '
        'FLISTBARANG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1354, 713)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.BarDockControl5)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.BarDockControl1)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "FLISTBARANG"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LIST BARANG"
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BarDockControl5 As BarDockControl
    Friend WithEvents BarButtonItem1 As BarButtonItem
    Friend WithEvents BarButtonItem2 As BarButtonItem
    Friend WithEvents BarButtonItem3 As BarButtonItem
    Friend WithEvents BarButtonItem4 As BarButtonItem
    Friend WithEvents BarButtonItem5 As BarButtonItem
    Friend WithEvents TAMBAH As BarButtonItem
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents BarManager1 As BarManager
    Friend WithEvents Bar3 As Bar
    Friend WithEvents brtambah As BarButtonItem
    Friend WithEvents bredit As BarButtonItem
    Friend WithEvents brhapus As BarButtonItem
    Friend WithEvents brexport As BarButtonItem
    Friend WithEvents brkeluar As BarButtonItem
    Friend WithEvents barDockControlTop As BarDockControl
    Friend WithEvents barDockControlBottom As BarDockControl
    Friend WithEvents barDockControlLeft As BarDockControl
    Friend WithEvents BarDockControl1 As BarDockControl
    Friend WithEvents barDockControlRight As BarDockControl
    Friend WithEvents HAPUS As BarButtonItem
    Friend WithEvents PRINT As BarButtonItem
    Friend WithEvents KELUAR As BarButtonItem
    Friend WithEvents EDIT As BarButtonItem
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents BUKAHBToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BUKAHPPToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AUTOHPPToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SIMPANHPPToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblcount As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents kodebarang As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents barcode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents namabarang As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents kategori As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents merk As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents satuan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents hb As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents persen As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents hj As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents kodesupplier As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents namasupplier As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents aktif As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ppn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents tanggalcreated As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents jenis As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents satuandefault As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents hpp As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents stockminimum As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents keterangan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents bertanda As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Bar1 As Bar
    Friend WithEvents BRSAVETEMPLATE As BarButtonItem
    Friend WithEvents BROPENTEMPLATE As BarButtonItem
    Friend WithEvents CETAKPERSAMAANToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents hpp1 As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents SaveFileDialog1 As SaveFileDialog
    Friend WithEvents BARANGNONAKTIFToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BARANGTIDAKAKTIFToolStripMenuItem As ToolStripMenuItem
End Class
