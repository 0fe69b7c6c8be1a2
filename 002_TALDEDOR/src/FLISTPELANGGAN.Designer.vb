<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FLISTPELANGGAN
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FLISTPELANGGAN))
        Me.ColAktiv = New DevExpress.XtraGrid.Columns.GridColumn
        Me.TAMBAH = New DevExpress.XtraBars.BarButtonItem
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView
        Me.ColKodePelanggan = New DevExpress.XtraGrid.Columns.GridColumn
        Me.ColNamaPelanggan = New DevExpress.XtraGrid.Columns.GridColumn
        Me.ColAlamat = New DevExpress.XtraGrid.Columns.GridColumn
        Me.ColTelp = New DevExpress.XtraGrid.Columns.GridColumn
        Me.ColNamaJalur = New DevExpress.XtraGrid.Columns.GridColumn
        Me.ColJenisOutlet = New DevExpress.XtraGrid.Columns.GridColumn
        Me.ColTingkatHarga = New DevExpress.XtraGrid.Columns.GridColumn
        Me.ColPiutang = New DevExpress.XtraGrid.Columns.GridColumn
        Me.ColLimitPiutang = New DevExpress.XtraGrid.Columns.GridColumn
        Me.ColLimitHari = New DevExpress.XtraGrid.Columns.GridColumn
        Me.Colavgomset = New DevExpress.XtraGrid.Columns.GridColumn
        Me.Colavgpelunasan = New DevExpress.XtraGrid.Columns.GridColumn
        Me.Colnamasales = New DevExpress.XtraGrid.Columns.GridColumn
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar3 = New DevExpress.XtraBars.Bar
        Me.brtambah = New DevExpress.XtraBars.BarButtonItem
        Me.bredit = New DevExpress.XtraBars.BarButtonItem
        Me.brhapus = New DevExpress.XtraBars.BarButtonItem
        Me.berexport = New DevExpress.XtraBars.BarButtonItem
        Me.brkeluar = New DevExpress.XtraBars.BarButtonItem
        Me.brsavetemplate = New DevExpress.XtraBars.BarButtonItem
        Me.bropentemplate = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.BarDockControl1 = New DevExpress.XtraBars.BarDockControl
        Me.HAPUS = New DevExpress.XtraBars.BarButtonItem
        Me.PRINT = New DevExpress.XtraBars.BarButtonItem
        Me.KELUAR = New DevExpress.XtraBars.BarButtonItem
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.EDIT = New DevExpress.XtraBars.BarButtonItem
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CETAKKAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BUKUBESARPEMBANTUPIUTANGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CEKPOINToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OPENAVGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RUNAVGOMSETToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RUNAVGPELUNASANToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SIMPANAVGUNTUKMONITORToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NOTIFPIUTANGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblcount = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Bar1 = New DevExpress.XtraBars.Bar
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ColAktiv
        '
        Me.ColAktiv.Caption = "Aktif"
        Me.ColAktiv.FieldName = "aktif"
        Me.ColAktiv.MinWidth = 40
        Me.ColAktiv.Name = "ColAktiv"
        Me.ColAktiv.Visible = True
        Me.ColAktiv.VisibleIndex = 13
        Me.ColAktiv.Width = 149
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
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GridControl1.Location = New System.Drawing.Point(0, 46)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(1804, 774)
        Me.GridControl1.TabIndex = 12
        Me.GridControl1.UseEmbeddedNavigator = True
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.ColKodePelanggan, Me.ColNamaPelanggan, Me.ColAlamat, Me.ColTelp, Me.ColNamaJalur, Me.ColJenisOutlet, Me.ColTingkatHarga, Me.ColPiutang, Me.ColLimitPiutang, Me.ColLimitHari, Me.Colavgomset, Me.Colavgpelunasan, Me.Colnamasales, Me.ColAktiv})
        Me.GridView1.DetailHeight = 546
        Me.GridView1.FixedLineWidth = 3
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.LevelIndent = 0
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsEditForm.PopupEditFormWidth = 1067
        Me.GridView1.OptionsView.ShowAutoFilterRow = True
        Me.GridView1.PreviewIndent = 0
        '
        'ColKodePelanggan
        '
        Me.ColKodePelanggan.Caption = "KodePelanggan"
        Me.ColKodePelanggan.FieldName = "KodePelanggan"
        Me.ColKodePelanggan.MinWidth = 40
        Me.ColKodePelanggan.Name = "ColKodePelanggan"
        Me.ColKodePelanggan.Visible = True
        Me.ColKodePelanggan.VisibleIndex = 0
        Me.ColKodePelanggan.Width = 149
        '
        'ColNamaPelanggan
        '
        Me.ColNamaPelanggan.Caption = "NamaPelanggan"
        Me.ColNamaPelanggan.FieldName = "NamaPelanggan"
        Me.ColNamaPelanggan.MinWidth = 40
        Me.ColNamaPelanggan.Name = "ColNamaPelanggan"
        Me.ColNamaPelanggan.Visible = True
        Me.ColNamaPelanggan.VisibleIndex = 1
        Me.ColNamaPelanggan.Width = 149
        '
        'ColAlamat
        '
        Me.ColAlamat.Caption = "Alamat"
        Me.ColAlamat.FieldName = "Alamat"
        Me.ColAlamat.MinWidth = 40
        Me.ColAlamat.Name = "ColAlamat"
        Me.ColAlamat.Visible = True
        Me.ColAlamat.VisibleIndex = 2
        Me.ColAlamat.Width = 149
        '
        'ColTelp
        '
        Me.ColTelp.Caption = "Telp"
        Me.ColTelp.FieldName = "Telp"
        Me.ColTelp.MinWidth = 40
        Me.ColTelp.Name = "ColTelp"
        Me.ColTelp.Visible = True
        Me.ColTelp.VisibleIndex = 3
        Me.ColTelp.Width = 149
        '
        'ColNamaJalur
        '
        Me.ColNamaJalur.Caption = "NamaJalur"
        Me.ColNamaJalur.FieldName = "NamaJalur"
        Me.ColNamaJalur.MinWidth = 40
        Me.ColNamaJalur.Name = "ColNamaJalur"
        Me.ColNamaJalur.Visible = True
        Me.ColNamaJalur.VisibleIndex = 4
        Me.ColNamaJalur.Width = 149
        '
        'ColJenisOutlet
        '
        Me.ColJenisOutlet.Caption = "JenisOutlet"
        Me.ColJenisOutlet.FieldName = "JenisOutlet"
        Me.ColJenisOutlet.MinWidth = 40
        Me.ColJenisOutlet.Name = "ColJenisOutlet"
        Me.ColJenisOutlet.Visible = True
        Me.ColJenisOutlet.VisibleIndex = 5
        Me.ColJenisOutlet.Width = 149
        '
        'ColTingkatHarga
        '
        Me.ColTingkatHarga.Caption = "TingkatHarga"
        Me.ColTingkatHarga.FieldName = "TingkatHarga"
        Me.ColTingkatHarga.MinWidth = 40
        Me.ColTingkatHarga.Name = "ColTingkatHarga"
        Me.ColTingkatHarga.Visible = True
        Me.ColTingkatHarga.VisibleIndex = 6
        Me.ColTingkatHarga.Width = 149
        '
        'ColPiutang
        '
        Me.ColPiutang.Caption = "Piutang"
        Me.ColPiutang.FieldName = "Piutang"
        Me.ColPiutang.MinWidth = 40
        Me.ColPiutang.Name = "ColPiutang"
        Me.ColPiutang.Visible = True
        Me.ColPiutang.VisibleIndex = 7
        Me.ColPiutang.Width = 149
        '
        'ColLimitPiutang
        '
        Me.ColLimitPiutang.Caption = "LimitPiutang"
        Me.ColLimitPiutang.FieldName = "LimitPiutang"
        Me.ColLimitPiutang.MinWidth = 40
        Me.ColLimitPiutang.Name = "ColLimitPiutang"
        Me.ColLimitPiutang.Visible = True
        Me.ColLimitPiutang.VisibleIndex = 8
        Me.ColLimitPiutang.Width = 149
        '
        'ColLimitHari
        '
        Me.ColLimitHari.Caption = "LimitHari"
        Me.ColLimitHari.FieldName = "LimitHari"
        Me.ColLimitHari.MinWidth = 40
        Me.ColLimitHari.Name = "ColLimitHari"
        Me.ColLimitHari.Visible = True
        Me.ColLimitHari.VisibleIndex = 9
        Me.ColLimitHari.Width = 149
        '
        'Colavgomset
        '
        Me.Colavgomset.Caption = "avgomset"
        Me.Colavgomset.FieldName = "avgomset"
        Me.Colavgomset.MinWidth = 40
        Me.Colavgomset.Name = "Colavgomset"
        Me.Colavgomset.Visible = True
        Me.Colavgomset.VisibleIndex = 10
        Me.Colavgomset.Width = 149
        '
        'Colavgpelunasan
        '
        Me.Colavgpelunasan.Caption = "avgpelunasan"
        Me.Colavgpelunasan.FieldName = "avgpelunasan"
        Me.Colavgpelunasan.MinWidth = 40
        Me.Colavgpelunasan.Name = "Colavgpelunasan"
        Me.Colavgpelunasan.Visible = True
        Me.Colavgpelunasan.VisibleIndex = 11
        Me.Colavgpelunasan.Width = 149
        '
        'Colnamasales
        '
        Me.Colnamasales.Caption = "namasales"
        Me.Colnamasales.FieldName = "namasales"
        Me.Colnamasales.MinWidth = 40
        Me.Colnamasales.Name = "Colnamasales"
        Me.Colnamasales.Visible = True
        Me.Colnamasales.VisibleIndex = 12
        Me.Colnamasales.Width = 149
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar3, Me.Bar1})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.BarDockControl1)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.brtambah, Me.bredit, Me.brhapus, Me.berexport, Me.brkeluar, Me.brsavetemplate, Me.bropentemplate, Me.BarButtonItem1, Me.BarButtonItem2, Me.BarButtonItem3})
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
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.brtambah), New DevExpress.XtraBars.LinkPersistInfo(Me.bredit, True), New DevExpress.XtraBars.LinkPersistInfo(Me.brhapus), New DevExpress.XtraBars.LinkPersistInfo(Me.berexport), New DevExpress.XtraBars.LinkPersistInfo(Me.brkeluar), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem1)})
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
        'berexport
        '
        Me.berexport.Caption = "EXCEL"
        Me.berexport.Id = 3
        Me.berexport.ImageOptions.Image = My.Resources.Resources.icons8_Google_Sheets_50
        Me.berexport.Name = "berexport"
        '
        'brkeluar
        '
        Me.brkeluar.Caption = "KELUAR"
        Me.brkeluar.Id = 4
        Me.brkeluar.ImageOptions.Image = My.Resources.Resources.icons8_Close_Window_50
        Me.brkeluar.Name = "brkeluar"
        '
        'brsavetemplate
        '
        Me.brsavetemplate.Caption = "SAVE TEMPLATE"
        Me.brsavetemplate.Id = 6
        Me.brsavetemplate.Name = "brsavetemplate"
        Me.brsavetemplate.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'bropentemplate
        '
        Me.bropentemplate.Caption = "OPEN TEMPLATE"
        Me.bropentemplate.Id = 7
        Me.bropentemplate.Name = "bropentemplate"
        Me.bropentemplate.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "WA"
        Me.BarButtonItem1.Id = 5
        Me.BarButtonItem1.ImageOptions.SvgImage = My.Resources.Resources.ChatBubbles2
        Me.BarButtonItem1.Name = "BarButtonItem1"
        Me.BarButtonItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.barDockControlTop.Size = New System.Drawing.Size(1804, 46)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 820)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.barDockControlBottom.Size = New System.Drawing.Size(1804, 114)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 46)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 774)
        '
        'BarDockControl1
        '
        Me.BarDockControl1.CausesValidation = False
        Me.BarDockControl1.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl1.Location = New System.Drawing.Point(1804, 46)
        Me.BarDockControl1.Manager = Me.BarManager1
        Me.BarDockControl1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.BarDockControl1.Size = New System.Drawing.Size(0, 774)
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
        Me.barDockControlRight.Location = New System.Drawing.Point(1804, 46)
        Me.barDockControlRight.Manager = Nothing
        Me.barDockControlRight.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 774)
        '
        'EDIT
        '
        Me.EDIT.Caption = "EDIT"
        Me.EDIT.Id = 1
        Me.EDIT.Name = "EDIT"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CETAKKAToolStripMenuItem, Me.BUKUBESARPEMBANTUPIUTANGToolStripMenuItem, Me.CEKPOINToolStripMenuItem, Me.OPENAVGToolStripMenuItem, Me.RUNAVGOMSETToolStripMenuItem, Me.RUNAVGPELUNASANToolStripMenuItem, Me.SIMPANAVGUNTUKMONITORToolStripMenuItem, Me.NOTIFPIUTANGToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(456, 308)
        '
        'CETAKKAToolStripMenuItem
        '
        Me.CETAKKAToolStripMenuItem.Name = "CETAKKAToolStripMenuItem"
        Me.CETAKKAToolStripMenuItem.Size = New System.Drawing.Size(455, 38)
        Me.CETAKKAToolStripMenuItem.Text = "CETAK KARTU"
        '
        'BUKUBESARPEMBANTUPIUTANGToolStripMenuItem
        '
        Me.BUKUBESARPEMBANTUPIUTANGToolStripMenuItem.Name = "BUKUBESARPEMBANTUPIUTANGToolStripMenuItem"
        Me.BUKUBESARPEMBANTUPIUTANGToolStripMenuItem.Size = New System.Drawing.Size(455, 38)
        Me.BUKUBESARPEMBANTUPIUTANGToolStripMenuItem.Text = "BUKU BESAR PEMBANTU PIUTANG"
        '
        'CEKPOINToolStripMenuItem
        '
        Me.CEKPOINToolStripMenuItem.Name = "CEKPOINToolStripMenuItem"
        Me.CEKPOINToolStripMenuItem.Size = New System.Drawing.Size(455, 38)
        Me.CEKPOINToolStripMenuItem.Text = "CEK POIN"
        '
        'OPENAVGToolStripMenuItem
        '
        Me.OPENAVGToolStripMenuItem.Name = "OPENAVGToolStripMenuItem"
        Me.OPENAVGToolStripMenuItem.Size = New System.Drawing.Size(455, 38)
        Me.OPENAVGToolStripMenuItem.Text = "OPEN AVG"
        '
        'RUNAVGOMSETToolStripMenuItem
        '
        Me.RUNAVGOMSETToolStripMenuItem.Name = "RUNAVGOMSETToolStripMenuItem"
        Me.RUNAVGOMSETToolStripMenuItem.Size = New System.Drawing.Size(455, 38)
        Me.RUNAVGOMSETToolStripMenuItem.Text = "RUN AVG OMSET"
        '
        'RUNAVGPELUNASANToolStripMenuItem
        '
        Me.RUNAVGPELUNASANToolStripMenuItem.Name = "RUNAVGPELUNASANToolStripMenuItem"
        Me.RUNAVGPELUNASANToolStripMenuItem.Size = New System.Drawing.Size(455, 38)
        Me.RUNAVGPELUNASANToolStripMenuItem.Text = "RUN AVG PELUNASAN"
        '
        'SIMPANAVGUNTUKMONITORToolStripMenuItem
        '
        Me.SIMPANAVGUNTUKMONITORToolStripMenuItem.Name = "SIMPANAVGUNTUKMONITORToolStripMenuItem"
        Me.SIMPANAVGUNTUKMONITORToolStripMenuItem.Size = New System.Drawing.Size(455, 38)
        Me.SIMPANAVGUNTUKMONITORToolStripMenuItem.Text = "SIMPAN AVG UNTUK MONITOR"
        '
        'NOTIFPIUTANGToolStripMenuItem
        '
        Me.NOTIFPIUTANGToolStripMenuItem.Name = "NOTIFPIUTANGToolStripMenuItem"
        Me.NOTIFPIUTANGToolStripMenuItem.Size = New System.Drawing.Size(455, 38)
        Me.NOTIFPIUTANGToolStripMenuItem.Text = "NOTIF PIUTANG"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(92, 5)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(101, 104)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'lblcount
        '
        Me.lblcount.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblcount.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcount.Location = New System.Drawing.Point(0, 136)
        Me.lblcount.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lblcount.Name = "lblcount"
        Me.lblcount.Size = New System.Drawing.Size(275, 38)
        Me.lblcount.TabIndex = 1
        Me.lblcount.Text = "1 dari n"
        Me.lblcount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.lblcount)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(764, 382)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(275, 174)
        Me.Panel1.TabIndex = 39
        '
        'Timer1
        '
        '
        'Bar1
        '
        Me.Bar1.BarName = "Custom 3"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.FloatLocation = New System.Drawing.Point(802, 241)
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem2, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem3)})
        Me.Bar1.Text = "Custom 3"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "SAVE TEMPLATE"
        Me.BarButtonItem2.Id = 8
        Me.BarButtonItem2.ImageOptions.Image = CType(resources.GetObject("BarButtonItem2.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItem2.Name = "BarButtonItem2"
        Me.BarButtonItem2.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "OPEN TEMPLATE"
        Me.BarButtonItem3.Id = 9
        Me.BarButtonItem3.ImageOptions.Image = CType(resources.GetObject("BarButtonItem3.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItem3.Name = "BarButtonItem3"
        Me.BarButtonItem3.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'FLISTPELANGGAN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1804, 934)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.BarDockControl1)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "FLISTPELANGGAN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LIST PELANGGAN"
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout

End Sub
    Friend WithEvents TAMBAH As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents brtambah As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bredit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents brhapus As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents berexport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents brkeluar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents brsavetemplate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bropentemplate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarDockControl1 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents HAPUS As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PRINT As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents KELUAR As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents EDIT As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CETAKKAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BUKUBESARPEMBANTUPIUTANGToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CEKPOINToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RUNAVGOMSETToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RUNAVGPELUNASANToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OPENAVGToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblcount As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents SIMPANAVGUNTUKMONITORToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColKodePelanggan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ColNamaPelanggan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ColAlamat As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ColTelp As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ColNamaJalur As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ColJenisOutlet As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ColTingkatHarga As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ColPiutang As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ColLimitPiutang As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ColLimitHari As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Colavgomset As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Colavgpelunasan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Colnamasales As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ColAktiv As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NOTIFPIUTANGToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
End Class
