Partial Class Form1
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ribbonControl = New DevExpress.XtraBars.Ribbon.RibbonControl()
        Me.BarButtonItem53 = New DevExpress.XtraBars.BarButtonItem()
        Me.BRSIMPANAN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRCETAKBUKUTABUNGAN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRSIMPANANANGGOTA = New DevExpress.XtraBars.BarButtonItem()
        Me.BRHITUNGBUNGA = New DevExpress.XtraBars.BarButtonItem()
        Me.BRPINJAMAN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRCETAKPINJAMAN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRANGSURANJATUHTEMPO = New DevExpress.XtraBars.BarButtonItem()
        Me.BRHITUNGDENDA = New DevExpress.XtraBars.BarButtonItem()
        Me.BRJENISSIMPANAN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRSETUPAKUNSIMPANPINJAM = New DevExpress.XtraBars.BarButtonItem()
        Me.BRTARIKKAN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRPEMBAYARANANGSURAN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRPEMINJAM = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem67 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem68 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem69 = New DevExpress.XtraBars.BarButtonItem()
        Me.BRHITUNGFISIK = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem71 = New DevExpress.XtraBars.BarButtonItem()
        Me.BRSETTINGSTOCK = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItem2 = New DevExpress.XtraBars.BarStaticItem()
        Me.BRLISTBGKELUAR = New DevExpress.XtraBars.BarButtonItem()
        Me.BRLISTPENCAIRANBGKELUAR = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup26 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BRHAKAKSES = New DevExpress.XtraBars.BarButtonItem()
        Me.BRLISTBGMASUK = New DevExpress.XtraBars.BarButtonItem()
        Me.BRPENCAIRANBGMASUK = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup27 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BRPEMBAYARANDENDA = New DevExpress.XtraBars.BarButtonItem()
        Me.BRTIPEJURNAL = New DevExpress.XtraBars.BarButtonItem()
        Me.BRJENISOUTLET = New DevExpress.XtraBars.BarButtonItem()
        Me.BRTINGKATHARGA = New DevExpress.XtraBars.BarButtonItem()
        Me.BRGUDANG = New DevExpress.XtraBars.BarButtonItem()
        Me.BRTRANSFERSTOCK = New DevExpress.XtraBars.BarButtonItem()
        Me.BRSETTINGHARGA = New DevExpress.XtraBars.BarButtonItem()
        Me.BRSTOCKGUDANG = New DevExpress.XtraBars.BarButtonItem()
        Me.BRLPRPENGIRIMAN = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup14 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BRPENGIRIMAN = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage4 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup17 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BRRTP = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.ApplicationMenu1 = New DevExpress.XtraBars.Ribbon.ApplicationMenu(Me.components)
        Me.BRHUTANGAWAL = New DevExpress.XtraBars.BarButtonItem()
        Me.BRPIUTANGAWAL = New DevExpress.XtraBars.BarButtonItem()
        Me.BREXIT = New DevExpress.XtraBars.BarButtonItem()
        Me.PopupMenu1 = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BRPROMOSI = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.BRGRUPAKUN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRMATAUANG = New DevExpress.XtraBars.BarButtonItem()
        Me.BRASSET = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem9 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem10 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem11 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem12 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem14 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem15 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem16 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem17 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem19 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem20 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem21 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem22 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem23 = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage9 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.BarButtonItem25 = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup24 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BarButtonItem26 = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage5 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup20 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup22 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup23 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPage10 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.BarButtonItem27 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem28 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem29 = New DevExpress.XtraBars.BarButtonItem()
        Me.BRKARYAWAN = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem31 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem32 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem33 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem35 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem36 = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup25 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.KODE = New DevExpress.XtraBars.BarStaticItem()
        Me.iExit = New DevExpress.XtraBars.BarButtonItem()
        Me.siStatus = New DevExpress.XtraBars.BarStaticItem()
        Me.rgbiSkins = New DevExpress.XtraBars.RibbonGalleryBarItem()
        Me.helpRibbonPage = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.helpRibbonPageGroup = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.iHelp = New DevExpress.XtraBars.BarButtonItem()
        Me.iAbout = New DevExpress.XtraBars.BarButtonItem()
        Me.appMenu = New DevExpress.XtraBars.Ribbon.ApplicationMenu(Me.components)
        Me.ribbonStatusBar = New DevExpress.XtraBars.Ribbon.RibbonStatusBar()
        Me.ribbonImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.ribbonImageCollectionLarge = New DevExpress.Utils.ImageCollection(Me.components)
        Me.mailGroup = New DevExpress.XtraNavBar.NavBarGroup()
        Me.organizerGroup = New DevExpress.XtraNavBar.NavBarGroup()
        Me.inboxItem = New DevExpress.XtraNavBar.NavBarItem()
        Me.outboxItem = New DevExpress.XtraNavBar.NavBarItem()
        Me.draftsItem = New DevExpress.XtraNavBar.NavBarItem()
        Me.trashItem = New DevExpress.XtraNavBar.NavBarItem()
        Me.calendarItem = New DevExpress.XtraNavBar.NavBarItem()
        Me.tasksItem = New DevExpress.XtraNavBar.NavBarItem()
        Me.navbarImageCollection = New DevExpress.Utils.ImageCollection(Me.components)
        Me.navbarImageCollectionLarge = New DevExpress.Utils.ImageCollection(Me.components)
        Me.BarButtonGroup1 = New DevExpress.XtraBars.BarButtonGroup()
        Me.BarButtonGroup2 = New DevExpress.XtraBars.BarButtonGroup()
        Me.BarButtonGroup3 = New DevExpress.XtraBars.BarButtonGroup()
        Me.BarButtonGroup4 = New DevExpress.XtraBars.BarButtonGroup()
        Me.BarButtonGroup5 = New DevExpress.XtraBars.BarButtonGroup()
        Me.BarButtonGroup6 = New DevExpress.XtraBars.BarButtonGroup()
        Me.BarButtonGroup7 = New DevExpress.XtraBars.BarButtonGroup()
        Me.BarButtonGroup8 = New DevExpress.XtraBars.BarButtonGroup()
        Me.BarButtonGroup9 = New DevExpress.XtraBars.BarButtonGroup()
        Me.BarButtonGroup10 = New DevExpress.XtraBars.BarButtonGroup()
        Me.BRMERK = New DevExpress.XtraBars.BarButtonItem()
        Me.BRKATEGORI = New DevExpress.XtraBars.BarButtonItem()
        Me.BRBARANG = New DevExpress.XtraBars.BarButtonItem()
        Me.BRSUPPLIER = New DevExpress.XtraBars.BarButtonItem()
        Me.BRANGGOTA = New DevExpress.XtraBars.BarButtonItem()
        Me.BRPELANGGAN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRJALURSALES = New DevExpress.XtraBars.BarButtonItem()
        Me.BRJUDULAKUN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRSUBJUDULAKUN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRNAMAAKUN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRKUNCIAKUN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRDIVISI = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem13 = New DevExpress.XtraBars.BarButtonItem()
        Me.BRSALES = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage1 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup1 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup2 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup3 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup4 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPage2 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPage3 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPage6 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPage7 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemFontEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemFontEdit()
        Me.RepositoryItemSpreadsheetFontSizeEdit1 = New DevExpress.XtraSpreadsheet.Design.RepositoryItemSpreadsheetFontSizeEdit()
        Me.RepositoryItemPopupGalleryEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemPopupGalleryEdit()
        Me.CommandBarGalleryDropDown1 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown2 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown3 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown4 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown5 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown6 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown7 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown8 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown9 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown10 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown11 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown12 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown13 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown14 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown15 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown16 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown17 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown18 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown19 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown20 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown21 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown22 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown23 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.CommandBarGalleryDropDown24 = New DevExpress.XtraBars.Commands.CommandBarGalleryDropDown(Me.components)
        Me.TANGGAL = New DevExpress.XtraBars.BarButtonItem()
        Me.WAKTU = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.NAMA = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem3 = New DevExpress.XtraBars.BarStaticItem()
        Me.HAKAKSES = New DevExpress.XtraBars.BarStaticItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.BRORDERPEMBELIAN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRPEMBELIAN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRRETURPEMBELIAN = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem18 = New DevExpress.XtraBars.BarButtonItem()
        Me.BRPEMBAYARANHUTANG = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup5 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup6 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup7 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup8 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup9 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup10 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup11 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup12 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup13 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup15 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup16 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BRORDERPENJUALAN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRRUTESALES = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem38 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem39 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem40 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem41 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem42 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItem5 = New DevExpress.XtraBars.BarStaticItem()
        Me.BRPPN = New DevExpress.XtraBars.BarStaticItem()
        Me.BRMETODEPPN = New DevExpress.XtraBars.BarStaticItem()
        Me.BarStaticItem4 = New DevExpress.XtraBars.BarStaticItem()
        Me.RepositoryItemLookUpEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit()
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemHyperLinkEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.RepositoryItemHypertextLabel1 = New DevExpress.XtraEditors.Repository.RepositoryItemHypertextLabel()
        Me.DIVISI = New DevExpress.XtraBars.BarButtonItem()
        Me.DocumentManager1 = New DevExpress.XtraBars.Docking2010.DocumentManager(Me.components)
        Me.TabbedView1 = New DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView(Me.components)
        Me.BRPROJECT = New DevExpress.XtraBars.BarButtonItem()
        Me.BRPENJUALAN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRRETURPENJUALAN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRPEMBAYARANPENJUALAN = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem24 = New DevExpress.XtraBars.BarButtonItem()
        Me.BRLISTJURNAL = New DevExpress.XtraBars.BarButtonItem()
        Me.BRJURNAL = New DevExpress.XtraBars.BarButtonItem()
        Me.BRKASMASUK = New DevExpress.XtraBars.BarButtonItem()
        Me.BRKASKELUAR = New DevExpress.XtraBars.BarButtonItem()
        Me.BRTUTUPJURNAL = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPageGroup18 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BRSETUPAKUN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRSETUPPERUSAHAAN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRSETUPDATABASE = New DevExpress.XtraBars.BarButtonItem()
        Me.BROPNAME = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem34 = New DevExpress.XtraBars.BarButtonItem()
        Me.BRRAKITAN = New DevExpress.XtraBars.BarButtonItem()
        Me.RibbonPage8 = New DevExpress.XtraBars.Ribbon.RibbonPage()
        Me.RibbonPageGroup19 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.RibbonPageGroup21 = New DevExpress.XtraBars.Ribbon.RibbonPageGroup()
        Me.BRLPRPEMBELIAN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRLPRPENJUALAN = New DevExpress.XtraBars.BarButtonItem()
        Me.BRLPRAKUNTANSI = New DevExpress.XtraBars.BarButtonItem()
        Me.BRLPRSTOCK = New DevExpress.XtraBars.BarButtonItem()
        Me.BRLPRSIMPANPINJAM = New DevExpress.XtraBars.BarButtonItem()
        Me.BRLPRHUTANG = New DevExpress.XtraBars.BarButtonItem()
        Me.BRLPRPIUTANG = New DevExpress.XtraBars.BarButtonItem()
        Me.BRKASIR = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem44 = New DevExpress.XtraBars.BarButtonItem()
        Me.BRSETUPOPNAME = New DevExpress.XtraBars.BarButtonItem()
        Me.BRBARCODE = New DevExpress.XtraBars.BarButtonItem()
        Me.BRPENGGUNA = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem48 = New DevExpress.XtraBars.BarButtonItem()
        Me.BRVOUCHER = New DevExpress.XtraBars.BarButtonItem()
        Me.BRKONSINYASI = New DevExpress.XtraBars.BarButtonItem()
        Me.BRPEMBAYARANKONSINYASI = New DevExpress.XtraBars.BarButtonItem()
        Me.BRPENITIP = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.ribbonControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ApplicationMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.appMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ribbonImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ribbonImageCollectionLarge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.navbarImageCollection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.navbarImageCollectionLarge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemFontEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSpreadsheetFontSizeEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemPopupGalleryEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CommandBarGalleryDropDown24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemLookUpEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHypertextLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocumentManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabbedView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ribbonControl
        '
        Me.ribbonControl.ApplicationButtonDropDownControl = Me.appMenu
        Me.ribbonControl.Images = Me.ribbonImageCollection
        Me.ribbonControl.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItem53, Me.BRSIMPANAN, Me.BRCETAKBUKUTABUNGAN, Me.BRSIMPANANANGGOTA, Me.BRHITUNGBUNGA, Me.BRPINJAMAN, Me.BRCETAKPINJAMAN, Me.BRANGSURANJATUHTEMPO, Me.BRHITUNGDENDA, Me.BRJENISSIMPANAN, Me.BRSETUPAKUNSIMPANPINJAM, Me.BRTARIKKAN, Me.BRPEMBAYARANANGSURAN, Me.BRPEMINJAM, Me.BarButtonItem67, Me.BarButtonItem68, Me.BarButtonItem69, Me.BRHITUNGFISIK, Me.BarButtonItem71, Me.BRSETTINGSTOCK, Me.BarStaticItem2, Me.BRLISTBGKELUAR, Me.BRLISTPENCAIRANBGKELUAR, Me.BRHAKAKSES, Me.BRLISTBGMASUK, Me.BRPENCAIRANBGMASUK, Me.BRPEMBAYARANDENDA, Me.BRTIPEJURNAL, Me.BRJENISOUTLET, Me.BRTINGKATHARGA, Me.BRGUDANG, Me.BRTRANSFERSTOCK, Me.BRSETTINGHARGA, Me.BRSTOCKGUDANG, Me.BRLPRPENGIRIMAN, Me.BRPENGIRIMAN, Me.BarButtonItem1, Me.BRRTP, Me.BarButtonItem2, Me.BarButtonItem3, Me.BRHUTANGAWAL, Me.BRPIUTANGAWAL, Me.BREXIT, Me.BRPROMOSI, Me.BarButtonItem5, Me.BRGRUPAKUN, Me.BRMATAUANG, Me.BRASSET, Me.BarButtonItem9, Me.BarButtonItem10, Me.BarButtonItem11, Me.BarButtonItem12, Me.BarButtonItem14, Me.BarButtonItem15, Me.BarButtonItem16, Me.BarButtonItem17, Me.BarButtonItem19, Me.BarButtonItem20, Me.BarButtonItem21, Me.BarButtonItem22, Me.BarButtonItem23, Me.BarButtonItem25, Me.BarButtonItem26, Me.BarButtonItem27, Me.BarButtonItem28, Me.BarButtonItem29, Me.BRKARYAWAN, Me.BarButtonItem31, Me.BarButtonItem32, Me.BarButtonItem33, Me.BarButtonItem35, Me.BarButtonItem36, Me.KODE, Me.iExit, Me.siStatus, Me.rgbiSkins, Me.iHelp, Me.iAbout, Me.BarButtonGroup1, Me.BarButtonGroup2, Me.BarButtonGroup3, Me.BarButtonGroup4, Me.BarButtonGroup5, Me.BarButtonGroup6, Me.BarButtonGroup7, Me.BarButtonGroup8, Me.BarButtonGroup9, Me.BarButtonGroup10, Me.BRMERK, Me.BRKATEGORI, Me.BRBARANG, Me.BRSUPPLIER, Me.BRANGGOTA, Me.BRPELANGGAN, Me.BRJALURSALES, Me.BRJUDULAKUN, Me.BRSUBJUDULAKUN, Me.BRNAMAAKUN, Me.BRKUNCIAKUN, Me.BRDIVISI, Me.BarButtonItem13, Me.BRSALES, Me.TANGGAL, Me.WAKTU, Me.BarStaticItem1, Me.NAMA, Me.BarStaticItem3, Me.HAKAKSES, Me.BRORDERPEMBELIAN, Me.BRPEMBELIAN, Me.BRRETURPEMBELIAN, Me.BarButtonItem18, Me.BRPEMBAYARANHUTANG, Me.BRORDERPENJUALAN, Me.BRRUTESALES, Me.BarButtonItem38, Me.BarButtonItem39, Me.BarButtonItem40, Me.BarButtonItem41, Me.BarButtonItem42, Me.BarStaticItem5, Me.BRPPN, Me.BRMETODEPPN, Me.BarStaticItem4, Me.BarEditItem1, Me.DIVISI, Me.BRPROJECT, Me.BRPENJUALAN, Me.BRRETURPENJUALAN, Me.BRPEMBAYARANPENJUALAN, Me.BarButtonItem24, Me.BRLISTJURNAL, Me.BRJURNAL, Me.BRKASMASUK, Me.BRKASKELUAR, Me.BRTUTUPJURNAL, Me.BRSETUPAKUN, Me.BRSETUPPERUSAHAAN, Me.BRSETUPDATABASE, Me.BROPNAME, Me.BarButtonItem34, Me.BRRAKITAN, Me.BRLPRPEMBELIAN, Me.BRLPRPENJUALAN, Me.BRLPRAKUNTANSI, Me.BRLPRSTOCK, Me.BRLPRSIMPANPINJAM, Me.BRLPRHUTANG, Me.BRLPRPIUTANG, Me.BRKASIR, Me.BarButtonItem44, Me.BRSETUPOPNAME, Me.BRBARCODE, Me.BRPENGGUNA, Me.BarButtonItem48, Me.BRVOUCHER, Me.BRKONSINYASI, Me.BRPEMBAYARANKONSINYASI, Me.BRPENITIP})
        Me.ribbonControl.LargeImages = Me.ribbonImageCollectionLarge
        Me.ribbonControl.Location = New System.Drawing.Point(0, 0)
        Me.ribbonControl.MaxItemId = 160
        Me.ribbonControl.Name = "ribbonControl"
        Me.ribbonControl.Pages.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPage() {Me.RibbonPage1, Me.RibbonPage2, Me.RibbonPage3, Me.RibbonPage8, Me.RibbonPage9, Me.RibbonPage5, Me.RibbonPage4, Me.RibbonPage6, Me.RibbonPage7, Me.RibbonPage10, Me.helpRibbonPage})
        Me.ribbonControl.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEdit1, Me.RepositoryItemFontEdit1, Me.RepositoryItemSpreadsheetFontSizeEdit1, Me.RepositoryItemPopupGalleryEdit1, Me.RepositoryItemLookUpEdit1, Me.RepositoryItemHyperLinkEdit1, Me.RepositoryItemHypertextLabel1})
        Me.ribbonControl.Size = New System.Drawing.Size(1280, 158)
        Me.ribbonControl.StatusBar = Me.ribbonStatusBar
        '
        'BarButtonItem53
        '
        Me.BarButtonItem53.Caption = "BarButtonItem53"
        Me.BarButtonItem53.Id = 1
        Me.BarButtonItem53.Name = "BarButtonItem53"
        '
        'BRSIMPANAN
        '
        Me.BRSIMPANAN.Caption = "LIST SIMPANAN"
        Me.BRSIMPANAN.Id = 2
        Me.BRSIMPANAN.Name = "BRSIMPANAN"
        '
        'BRCETAKBUKUTABUNGAN
        '
        Me.BRCETAKBUKUTABUNGAN.Caption = "CETAK BUKU TABUNGAN"
        Me.BRCETAKBUKUTABUNGAN.Id = 3
        Me.BRCETAKBUKUTABUNGAN.Name = "BRCETAKBUKUTABUNGAN"
        '
        'BRSIMPANANANGGOTA
        '
        Me.BRSIMPANANANGGOTA.Caption = "SIMPANAN ANGGOTA"
        Me.BRSIMPANANANGGOTA.Id = 4
        Me.BRSIMPANANANGGOTA.Name = "BRSIMPANANANGGOTA"
        '
        'BRHITUNGBUNGA
        '
        Me.BRHITUNGBUNGA.Caption = "HITUNG BUNGA"
        Me.BRHITUNGBUNGA.Id = 5
        Me.BRHITUNGBUNGA.Name = "BRHITUNGBUNGA"
        '
        'BRPINJAMAN
        '
        Me.BRPINJAMAN.Caption = "LIST PINJAMAN"
        Me.BRPINJAMAN.Id = 6
        Me.BRPINJAMAN.Name = "BRPINJAMAN"
        '
        'BRCETAKPINJAMAN
        '
        Me.BRCETAKPINJAMAN.Caption = "CETAK PINJAMAN"
        Me.BRCETAKPINJAMAN.Id = 7
        Me.BRCETAKPINJAMAN.Name = "BRCETAKPINJAMAN"
        '
        'BRANGSURANJATUHTEMPO
        '
        Me.BRANGSURANJATUHTEMPO.Caption = "ANGSURAN JATUH TEMPO"
        Me.BRANGSURANJATUHTEMPO.Id = 8
        Me.BRANGSURANJATUHTEMPO.Name = "BRANGSURANJATUHTEMPO"
        '
        'BRHITUNGDENDA
        '
        Me.BRHITUNGDENDA.Caption = "HITUNG DENDA"
        Me.BRHITUNGDENDA.Id = 9
        Me.BRHITUNGDENDA.Name = "BRHITUNGDENDA"
        '
        'BRJENISSIMPANAN
        '
        Me.BRJENISSIMPANAN.Caption = "JENIS SIMPANAN"
        Me.BRJENISSIMPANAN.Id = 10
        Me.BRJENISSIMPANAN.Name = "BRJENISSIMPANAN"
        '
        'BRSETUPAKUNSIMPANPINJAM
        '
        Me.BRSETUPAKUNSIMPANPINJAM.Caption = "SETUP AKUN SIMPAN PINJAM"
        Me.BRSETUPAKUNSIMPANPINJAM.Id = 11
        Me.BRSETUPAKUNSIMPANPINJAM.Name = "BRSETUPAKUNSIMPANPINJAM"
        '
        'BRTARIKKAN
        '
        Me.BRTARIKKAN.Caption = "LIST TARIKAN"
        Me.BRTARIKKAN.Id = 12
        Me.BRTARIKKAN.Name = "BRTARIKKAN"
        '
        'BRPEMBAYARANANGSURAN
        '
        Me.BRPEMBAYARANANGSURAN.Caption = "PEMBAYARAN ANGSURAN"
        Me.BRPEMBAYARANANGSURAN.Id = 13
        Me.BRPEMBAYARANANGSURAN.Name = "BRPEMBAYARANANGSURAN"
        '
        'BRPEMINJAM
        '
        Me.BRPEMINJAM.Caption = "PEMINJAM"
        Me.BRPEMINJAM.Id = 14
        Me.BRPEMINJAM.Name = "BRPEMINJAM"
        '
        'BarButtonItem67
        '
        Me.BarButtonItem67.Caption = "BarButtonItem67"
        Me.BarButtonItem67.Id = 15
        Me.BarButtonItem67.Name = "BarButtonItem67"
        '
        'BarButtonItem68
        '
        Me.BarButtonItem68.Caption = "BarButtonItem68"
        Me.BarButtonItem68.Id = 16
        Me.BarButtonItem68.Name = "BarButtonItem68"
        '
        'BarButtonItem69
        '
        Me.BarButtonItem69.Caption = "BarButtonItem69"
        Me.BarButtonItem69.Id = 17
        Me.BarButtonItem69.Name = "BarButtonItem69"
        '
        'BRHITUNGFISIK
        '
        Me.BRHITUNGFISIK.Caption = "HITUNG FISIK"
        Me.BRHITUNGFISIK.Id = 18
        Me.BRHITUNGFISIK.Name = "BRHITUNGFISIK"
        '
        'BarButtonItem71
        '
        Me.BarButtonItem71.Caption = "CEK UPDATE"
        Me.BarButtonItem71.Id = 19
        Me.BarButtonItem71.Name = "BarButtonItem71"
        '
        'BRSETTINGSTOCK
        '
        Me.BRSETTINGSTOCK.Caption = "SETTING STOCK"
        Me.BRSETTINGSTOCK.Id = 20
        Me.BRSETTINGSTOCK.Name = "BRSETTINGSTOCK"
        '
        'BarStaticItem2
        '
        Me.BarStaticItem2.Caption = "KODE :"
        Me.BarStaticItem2.Id = 21
        Me.BarStaticItem2.Name = "BarStaticItem2"
        '
        'BRLISTBGKELUAR
        '
        Me.BRLISTBGKELUAR.Caption = "LIST BG KELUAR"
        Me.BRLISTBGKELUAR.Id = 22
        Me.BRLISTBGKELUAR.Name = "BRLISTBGKELUAR"
        '
        'BRLISTPENCAIRANBGKELUAR
        '
        Me.BRLISTPENCAIRANBGKELUAR.Caption = "LIST PENCAIRAN BG KELUAR"
        Me.BRLISTPENCAIRANBGKELUAR.Id = 23
        Me.BRLISTPENCAIRANBGKELUAR.Name = "BRLISTPENCAIRANBGKELUAR"
        '
        'BRHAKAKSES
        '
        Me.BRHAKAKSES.Caption = "HAK AKSES"
        Me.BRHAKAKSES.Id = 24
        Me.BRHAKAKSES.Name = "BRHAKAKSES"
        '
        'BRLISTBGMASUK
        '
        Me.BRLISTBGMASUK.Caption = "LIST BG MASUK"
        Me.BRLISTBGMASUK.Id = 25
        Me.BRLISTBGMASUK.Name = "BRLISTBGMASUK"
        '
        'BRPENCAIRANBGMASUK
        '
        Me.BRPENCAIRANBGMASUK.Caption = "LIST PENCAIRAN BG MASUK"
        Me.BRPENCAIRANBGMASUK.Id = 26
        Me.BRPENCAIRANBGMASUK.Name = "BRPENCAIRANBGMASUK"
        '
        'BRPEMBAYARANDENDA
        '
        Me.BRPEMBAYARANDENDA.Caption = "PEMBAYARAN DENDA"
        Me.BRPEMBAYARANDENDA.Id = 27
        Me.BRPEMBAYARANDENDA.Name = "BRPEMBAYARANDENDA"
        '
        'BRTIPEJURNAL
        '
        Me.BRTIPEJURNAL.Caption = "TIPE JURNAL"
        Me.BRTIPEJURNAL.Id = 28
        Me.BRTIPEJURNAL.Name = "BRTIPEJURNAL"
        '
        'BRJENISOUTLET
        '
        Me.BRJENISOUTLET.Caption = "JENIS OUTLET"
        Me.BRJENISOUTLET.Id = 29
        Me.BRJENISOUTLET.Name = "BRJENISOUTLET"
        '
        'BRTINGKATHARGA
        '
        Me.BRTINGKATHARGA.Caption = "TINGKAT HARGA"
        Me.BRTINGKATHARGA.Id = 30
        Me.BRTINGKATHARGA.Name = "BRTINGKATHARGA"
        '
        'BRGUDANG
        '
        Me.BRGUDANG.Caption = "LOKASI"
        Me.BRGUDANG.Id = 31
        Me.BRGUDANG.Name = "BRGUDANG"
        '
        'BRTRANSFERSTOCK
        '
        Me.BRTRANSFERSTOCK.Caption = "TRANSFER STOCK"
        Me.BRTRANSFERSTOCK.Id = 32
        Me.BRTRANSFERSTOCK.Name = "BRTRANSFERSTOCK"
        '
        'BRSETTINGHARGA
        '
        Me.BRSETTINGHARGA.Caption = "SETTING HARGA"
        Me.BRSETTINGHARGA.Id = 33
        Me.BRSETTINGHARGA.Name = "BRSETTINGHARGA"
        '
        'BRSTOCKGUDANG
        '
        Me.BRSTOCKGUDANG.Caption = "STOCK GUDANG"
        Me.BRSTOCKGUDANG.Id = 34
        Me.BRSTOCKGUDANG.Name = "BRSTOCKGUDANG"
        '
        'BRLPRPENGIRIMAN
        '
        Me.BRLPRPENGIRIMAN.Caption = "LAPORAN PENGIRIMAN"
        Me.BRLPRPENGIRIMAN.Id = 35
        Me.BRLPRPENGIRIMAN.Name = "BRLPRPENGIRIMAN"
        '
        'BRPENGIRIMAN
        '
        Me.BRPENGIRIMAN.Caption = "PENGIRIMAN"
        Me.BRPENGIRIMAN.Id = 36
        Me.BRPENGIRIMAN.Name = "BRPENGIRIMAN"
        '
        'BarButtonItem1
        '
        Me.BarButtonItem1.Caption = "ALL PENJUALAN"
        Me.BarButtonItem1.Id = 37
        Me.BarButtonItem1.Name = "BarButtonItem1"
        '
        'BRRTP
        '
        Me.BRRTP.Caption = "RTP"
        Me.BRRTP.Id = 38
        Me.BRRTP.Name = "BRRTP"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "DASHBOARD"
        Me.BarButtonItem2.Id = 39
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "HISTORY"
        Me.BarButtonItem3.Id = 40
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BRHUTANGAWAL
        '
        Me.BRHUTANGAWAL.Caption = "HUTANG AWAL"
        Me.BRHUTANGAWAL.Id = 41
        Me.BRHUTANGAWAL.Name = "BRHUTANGAWAL"
        '
        'BRPIUTANGAWAL
        '
        Me.BRPIUTANGAWAL.Caption = "PIUTANG AWAL"
        Me.BRPIUTANGAWAL.Id = 42
        Me.BRPIUTANGAWAL.Name = "BRPIUTANGAWAL"
        '
        'BREXIT
        '
        Me.BREXIT.Caption = "KELUAR"
        Me.BREXIT.Id = 43
        Me.BREXIT.Name = "BREXIT"
        '
        'BRPROMOSI
        '
        Me.BRPROMOSI.Caption = "PROMOSI"
        Me.BRPROMOSI.Id = 44
        Me.BRPROMOSI.Name = "BRPROMOSI"
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Caption = "CEK JURNAL EXPERT"
        Me.BarButtonItem5.Id = 45
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'BRGRUPAKUN
        '
        Me.BRGRUPAKUN.Caption = "GRUP AKUN"
        Me.BRGRUPAKUN.Id = 46
        Me.BRGRUPAKUN.Name = "BRGRUPAKUN"
        '
        'BRMATAUANG
        '
        Me.BRMATAUANG.Caption = "MATA UANG"
        Me.BRMATAUANG.Id = 47
        Me.BRMATAUANG.Name = "BRMATAUANG"
        '
        'BRASSET
        '
        Me.BRASSET.Caption = "ASSET"
        Me.BRASSET.Id = 48
        Me.BRASSET.Name = "BRASSET"
        '
        'BarButtonItem9
        '
        Me.BarButtonItem9.Caption = "BarButtonItem9"
        Me.BarButtonItem9.Id = 49
        Me.BarButtonItem9.Name = "BarButtonItem9"
        '
        'BarButtonItem10
        '
        Me.BarButtonItem10.Caption = "BarButtonItem10"
        Me.BarButtonItem10.Id = 50
        Me.BarButtonItem10.Name = "BarButtonItem10"
        '
        'BarButtonItem11
        '
        Me.BarButtonItem11.Caption = "BarButtonItem11"
        Me.BarButtonItem11.Id = 51
        Me.BarButtonItem11.Name = "BarButtonItem11"
        '
        'BarButtonItem12
        '
        Me.BarButtonItem12.Caption = "BarButtonItem12"
        Me.BarButtonItem12.Id = 52
        Me.BarButtonItem12.Name = "BarButtonItem12"
        '
        'BarButtonItem14
        '
        Me.BarButtonItem14.Caption = "BarButtonItem14"
        Me.BarButtonItem14.Id = 53
        Me.BarButtonItem14.Name = "BarButtonItem14"
        '
        'BarButtonItem15
        '
        Me.BarButtonItem15.Caption = "BarButtonItem15"
        Me.BarButtonItem15.Id = 54
        Me.BarButtonItem15.Name = "BarButtonItem15"
        '
        'BarButtonItem16
        '
        Me.BarButtonItem16.Caption = "BarButtonItem16"
        Me.BarButtonItem16.Id = 55
        Me.BarButtonItem16.Name = "BarButtonItem16"
        '
        'BarButtonItem17
        '
        Me.BarButtonItem17.Caption = "BarButtonItem17"
        Me.BarButtonItem17.Id = 56
        Me.BarButtonItem17.Name = "BarButtonItem17"
        '
        'BarButtonItem19
        '
        Me.BarButtonItem19.Caption = "BarButtonItem19"
        Me.BarButtonItem19.Id = 57
        Me.BarButtonItem19.Name = "BarButtonItem19"
        '
        'BarButtonItem20
        '
        Me.BarButtonItem20.Caption = "BarButtonItem20"
        Me.BarButtonItem20.Id = 58
        Me.BarButtonItem20.Name = "BarButtonItem20"
        '
        'BarButtonItem21
        '
        Me.BarButtonItem21.Caption = "BarButtonItem21"
        Me.BarButtonItem21.Id = 59
        Me.BarButtonItem21.Name = "BarButtonItem21"
        '
        'BarButtonItem22
        '
        Me.BarButtonItem22.Caption = "BarButtonItem22"
        Me.BarButtonItem22.Id = 60
        Me.BarButtonItem22.Name = "BarButtonItem22"
        '
        'BarButtonItem23
        '
        Me.BarButtonItem23.Caption = "BarButtonItem23"
        Me.BarButtonItem23.Id = 61
        Me.BarButtonItem23.Name = "BarButtonItem23"
        '
        'BarButtonItem25
        '
        Me.BarButtonItem25.Caption = "STOCK SISA DO"
        Me.BarButtonItem25.Id = 62
        Me.BarButtonItem25.Name = "BarButtonItem25"
        '
        'BarButtonItem26
        '
        Me.BarButtonItem26.Caption = "LIST DO"
        Me.BarButtonItem26.Id = 63
        Me.BarButtonItem26.Name = "BarButtonItem26"
        '
        'BarButtonItem27
        '
        Me.BarButtonItem27.Caption = "HUTANG INTERNAL"
        Me.BarButtonItem27.Id = 64
        Me.BarButtonItem27.Name = "BarButtonItem27"
        '
        'BarButtonItem28
        '
        Me.BarButtonItem28.Caption = "PIUTANG INTERNAL"
        Me.BarButtonItem28.Id = 65
        Me.BarButtonItem28.Name = "BarButtonItem28"
        '
        'BarButtonItem29
        '
        Me.BarButtonItem29.Caption = "PENGGAJIAN"
        Me.BarButtonItem29.Id = 66
        Me.BarButtonItem29.Name = "BarButtonItem29"
        '
        'BRKARYAWAN
        '
        Me.BRKARYAWAN.Caption = "KARYAWAN"
        Me.BRKARYAWAN.Id = 67
        Me.BRKARYAWAN.Name = "BRKARYAWAN"
        '
        'BarButtonItem31
        '
        Me.BarButtonItem31.Caption = "SETUP FAKTUR ELEKTRONIK"
        Me.BarButtonItem31.Id = 68
        Me.BarButtonItem31.Name = "BarButtonItem31"
        '
        'BarButtonItem32
        '
        Me.BarButtonItem32.Caption = "MANUFAKTUR"
        Me.BarButtonItem32.Id = 69
        Me.BarButtonItem32.Name = "BarButtonItem32"
        '
        'BarButtonItem33
        '
        Me.BarButtonItem33.Caption = "SETUP POIN"
        Me.BarButtonItem33.Id = 70
        Me.BarButtonItem33.Name = "BarButtonItem33"
        '
        'BarButtonItem35
        '
        Me.BarButtonItem35.Caption = "REQUEST STOCK"
        Me.BarButtonItem35.Id = 71
        Me.BarButtonItem35.Name = "BarButtonItem35"
        '
        'BarButtonItem36
        '
        Me.BarButtonItem36.Caption = "DATA PENGAMBILAN DAN PIUTANG"
        Me.BarButtonItem36.Id = 72
        Me.BarButtonItem36.Name = "BarButtonItem36"
        '
        'KODE
        '
        Me.KODE.Caption = "-"
        Me.KODE.Id = 73
        Me.KODE.Name = "KODE"
        '
        'iExit
        '
        Me.iExit.Caption = "Keluar"
        Me.iExit.Id = 74
        Me.iExit.Name = "iExit"
        '
        'siStatus
        '
        Me.siStatus.Caption = ""
        Me.siStatus.Id = 75
        Me.siStatus.Name = "siStatus"
        '
        'rgbiSkins
        '
        Me.rgbiSkins.Caption = "THEMA"
        Me.rgbiSkins.Id = 76
        Me.rgbiSkins.Name = "rgbiSkins"
        '
        'iHelp
        '
        Me.iHelp.Caption = "Help"
        Me.iHelp.Id = 77
        Me.iHelp.Name = "iHelp"
        '
        'iAbout
        '
        Me.iAbout.Caption = "About"
        Me.iAbout.Id = 78
        Me.iAbout.Name = "iAbout"
        '
        'BarButtonGroup1
        '
        Me.BarButtonGroup1.Caption = "BarButtonGroup1"
        Me.BarButtonGroup1.Id = 79
        Me.BarButtonGroup1.Name = "BarButtonGroup1"
        '
        'BarButtonGroup2
        '
        Me.BarButtonGroup2.Caption = "BarButtonGroup2"
        Me.BarButtonGroup2.Id = 80
        Me.BarButtonGroup2.Name = "BarButtonGroup2"
        '
        'BarButtonGroup3
        '
        Me.BarButtonGroup3.Caption = "BarButtonGroup3"
        Me.BarButtonGroup3.Id = 81
        Me.BarButtonGroup3.Name = "BarButtonGroup3"
        '
        'BarButtonGroup4
        '
        Me.BarButtonGroup4.Caption = "BarButtonGroup4"
        Me.BarButtonGroup4.Id = 82
        Me.BarButtonGroup4.Name = "BarButtonGroup4"
        '
        'BarButtonGroup5
        '
        Me.BarButtonGroup5.Caption = "BarButtonGroup5"
        Me.BarButtonGroup5.Id = 83
        Me.BarButtonGroup5.Name = "BarButtonGroup5"
        '
        'BarButtonGroup6
        '
        Me.BarButtonGroup6.Caption = "BarButtonGroup6"
        Me.BarButtonGroup6.Id = 84
        Me.BarButtonGroup6.Name = "BarButtonGroup6"
        '
        'BarButtonGroup7
        '
        Me.BarButtonGroup7.Caption = "BarButtonGroup7"
        Me.BarButtonGroup7.Id = 85
        Me.BarButtonGroup7.Name = "BarButtonGroup7"
        '
        'BarButtonGroup8
        '
        Me.BarButtonGroup8.Caption = "BarButtonGroup8"
        Me.BarButtonGroup8.Id = 86
        Me.BarButtonGroup8.Name = "BarButtonGroup8"
        '
        'BarButtonGroup9
        '
        Me.BarButtonGroup9.Caption = "BarButtonGroup9"
        Me.BarButtonGroup9.Id = 87
        Me.BarButtonGroup9.Name = "BarButtonGroup9"
        '
        'BarButtonGroup10
        '
        Me.BarButtonGroup10.Caption = "BarButtonGroup10"
        Me.BarButtonGroup10.Id = 88
        Me.BarButtonGroup10.Name = "BarButtonGroup10"
        '
        'BRMERK
        '
        Me.BRMERK.Caption = "MERK"
        Me.BRMERK.Id = 89
        Me.BRMERK.Name = "BRMERK"
        '
        'BRKATEGORI
        '
        Me.BRKATEGORI.Caption = "KATEGORI"
        Me.BRKATEGORI.Id = 90
        Me.BRKATEGORI.Name = "BRKATEGORI"
        '
        'BRBARANG
        '
        Me.BRBARANG.Caption = "BARANG"
        Me.BRBARANG.Id = 91
        Me.BRBARANG.Name = "BRBARANG"
        '
        'BRSUPPLIER
        '
        Me.BRSUPPLIER.Caption = "SUPPLIER"
        Me.BRSUPPLIER.Id = 92
        Me.BRSUPPLIER.Name = "BRSUPPLIER"
        '
        'BRANGGOTA
        '
        Me.BRANGGOTA.Caption = "ANGGOTA"
        Me.BRANGGOTA.Id = 93
        Me.BRANGGOTA.Name = "BRANGGOTA"
        '
        'BRPELANGGAN
        '
        Me.BRPELANGGAN.Caption = "PELANGGAN"
        Me.BRPELANGGAN.Id = 94
        Me.BRPELANGGAN.Name = "BRPELANGGAN"
        '
        'BRJALURSALES
        '
        Me.BRJALURSALES.Caption = "JALUR SALES"
        Me.BRJALURSALES.Id = 95
        Me.BRJALURSALES.Name = "BRJALURSALES"
        '
        'BRJUDULAKUN
        '
        Me.BRJUDULAKUN.Caption = "JUDUL AKUN"
        Me.BRJUDULAKUN.Id = 96
        Me.BRJUDULAKUN.Name = "BRJUDULAKUN"
        '
        'BRSUBJUDULAKUN
        '
        Me.BRSUBJUDULAKUN.Caption = "SUB JUDUL AKUN"
        Me.BRSUBJUDULAKUN.Id = 97
        Me.BRSUBJUDULAKUN.Name = "BRSUBJUDULAKUN"
        '
        'BRNAMAAKUN
        '
        Me.BRNAMAAKUN.Caption = "NAMA AKUNTANSI"
        Me.BRNAMAAKUN.Id = 98
        Me.BRNAMAAKUN.Name = "BRNAMAAKUN"
        '
        'BRKUNCIAKUN
        '
        Me.BRKUNCIAKUN.Caption = "KUNCI AKUN"
        Me.BRKUNCIAKUN.Id = 99
        Me.BRKUNCIAKUN.Name = "BRKUNCIAKUN"
        '
        'BRDIVISI
        '
        Me.BRDIVISI.Caption = "DIVISI"
        Me.BRDIVISI.Id = 100
        Me.BRDIVISI.Name = "BRDIVISI"
        '
        'BarButtonItem13
        '
        Me.BarButtonItem13.Caption = "BarButtonItem13"
        Me.BarButtonItem13.Id = 101
        Me.BarButtonItem13.Name = "BarButtonItem13"
        '
        'BRSALES
        '
        Me.BRSALES.Caption = "SALES"
        Me.BRSALES.Id = 102
        Me.BRSALES.Name = "BRSALES"
        '
        'TANGGAL
        '
        Me.TANGGAL.Caption = ""
        Me.TANGGAL.Id = 103
        Me.TANGGAL.Name = "TANGGAL"
        '
        'WAKTU
        '
        Me.WAKTU.Caption = ""
        Me.WAKTU.Id = 104
        Me.WAKTU.Name = "WAKTU"
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Caption = "NAMA :"
        Me.BarStaticItem1.Id = 105
        Me.BarStaticItem1.Name = "BarStaticItem1"
        '
        'NAMA
        '
        Me.NAMA.Caption = "-"
        Me.NAMA.Id = 106
        Me.NAMA.Name = "NAMA"
        '
        'BarStaticItem3
        '
        Me.BarStaticItem3.Caption = "HAK AKSES :"
        Me.BarStaticItem3.Id = 107
        Me.BarStaticItem3.Name = "BarStaticItem3"
        '
        'HAKAKSES
        '
        Me.HAKAKSES.Caption = "-"
        Me.HAKAKSES.Id = 108
        Me.HAKAKSES.Name = "HAKAKSES"
        '
        'BRORDERPEMBELIAN
        '
        Me.BRORDERPEMBELIAN.Caption = "ORDER PEMBELIAN"
        Me.BRORDERPEMBELIAN.Id = 109
        Me.BRORDERPEMBELIAN.Name = "BRORDERPEMBELIAN"
        '
        'BRPEMBELIAN
        '
        Me.BRPEMBELIAN.Caption = "PEMBELIAN"
        Me.BRPEMBELIAN.Id = 110
        Me.BRPEMBELIAN.Name = "BRPEMBELIAN"
        '
        'BRRETURPEMBELIAN
        '
        Me.BRRETURPEMBELIAN.Caption = "RETUR PEMBELIAN"
        Me.BRRETURPEMBELIAN.Id = 111
        Me.BRRETURPEMBELIAN.Name = "BRRETURPEMBELIAN"
        '
        'BarButtonItem18
        '
        Me.BarButtonItem18.Caption = "BarButtonItem18"
        Me.BarButtonItem18.Id = 112
        Me.BarButtonItem18.Name = "BarButtonItem18"
        '
        'BRPEMBAYARANHUTANG
        '
        Me.BRPEMBAYARANHUTANG.Caption = "PEMBAYARAN HUTANG"
        Me.BRPEMBAYARANHUTANG.Id = 113
        Me.BRPEMBAYARANHUTANG.Name = "BRPEMBAYARANHUTANG"
        '
        'BRORDERPENJUALAN
        '
        Me.BRORDERPENJUALAN.Caption = "ORDER PENJUALAN"
        Me.BRORDERPENJUALAN.Id = 114
        Me.BRORDERPENJUALAN.Name = "BRORDERPENJUALAN"
        '
        'BRRUTESALES
        '
        Me.BRRUTESALES.Caption = "RUTE SALES"
        Me.BRRUTESALES.Id = 115
        Me.BRRUTESALES.Name = "BRRUTESALES"
        '
        'BarButtonItem38
        '
        Me.BarButtonItem38.Caption = "DATA RUTE"
        Me.BarButtonItem38.Id = 116
        Me.BarButtonItem38.Name = "BarButtonItem38"
        '
        'BarButtonItem39
        '
        Me.BarButtonItem39.Caption = "MONITOR DETAIL"
        Me.BarButtonItem39.Id = 117
        Me.BarButtonItem39.Name = "BarButtonItem39"
        '
        'BarButtonItem40
        '
        Me.BarButtonItem40.Caption = "PERSIAPAN BARANG ORDER PENJUALAN"
        Me.BarButtonItem40.Id = 118
        Me.BarButtonItem40.Name = "BarButtonItem40"
        '
        'BarButtonItem41
        '
        Me.BarButtonItem41.Caption = "KUNJUNGAN"
        Me.BarButtonItem41.Id = 119
        Me.BarButtonItem41.Name = "BarButtonItem41"
        '
        'BarButtonItem42
        '
        Me.BarButtonItem42.Caption = "BarButtonItem42"
        Me.BarButtonItem42.Id = 120
        Me.BarButtonItem42.Name = "BarButtonItem42"
        '
        'BarStaticItem5
        '
        Me.BarStaticItem5.Caption = "PPN :"
        Me.BarStaticItem5.Id = 121
        Me.BarStaticItem5.Name = "BarStaticItem5"
        '
        'BRPPN
        '
        Me.BRPPN.Caption = ""
        Me.BRPPN.Id = 122
        Me.BRPPN.Name = "BRPPN"
        '
        'BRMETODEPPN
        '
        Me.BRMETODEPPN.Caption = ""
        Me.BRMETODEPPN.Id = 123
        Me.BRMETODEPPN.Name = "BRMETODEPPN"
        '
        'BarStaticItem4
        '
        Me.BarStaticItem4.Caption = "DIVISI :"
        Me.BarStaticItem4.Id = 124
        Me.BarStaticItem4.Name = "BarStaticItem4"
        '
        'BarEditItem1
        '
        Me.BarEditItem1.Caption = "BarEditItem1"
        Me.BarEditItem1.Edit = Me.RepositoryItemLookUpEdit1
        Me.BarEditItem1.Id = 125
        Me.BarEditItem1.Name = "BarEditItem1"
        '
        'DIVISI
        '
        Me.DIVISI.Caption = "-"
        Me.DIVISI.Id = 126
        Me.DIVISI.Name = "DIVISI"
        '
        'BRPROJECT
        '
        Me.BRPROJECT.Caption = "PROYEK"
        Me.BRPROJECT.Id = 127
        Me.BRPROJECT.Name = "BRPROJECT"
        '
        'BRPENJUALAN
        '
        Me.BRPENJUALAN.Caption = "PENJUALAN"
        Me.BRPENJUALAN.Id = 128
        Me.BRPENJUALAN.Name = "BRPENJUALAN"
        '
        'BRRETURPENJUALAN
        '
        Me.BRRETURPENJUALAN.Caption = "RETUR PENJUALAN"
        Me.BRRETURPENJUALAN.Id = 129
        Me.BRRETURPENJUALAN.Name = "BRRETURPENJUALAN"
        '
        'BRPEMBAYARANPENJUALAN
        '
        Me.BRPEMBAYARANPENJUALAN.Caption = "PEMBAYARAN PENJUALAN"
        Me.BRPEMBAYARANPENJUALAN.Id = 130
        Me.BRPEMBAYARANPENJUALAN.Name = "BRPEMBAYARANPENJUALAN"
        '
        'BarButtonItem24
        '
        Me.BarButtonItem24.Caption = "BarButtonItem24"
        Me.BarButtonItem24.Id = 131
        Me.BarButtonItem24.Name = "BarButtonItem24"
        '
        'BRLISTJURNAL
        '
        Me.BRLISTJURNAL.Caption = "LIST JURNAL"
        Me.BRLISTJURNAL.Id = 132
        Me.BRLISTJURNAL.Name = "BRLISTJURNAL"
        '
        'BRJURNAL
        '
        Me.BRJURNAL.Caption = "JURNAL UMUM"
        Me.BRJURNAL.Id = 133
        Me.BRJURNAL.Name = "BRJURNAL"
        '
        'BRKASMASUK
        '
        Me.BRKASMASUK.Caption = "KAS MASUK"
        Me.BRKASMASUK.Id = 134
        Me.BRKASMASUK.Name = "BRKASMASUK"
        '
        'BRKASKELUAR
        '
        Me.BRKASKELUAR.Caption = "KAS KELUAR"
        Me.BRKASKELUAR.Id = 135
        Me.BRKASKELUAR.Name = "BRKASKELUAR"
        '
        'BRTUTUPJURNAL
        '
        Me.BRTUTUPJURNAL.Caption = "TUTUP JURNAL"
        Me.BRTUTUPJURNAL.Id = 136
        Me.BRTUTUPJURNAL.Name = "BRTUTUPJURNAL"
        '
        'BRSETUPAKUN
        '
        Me.BRSETUPAKUN.Caption = "SETUP AKUN"
        Me.BRSETUPAKUN.Id = 137
        Me.BRSETUPAKUN.Name = "BRSETUPAKUN"
        '
        'BRSETUPPERUSAHAAN
        '
        Me.BRSETUPPERUSAHAAN.Caption = "SETUP PERUSAHAAN"
        Me.BRSETUPPERUSAHAAN.Id = 138
        Me.BRSETUPPERUSAHAAN.Name = "BRSETUPPERUSAHAAN"
        '
        'BRSETUPDATABASE
        '
        Me.BRSETUPDATABASE.Caption = "SETUP DATABASE"
        Me.BRSETUPDATABASE.Id = 139
        Me.BRSETUPDATABASE.Name = "BRSETUPDATABASE"
        '
        'BROPNAME
        '
        Me.BROPNAME.Caption = "OPNAME"
        Me.BROPNAME.Id = 140
        Me.BROPNAME.Name = "BROPNAME"
        '
        'BarButtonItem34
        '
        Me.BarButtonItem34.Caption = "BarButtonItem34"
        Me.BarButtonItem34.Id = 141
        Me.BarButtonItem34.Name = "BarButtonItem34"
        '
        'BRRAKITAN
        '
        Me.BRRAKITAN.Caption = "RAKITAN"
        Me.BRRAKITAN.Id = 142
        Me.BRRAKITAN.Name = "BRRAKITAN"
        '
        'BRLPRPEMBELIAN
        '
        Me.BRLPRPEMBELIAN.Caption = "LAPORAN PEMBELIAN"
        Me.BRLPRPEMBELIAN.Id = 143
        Me.BRLPRPEMBELIAN.Name = "BRLPRPEMBELIAN"
        '
        'BRLPRPENJUALAN
        '
        Me.BRLPRPENJUALAN.Caption = "LAPORAN PENJUALAN"
        Me.BRLPRPENJUALAN.Id = 144
        Me.BRLPRPENJUALAN.Name = "BRLPRPENJUALAN"
        '
        'BRLPRAKUNTANSI
        '
        Me.BRLPRAKUNTANSI.Caption = "LAPORAN AKUNTANSI"
        Me.BRLPRAKUNTANSI.Id = 145
        Me.BRLPRAKUNTANSI.Name = "BRLPRAKUNTANSI"
        '
        'BRLPRSTOCK
        '
        Me.BRLPRSTOCK.Caption = "LAPORAN STOCK"
        Me.BRLPRSTOCK.Id = 146
        Me.BRLPRSTOCK.Name = "BRLPRSTOCK"
        '
        'BRLPRSIMPANPINJAM
        '
        Me.BRLPRSIMPANPINJAM.Caption = "LAPORAN SIMPAN PINJAM"
        Me.BRLPRSIMPANPINJAM.Id = 147
        Me.BRLPRSIMPANPINJAM.Name = "BRLPRSIMPANPINJAM"
        '
        'BRLPRHUTANG
        '
        Me.BRLPRHUTANG.Caption = "LAPORAN HUTANG"
        Me.BRLPRHUTANG.Id = 148
        Me.BRLPRHUTANG.Name = "BRLPRHUTANG"
        '
        'BRLPRPIUTANG
        '
        Me.BRLPRPIUTANG.Caption = "LAPORAN PIUTANG"
        Me.BRLPRPIUTANG.Id = 149
        Me.BRLPRPIUTANG.Name = "BRLPRPIUTANG"
        '
        'BRKASIR
        '
        Me.BRKASIR.Caption = "KASIR"
        Me.BRKASIR.Id = 150
        Me.BRKASIR.Name = "BRKASIR"
        '
        'BarButtonItem44
        '
        Me.BarButtonItem44.Caption = "SIMPAN THEMA"
        Me.BarButtonItem44.Id = 151
        Me.BarButtonItem44.Name = "BarButtonItem44"
        '
        'BRSETUPOPNAME
        '
        Me.BRSETUPOPNAME.Caption = "SETUP OPNAME"
        Me.BRSETUPOPNAME.Id = 152
        Me.BRSETUPOPNAME.Name = "BRSETUPOPNAME"
        '
        'BRBARCODE
        '
        Me.BRBARCODE.Caption = "BARCODE"
        Me.BRBARCODE.Id = 153
        Me.BRBARCODE.Name = "BRBARCODE"
        '
        'BRPENGGUNA
        '
        Me.BRPENGGUNA.Caption = "PENGGUNA"
        Me.BRPENGGUNA.Id = 154
        Me.BRPENGGUNA.Name = "BRPENGGUNA"
        '
        'BarButtonItem48
        '
        Me.BarButtonItem48.Caption = "TUTUP BUKU HARIAN"
        Me.BarButtonItem48.Id = 155
        Me.BarButtonItem48.Name = "BarButtonItem48"
        '
        'BRVOUCHER
        '
        Me.BRVOUCHER.Caption = "VOUCHER"
        Me.BRVOUCHER.Id = 156
        Me.BRVOUCHER.Name = "BRVOUCHER"
        '
        'BRKONSINYASI
        '
        Me.BRKONSINYASI.Caption = "KONSINYASI"
        Me.BRKONSINYASI.Id = 157
        Me.BRKONSINYASI.Name = "BRKONSINYASI"
        '
        'BRPEMBAYARANKONSINYASI
        '
        Me.BRPEMBAYARANKONSINYASI.Caption = "PEMBAYARAN KONSINYASI"
        Me.BRPEMBAYARANKONSINYASI.Id = 158
        Me.BRPEMBAYARANKONSINYASI.Name = "BRPEMBAYARANKONSINYASI"
        '
        'BRPENITIP
        '
        Me.BRPENITIP.Caption = "PENITIP"
        Me.BRPENITIP.Id = 159
        Me.BRPENITIP.Name = "BRPENITIP"
        '
        'appMenu
        '
        Me.appMenu.ItemLinks.Add(Me.iExit)
        Me.appMenu.Name = "appMenu"
        Me.appMenu.Ribbon = Me.ribbonControl
        '
        'ApplicationMenu1
        '
        Me.ApplicationMenu1.Name = "ApplicationMenu1"
        Me.ApplicationMenu1.Ribbon = Me.ribbonControl
        '
        'PopupMenu1
        '
        Me.PopupMenu1.Name = "PopupMenu1"
        Me.PopupMenu1.Ribbon = Me.ribbonControl
        '
        'RibbonPage1
        '
        Me.RibbonPage1.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup1, Me.RibbonPageGroup2, Me.RibbonPageGroup3, Me.RibbonPageGroup4})
        Me.RibbonPage1.Name = "RibbonPage1"
        Me.RibbonPage1.Text = "DATA"
        '
        'RibbonPageGroup1
        '
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BRMERK)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BRKATEGORI)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BRBARANG)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BRBARCODE)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BRPROMOSI)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BRVOUCHER)
        Me.RibbonPageGroup1.ItemLinks.Add(Me.BRTINGKATHARGA)
        Me.RibbonPageGroup1.Name = "RibbonPageGroup1"
        Me.RibbonPageGroup1.Text = "BARANG"
        '
        'RibbonPageGroup2
        '
        Me.RibbonPageGroup2.ItemLinks.Add(Me.BRSUPPLIER)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.BRPELANGGAN)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.BRJENISOUTLET)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.BRPENITIP)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.BRANGGOTA)
        Me.RibbonPageGroup2.ItemLinks.Add(Me.BRPEMINJAM)
        Me.RibbonPageGroup2.Name = "RibbonPageGroup2"
        Me.RibbonPageGroup2.Text = "RELASI"
        '
        'RibbonPageGroup3
        '
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BRSALES)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BRJALURSALES)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BRRUTESALES)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BRKARYAWAN)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BRPENGGUNA)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BRDIVISI)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BRGUDANG)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BRPROJECT)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BRMATAUANG)
        Me.RibbonPageGroup3.ItemLinks.Add(Me.BRASSET)
        Me.RibbonPageGroup3.Name = "RibbonPageGroup3"
        Me.RibbonPageGroup3.Text = "PERUSAHAAN"
        '
        'RibbonPageGroup4
        '
        Me.RibbonPageGroup4.ItemLinks.Add(Me.BRJUDULAKUN)
        Me.RibbonPageGroup4.ItemLinks.Add(Me.BRSUBJUDULAKUN)
        Me.RibbonPageGroup4.ItemLinks.Add(Me.BRNAMAAKUN)
        Me.RibbonPageGroup4.ItemLinks.Add(Me.BRGRUPAKUN)
        Me.RibbonPageGroup4.ItemLinks.Add(Me.BRTIPEJURNAL)
        Me.RibbonPageGroup4.Name = "RibbonPageGroup4"
        Me.RibbonPageGroup4.Text = "AKUN"
        '
        'RibbonPage2
        '
        Me.RibbonPage2.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup5, Me.RibbonPageGroup6, Me.RibbonPageGroup26, Me.RibbonPageGroup15})
        Me.RibbonPage2.Name = "RibbonPage2"
        Me.RibbonPage2.Text = "PEMBELIAN"
        '
        'RibbonPageGroup5
        '
        Me.RibbonPageGroup5.ItemLinks.Add(Me.BRORDERPEMBELIAN)
        Me.RibbonPageGroup5.ItemLinks.Add(Me.BRPEMBELIAN)
        Me.RibbonPageGroup5.ItemLinks.Add(Me.BRRETURPEMBELIAN)
        Me.RibbonPageGroup5.Name = "RibbonPageGroup5"
        Me.RibbonPageGroup5.Text = "PEMBELIAN"
        '
        'RibbonPageGroup6
        '
        Me.RibbonPageGroup6.ItemLinks.Add(Me.BRPEMBAYARANHUTANG)
        Me.RibbonPageGroup6.Name = "RibbonPageGroup6"
        Me.RibbonPageGroup6.Text = "HUTANG"
        '
        'RibbonPageGroup26
        '
        Me.RibbonPageGroup26.ItemLinks.Add(Me.BRLISTBGKELUAR)
        Me.RibbonPageGroup26.ItemLinks.Add(Me.BRLISTPENCAIRANBGKELUAR)
        Me.RibbonPageGroup26.Name = "RibbonPageGroup26"
        Me.RibbonPageGroup26.Text = "BG KELUAR"
        '
        'RibbonPageGroup15
        '
        Me.RibbonPageGroup15.ItemLinks.Add(Me.BRKONSINYASI)
        Me.RibbonPageGroup15.ItemLinks.Add(Me.BRPEMBAYARANKONSINYASI)
        Me.RibbonPageGroup15.Name = "RibbonPageGroup15"
        Me.RibbonPageGroup15.Text = "KONSINYASI"
        '
        'RibbonPage3
        '
        Me.RibbonPage3.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup7, Me.RibbonPageGroup8, Me.RibbonPageGroup27, Me.RibbonPageGroup16})
        Me.RibbonPage3.Name = "RibbonPage3"
        Me.RibbonPage3.Text = "PENJUALAN"
        '
        'RibbonPageGroup7
        '
        Me.RibbonPageGroup7.ItemLinks.Add(Me.BRORDERPENJUALAN)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.BarButtonItem40)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.BRPENJUALAN)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.BRKASIR)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.BRRETURPENJUALAN)
        Me.RibbonPageGroup7.ItemLinks.Add(Me.BRRTP)
        Me.RibbonPageGroup7.Name = "RibbonPageGroup7"
        Me.RibbonPageGroup7.Text = "PENJUALAN"
        '
        'RibbonPageGroup8
        '
        Me.RibbonPageGroup8.ItemLinks.Add(Me.BRPEMBAYARANPENJUALAN)
        Me.RibbonPageGroup8.Name = "RibbonPageGroup8"
        Me.RibbonPageGroup8.Text = "PIUTANG"
        '
        'RibbonPageGroup27
        '
        Me.RibbonPageGroup27.ItemLinks.Add(Me.BRLISTBGMASUK)
        Me.RibbonPageGroup27.ItemLinks.Add(Me.BRPENCAIRANBGMASUK)
        Me.RibbonPageGroup27.Name = "RibbonPageGroup27"
        Me.RibbonPageGroup27.Text = "BG MASUK"
        '
        'RibbonPageGroup16
        '
        Me.RibbonPageGroup16.ItemLinks.Add(Me.BarButtonItem38)
        Me.RibbonPageGroup16.ItemLinks.Add(Me.BarButtonItem39)
        Me.RibbonPageGroup16.ItemLinks.Add(Me.BarButtonItem41)
        Me.RibbonPageGroup16.Name = "RibbonPageGroup16"
        Me.RibbonPageGroup16.Text = "MONITOR SALES"
        '
        'RibbonPage8
        '
        Me.RibbonPage8.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup19, Me.RibbonPageGroup21})
        Me.RibbonPage8.Name = "RibbonPage8"
        Me.RibbonPage8.Text = "MANAJEMEN STOCK"
        '
        'RibbonPageGroup19
        '
        Me.RibbonPageGroup19.ItemLinks.Add(Me.BROPNAME)
        Me.RibbonPageGroup19.ItemLinks.Add(Me.BRHITUNGFISIK)
        Me.RibbonPageGroup19.ItemLinks.Add(Me.BarButtonItem35)
        Me.RibbonPageGroup19.ItemLinks.Add(Me.BRTRANSFERSTOCK)
        Me.RibbonPageGroup19.ItemLinks.Add(Me.BRSTOCKGUDANG)
        Me.RibbonPageGroup19.ItemLinks.Add(Me.BRSETTINGHARGA)
        Me.RibbonPageGroup19.Name = "RibbonPageGroup19"
        Me.RibbonPageGroup19.Text = "STOCK"
        '
        'RibbonPageGroup21
        '
        Me.RibbonPageGroup21.ItemLinks.Add(Me.BRRAKITAN)
        Me.RibbonPageGroup21.ItemLinks.Add(Me.BarButtonItem32)
        Me.RibbonPageGroup21.Name = "RibbonPageGroup21"
        Me.RibbonPageGroup21.Text = "RAKITAN"
        '
        'RibbonPage9
        '
        Me.RibbonPage9.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup24})
        Me.RibbonPage9.Name = "RibbonPage9"
        Me.RibbonPage9.Text = "DO"
        '
        'RibbonPageGroup24
        '
        Me.RibbonPageGroup24.ItemLinks.Add(Me.BarButtonItem25)
        Me.RibbonPageGroup24.ItemLinks.Add(Me.BarButtonItem26)
        Me.RibbonPageGroup24.Name = "RibbonPageGroup24"
        Me.RibbonPageGroup24.Text = "DO"
        '
        'RibbonPage5
        '
        Me.RibbonPage5.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup20, Me.RibbonPageGroup22, Me.RibbonPageGroup23})
        Me.RibbonPage5.Name = "RibbonPage5"
        Me.RibbonPage5.Text = "INTERNAL"
        '
        'RibbonPageGroup20
        '
        Me.RibbonPageGroup20.ItemLinks.Add(Me.BarButtonItem27)
        Me.RibbonPageGroup20.ItemLinks.Add(Me.BarButtonItem28)
        Me.RibbonPageGroup20.Name = "RibbonPageGroup20"
        Me.RibbonPageGroup20.Text = "HUTANG PIUTANG INTERNAL"
        '
        'RibbonPageGroup22
        '
        Me.RibbonPageGroup22.ItemLinks.Add(Me.BarButtonItem29)
        Me.RibbonPageGroup22.ItemLinks.Add(Me.BarButtonItem36)
        Me.RibbonPageGroup22.Name = "RibbonPageGroup22"
        Me.RibbonPageGroup22.Text = "PENGGAJIAN"
        '
        'RibbonPageGroup23
        '
        Me.RibbonPageGroup23.ItemLinks.Add(Me.BarButtonItem48)
        Me.RibbonPageGroup23.Name = "RibbonPageGroup23"
        Me.RibbonPageGroup23.Text = "TUTUP BUKU"
        '
        'RibbonPage4
        '
        Me.RibbonPage4.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup17, Me.RibbonPageGroup14})
        Me.RibbonPage4.Name = "RibbonPage4"
        Me.RibbonPage4.Text = "PENGIRIMAN"
        '
        'RibbonPageGroup17
        '
        Me.RibbonPageGroup17.ItemLinks.Add(Me.BRPENGIRIMAN)
        Me.RibbonPageGroup17.Name = "RibbonPageGroup17"
        Me.RibbonPageGroup17.Text = "PENGIRIMAN"
        '
        'RibbonPageGroup14
        '
        Me.RibbonPageGroup14.ItemLinks.Add(Me.BRLPRPENGIRIMAN)
        Me.RibbonPageGroup14.Name = "RibbonPageGroup14"
        Me.RibbonPageGroup14.Text = "LAPORAN"
        '
        'RibbonPage6
        '
        Me.RibbonPage6.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup9, Me.RibbonPageGroup10, Me.RibbonPageGroup11})
        Me.RibbonPage6.Name = "RibbonPage6"
        Me.RibbonPage6.Text = "AKUNTANSI"
        '
        'RibbonPageGroup9
        '
        Me.RibbonPageGroup9.ItemLinks.Add(Me.BarButtonItem5)
        Me.RibbonPageGroup9.ItemLinks.Add(Me.BRJURNAL)
        Me.RibbonPageGroup9.ItemLinks.Add(Me.BRKASMASUK)
        Me.RibbonPageGroup9.ItemLinks.Add(Me.BRKASKELUAR)
        Me.RibbonPageGroup9.ItemLinks.Add(Me.BRLISTJURNAL)
        Me.RibbonPageGroup9.ItemLinks.Add(Me.BRTUTUPJURNAL)
        Me.RibbonPageGroup9.Name = "RibbonPageGroup9"
        Me.RibbonPageGroup9.Text = "JURNAL"
        '
        'RibbonPageGroup10
        '
        Me.RibbonPageGroup10.ItemLinks.Add(Me.BRHUTANGAWAL)
        Me.RibbonPageGroup10.ItemLinks.Add(Me.BRPIUTANGAWAL)
        Me.RibbonPageGroup10.Name = "RibbonPageGroup10"
        Me.RibbonPageGroup10.Text = "SALDO AWAL"
        '
        'RibbonPageGroup11
        '
        Me.RibbonPageGroup11.ItemLinks.Add(Me.BRSETUPAKUN)
        Me.RibbonPageGroup11.Name = "RibbonPageGroup11"
        Me.RibbonPageGroup11.Text = "SETUP"
        '
        'RibbonPage7
        '
        Me.RibbonPage7.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup12, Me.RibbonPageGroup13})
        Me.RibbonPage7.Name = "RibbonPage7"
        Me.RibbonPage7.Text = "LAPORAN"
        '
        'RibbonPageGroup12
        '
        Me.RibbonPageGroup12.ItemLinks.Add(Me.BRLPRPEMBELIAN)
        Me.RibbonPageGroup12.ItemLinks.Add(Me.BRLPRPENJUALAN)
        Me.RibbonPageGroup12.ItemLinks.Add(Me.BarButtonItem1)
        Me.RibbonPageGroup12.ItemLinks.Add(Me.BRLPRSTOCK)
        Me.RibbonPageGroup12.ItemLinks.Add(Me.BRLPRAKUNTANSI)
        Me.RibbonPageGroup12.ItemLinks.Add(Me.BRLPRHUTANG)
        Me.RibbonPageGroup12.ItemLinks.Add(Me.BRLPRPIUTANG)
        Me.RibbonPageGroup12.Name = "RibbonPageGroup12"
        Me.RibbonPageGroup12.Text = "LAPORAN"
        '
        'RibbonPageGroup13
        '
        Me.RibbonPageGroup13.ItemLinks.Add(Me.BarButtonItem2)
        Me.RibbonPageGroup13.ItemLinks.Add(Me.BarButtonItem3)
        Me.RibbonPageGroup13.Name = "RibbonPageGroup13"
        Me.RibbonPageGroup13.Text = "MONITOR"
        '
        'RibbonPage10
        '
        Me.RibbonPage10.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup25})
        Me.RibbonPage10.Name = "RibbonPage10"
        Me.RibbonPage10.Text = "SIMPAN PINJAM"
        '
        'RibbonPageGroup25
        '
        Me.RibbonPageGroup25.ItemLinks.Add(Me.BRJENISSIMPANAN)
        Me.RibbonPageGroup25.ItemLinks.Add(Me.BRSIMPANAN)
        Me.RibbonPageGroup25.ItemLinks.Add(Me.BRTARIKKAN)
        Me.RibbonPageGroup25.ItemLinks.Add(Me.BRCETAKBUKUTABUNGAN)
        Me.RibbonPageGroup25.ItemLinks.Add(Me.BRSIMPANANANGGOTA)
        Me.RibbonPageGroup25.ItemLinks.Add(Me.BRHITUNGBUNGA)
        Me.RibbonPageGroup25.ItemLinks.Add(Me.BRPINJAMAN)
        Me.RibbonPageGroup25.ItemLinks.Add(Me.BRCETAKPINJAMAN)
        Me.RibbonPageGroup25.ItemLinks.Add(Me.BRANGSURANJATUHTEMPO)
        Me.RibbonPageGroup25.ItemLinks.Add(Me.BRHITUNGDENDA)
        Me.RibbonPageGroup25.ItemLinks.Add(Me.BRPEMBAYARANANGSURAN)
        Me.RibbonPageGroup25.ItemLinks.Add(Me.BRPEMBAYARANDENDA)
        Me.RibbonPageGroup25.ItemLinks.Add(Me.BRLPRSIMPANPINJAM)
        Me.RibbonPageGroup25.ItemLinks.Add(Me.BRSETUPAKUNSIMPANPINJAM)
        Me.RibbonPageGroup25.Name = "RibbonPageGroup25"
        Me.RibbonPageGroup25.Text = "SIMPAN PINJAM"
        '
        'helpRibbonPage
        '
        Me.helpRibbonPage.Groups.AddRange(New DevExpress.XtraBars.Ribbon.RibbonPageGroup() {Me.RibbonPageGroup18, Me.helpRibbonPageGroup})
        Me.helpRibbonPage.Name = "helpRibbonPage"
        Me.helpRibbonPage.Text = "PENGATURAN"
        '
        'RibbonPageGroup18
        '
        Me.RibbonPageGroup18.ItemLinks.Add(Me.BRSETUPPERUSAHAAN)
        Me.RibbonPageGroup18.ItemLinks.Add(Me.BRSETUPDATABASE)
        Me.RibbonPageGroup18.ItemLinks.Add(Me.BRHAKAKSES)
        Me.RibbonPageGroup18.ItemLinks.Add(Me.BRSETTINGSTOCK)
        Me.RibbonPageGroup18.ItemLinks.Add(Me.BRSETUPOPNAME)
        Me.RibbonPageGroup18.ItemLinks.Add(Me.BarButtonItem33)
        Me.RibbonPageGroup18.ItemLinks.Add(Me.BarButtonItem31)
        Me.RibbonPageGroup18.Name = "RibbonPageGroup18"
        Me.RibbonPageGroup18.Text = "SETUP"
        '
        'helpRibbonPageGroup
        '
        Me.helpRibbonPageGroup.ItemLinks.Add(Me.rgbiSkins)
        Me.helpRibbonPageGroup.ItemLinks.Add(Me.BarButtonItem44)
        Me.helpRibbonPageGroup.ItemLinks.Add(Me.BarButtonItem71)
        Me.helpRibbonPageGroup.ItemLinks.Add(Me.BREXIT)
        Me.helpRibbonPageGroup.Name = "helpRibbonPageGroup"
        Me.helpRibbonPageGroup.Text = "APLIKASI"
        '
        'ribbonStatusBar
        '
        Me.ribbonStatusBar.ItemLinks.Add(Me.BarStaticItem2)
        Me.ribbonStatusBar.ItemLinks.Add(Me.KODE)
        Me.ribbonStatusBar.ItemLinks.Add(Me.BarStaticItem1)
        Me.ribbonStatusBar.ItemLinks.Add(Me.NAMA)
        Me.ribbonStatusBar.ItemLinks.Add(Me.BarStaticItem3)
        Me.ribbonStatusBar.ItemLinks.Add(Me.HAKAKSES)
        Me.ribbonStatusBar.ItemLinks.Add(Me.BarStaticItem5)
        Me.ribbonStatusBar.ItemLinks.Add(Me.BRPPN)
        Me.ribbonStatusBar.ItemLinks.Add(Me.BRMETODEPPN)
        Me.ribbonStatusBar.ItemLinks.Add(Me.siStatus)
        Me.ribbonStatusBar.ItemLinks.Add(Me.TANGGAL)
        Me.ribbonStatusBar.ItemLinks.Add(Me.WAKTU)
        Me.ribbonStatusBar.ItemLinks.Add(Me.BarStaticItem4)
        Me.ribbonStatusBar.ItemLinks.Add(Me.DIVISI)
        Me.ribbonStatusBar.Location = New System.Drawing.Point(0, 689)
        Me.ribbonStatusBar.Name = "ribbonStatusBar"
        Me.ribbonStatusBar.Ribbon = Me.ribbonControl
        Me.ribbonStatusBar.Size = New System.Drawing.Size(1280, 31)
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'RepositoryItemFontEdit1
        '
        Me.RepositoryItemFontEdit1.Name = "RepositoryItemFontEdit1"
        '
        'RepositoryItemSpreadsheetFontSizeEdit1
        '
        Me.RepositoryItemSpreadsheetFontSizeEdit1.Name = "RepositoryItemSpreadsheetFontSizeEdit1"
        '
        'RepositoryItemPopupGalleryEdit1
        '
        Me.RepositoryItemPopupGalleryEdit1.Name = "RepositoryItemPopupGalleryEdit1"
        '
        'RepositoryItemLookUpEdit1
        '
        Me.RepositoryItemLookUpEdit1.Name = "RepositoryItemLookUpEdit1"
        '
        'RepositoryItemHyperLinkEdit1
        '
        Me.RepositoryItemHyperLinkEdit1.Name = "RepositoryItemHyperLinkEdit1"
        '
        'RepositoryItemHypertextLabel1
        '
        Me.RepositoryItemHypertextLabel1.Name = "RepositoryItemHypertextLabel1"
        '
        'CommandBarGalleryDropDown1
        '
        Me.CommandBarGalleryDropDown1.Name = "CommandBarGalleryDropDown1"
        Me.CommandBarGalleryDropDown1.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown2
        '
        Me.CommandBarGalleryDropDown2.Name = "CommandBarGalleryDropDown2"
        Me.CommandBarGalleryDropDown2.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown3
        '
        Me.CommandBarGalleryDropDown3.Name = "CommandBarGalleryDropDown3"
        Me.CommandBarGalleryDropDown3.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown4
        '
        Me.CommandBarGalleryDropDown4.Name = "CommandBarGalleryDropDown4"
        Me.CommandBarGalleryDropDown4.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown5
        '
        Me.CommandBarGalleryDropDown5.Name = "CommandBarGalleryDropDown5"
        Me.CommandBarGalleryDropDown5.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown6
        '
        Me.CommandBarGalleryDropDown6.Name = "CommandBarGalleryDropDown6"
        Me.CommandBarGalleryDropDown6.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown7
        '
        Me.CommandBarGalleryDropDown7.Name = "CommandBarGalleryDropDown7"
        Me.CommandBarGalleryDropDown7.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown8
        '
        Me.CommandBarGalleryDropDown8.Name = "CommandBarGalleryDropDown8"
        Me.CommandBarGalleryDropDown8.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown9
        '
        Me.CommandBarGalleryDropDown9.Name = "CommandBarGalleryDropDown9"
        Me.CommandBarGalleryDropDown9.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown10
        '
        Me.CommandBarGalleryDropDown10.Name = "CommandBarGalleryDropDown10"
        Me.CommandBarGalleryDropDown10.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown11
        '
        Me.CommandBarGalleryDropDown11.Name = "CommandBarGalleryDropDown11"
        Me.CommandBarGalleryDropDown11.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown12
        '
        Me.CommandBarGalleryDropDown12.Name = "CommandBarGalleryDropDown12"
        Me.CommandBarGalleryDropDown12.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown13
        '
        Me.CommandBarGalleryDropDown13.Name = "CommandBarGalleryDropDown13"
        Me.CommandBarGalleryDropDown13.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown14
        '
        Me.CommandBarGalleryDropDown14.Name = "CommandBarGalleryDropDown14"
        Me.CommandBarGalleryDropDown14.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown15
        '
        Me.CommandBarGalleryDropDown15.Name = "CommandBarGalleryDropDown15"
        Me.CommandBarGalleryDropDown15.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown16
        '
        Me.CommandBarGalleryDropDown16.Name = "CommandBarGalleryDropDown16"
        Me.CommandBarGalleryDropDown16.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown17
        '
        Me.CommandBarGalleryDropDown17.Name = "CommandBarGalleryDropDown17"
        Me.CommandBarGalleryDropDown17.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown18
        '
        Me.CommandBarGalleryDropDown18.Name = "CommandBarGalleryDropDown18"
        Me.CommandBarGalleryDropDown18.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown19
        '
        Me.CommandBarGalleryDropDown19.Name = "CommandBarGalleryDropDown19"
        Me.CommandBarGalleryDropDown19.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown20
        '
        Me.CommandBarGalleryDropDown20.Name = "CommandBarGalleryDropDown20"
        Me.CommandBarGalleryDropDown20.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown21
        '
        Me.CommandBarGalleryDropDown21.Name = "CommandBarGalleryDropDown21"
        Me.CommandBarGalleryDropDown21.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown22
        '
        Me.CommandBarGalleryDropDown22.Name = "CommandBarGalleryDropDown22"
        Me.CommandBarGalleryDropDown22.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown23
        '
        Me.CommandBarGalleryDropDown23.Name = "CommandBarGalleryDropDown23"
        Me.CommandBarGalleryDropDown23.Ribbon = Me.ribbonControl
        '
        'CommandBarGalleryDropDown24
        '
        Me.CommandBarGalleryDropDown24.Name = "CommandBarGalleryDropDown24"
        Me.CommandBarGalleryDropDown24.Ribbon = Me.ribbonControl
        '
        'mailGroup
        '
        Me.mailGroup.Caption = "Mail"
        Me.mailGroup.Name = "mailGroup"
        '
        'organizerGroup
        '
        Me.organizerGroup.Caption = "Organizer"
        Me.organizerGroup.Name = "organizerGroup"
        '
        'inboxItem
        '
        Me.inboxItem.Caption = "Inbox"
        Me.inboxItem.Name = "inboxItem"
        '
        'outboxItem
        '
        Me.outboxItem.Caption = "Outbox"
        Me.outboxItem.Name = "outboxItem"
        '
        'draftsItem
        '
        Me.draftsItem.Caption = "Drafts"
        Me.draftsItem.Name = "draftsItem"
        '
        'trashItem
        '
        Me.trashItem.Caption = "Trash"
        Me.trashItem.Name = "trashItem"
        '
        'calendarItem
        '
        Me.calendarItem.Caption = "Calendar"
        Me.calendarItem.Name = "calendarItem"
        '
        'tasksItem
        '
        Me.tasksItem.Caption = "Tasks"
        Me.tasksItem.Name = "tasksItem"
        '
        'DocumentManager1
        '
        Me.DocumentManager1.MdiParent = Me
        Me.DocumentManager1.MenuManager = Me.ribbonControl
        Me.DocumentManager1.View = Me.TabbedView1
        Me.DocumentManager1.ViewCollection.AddRange(New DevExpress.XtraBars.Docking2010.Views.BaseView() {Me.TabbedView1})
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 1000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1280, 720)
        Me.Controls.Add(Me.ribbonStatusBar)
        Me.Controls.Add(Me.ribbonControl)
        Me.IsMdiContainer = True
        Me.Name = "Form1"
        Me.Ribbon = Me.ribbonControl
        Me.StatusBar = Me.ribbonStatusBar
        Me.Text = "APOS"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.ribbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ApplicationMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PopupMenu1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.appMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ribbonImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ribbonImageCollectionLarge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.navbarImageCollection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.navbarImageCollectionLarge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemFontEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSpreadsheetFontSizeEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPopupGalleryEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CommandBarGalleryDropDown24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHypertextLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocumentManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabbedView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents BRPENJUALAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRRETURPENJUALAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRPEMBAYARANPENJUALAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem24 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRLISTJURNAL As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRJURNAL As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRKASMASUK As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRKASKELUAR As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRTUTUPJURNAL As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup18 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BRSETUPAKUN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRSETUPPERUSAHAAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRSETUPDATABASE As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BROPNAME As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem34 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRRAKITAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPage8 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup19 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup21 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BRLPRPEMBELIAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRLPRPENJUALAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRLPRAKUNTANSI As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRLPRSTOCK As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRLPRSIMPANPINJAM As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRLPRHUTANG As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRLPRPIUTANG As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRKASIR As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem44 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRSETUPOPNAME As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRBARCODE As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRPENGGUNA As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem48 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRVOUCHER As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRKONSINYASI As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRPEMBAYARANKONSINYASI As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRPENITIP As DevExpress.XtraBars.BarButtonItem
End Class
