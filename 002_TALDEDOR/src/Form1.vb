' Declares the controls and private state of the main ribbon window, a DevExpress RibbonForm whose
' class is split across partial files. The fields marked WithEvents hold ribbon pages, groups,
' buttons, status items, galleries, a timer and a tabbed document manager, so their events can be
' bound with Handles clauses. Below them, constants label a login job, three FIFO rebuild jobs and
' a closing job. Plain private fields then hold extra bar items, one BackgroundWorker per job,
' WaitForm1 references paired with those workers, and two flags about closing the form.
Imports DevExpress.XtraEditors
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.XtraBars
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.ComponentModel
Imports System.Threading

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form1
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a different instance to one moves any
    ''' Handles-bound handlers to the new object, and setting it to Nothing detaches them.
    ''' </summary>
    Friend WithEvents iExit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents siStatus As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents rgbiSkins As DevExpress.XtraBars.RibbonGalleryBarItem
    Friend WithEvents helpRibbonPage As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents helpRibbonPageGroup As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents iHelp As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents iAbout As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents appMenu As DevExpress.XtraBars.Ribbon.ApplicationMenu
    Friend WithEvents ribbonStatusBar As DevExpress.XtraBars.Ribbon.RibbonStatusBar
    Friend WithEvents ribbonImageCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents ribbonImageCollectionLarge As DevExpress.Utils.ImageCollection
    Friend WithEvents mailGroup As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents organizerGroup As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents inboxItem As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents outboxItem As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents draftsItem As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents trashItem As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents calendarItem As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents tasksItem As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents navbarImageCollection As DevExpress.Utils.ImageCollection
    Friend WithEvents navbarImageCollectionLarge As DevExpress.Utils.ImageCollection
    ''' <summary>
    ''' The ten BarButtonGroup fields are numbered rather than named, so the only way to tell them
    ''' apart is by the items placed in each.
    ''' </summary>
    Friend WithEvents BarButtonGroup1 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BarButtonGroup2 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BarButtonGroup3 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BarButtonGroup4 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BarButtonGroup5 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BarButtonGroup6 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BarButtonGroup7 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BarButtonGroup8 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BarButtonGroup9 As DevExpress.XtraBars.BarButtonGroup
    Friend WithEvents BarButtonGroup10 As DevExpress.XtraBars.BarButtonGroup
    ''' <summary>
    ''' The BR-prefixed buttons are kept under their own names and are the items whose ItemClick
    ''' events can be bound by Handles clauses; buttons left with generic numbered names, such as
    ''' BarButtonItem13, are told apart only by their number.
    ''' </summary>
    Friend WithEvents BRMERK As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRKATEGORI As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRBARANG As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRSUPPLIER As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRANGGOTA As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRPELANGGAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRJALURSALES As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRJUDULAKUN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRSUBJUDULAKUN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRNAMAAKUN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRKUNCIAKUN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRDIVISI As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem13 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRSALES As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' Ribbon pages and groups are containers only; a button appears on screen only after it is
    ''' added to a group's ItemLinks, so declaring a field alone shows nothing.
    ''' </summary>
    Friend WithEvents RibbonPage1 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPageGroup1 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup2 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup3 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup4 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPage2 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPage3 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPage6 As DevExpress.XtraBars.Ribbon.RibbonPage
    Friend WithEvents RibbonPage7 As DevExpress.XtraBars.Ribbon.RibbonPage
    ''' <summary>
    ''' Repository items are shared editor settings for BarEditItem controls; one repository item
    ''' can back several bar editors, so changing its properties affects every editor linked to it.
    ''' </summary>
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemFontEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemFontEdit
    Friend WithEvents RepositoryItemSpreadsheetFontSizeEdit1 As DevExpress.XtraSpreadsheet.Design.RepositoryItemSpreadsheetFontSizeEdit
    Friend WithEvents RepositoryItemPopupGalleryEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemPopupGalleryEdit
    ''' <summary>
    ''' There are exactly 24 CommandBarGalleryDropDown fields here, numbered 1 to 24.
    ''' </summary>
    Friend WithEvents CommandBarGalleryDropDown1 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown2 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown3 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown4 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown5 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown6 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown7 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown8 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown9 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown10 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown11 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown12 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown13 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown14 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown15 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown16 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown17 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown18 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown19 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown20 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown21 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown22 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown23 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    Friend WithEvents CommandBarGalleryDropDown24 As DevExpress.XtraBars.Commands.CommandBarGalleryDropDown
    ''' <summary>
    ''' TANGGAL and WAKTU are declared as clickable BarButtonItems, not static labels, so they raise
    ''' ItemClick when pressed.
    ''' </summary>
    Friend WithEvents TANGGAL As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents WAKTU As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents NAMA As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem3 As DevExpress.XtraBars.BarStaticItem
    ''' <summary>
    ''' NAMA and HAKAKSES are BarStaticItem status cells, which only display Caption text and take
    ''' no input.
    ''' </summary>
    Friend WithEvents HAKAKSES As DevExpress.XtraBars.BarStaticItem
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so a Tick handler may update bar item
    ''' captions directly, but long work inside it freezes the window for that time.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents BRORDERPEMBELIAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRPEMBELIAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRRETURPEMBELIAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem18 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRPEMBAYARANHUTANG As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents RibbonPageGroup5 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup6 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup7 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup8 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup9 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup10 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup11 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup12 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup13 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup15 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents RibbonPageGroup16 As DevExpress.XtraBars.Ribbon.RibbonPageGroup
    Friend WithEvents BRORDERPENJUALAN As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRRUTESALES As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem38 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem39 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem40 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem41 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem42 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStaticItem5 As DevExpress.XtraBars.BarStaticItem
    ''' <summary>
    ''' BRPPN and BRMETODEPPN are static items, so the values they show are set through Caption in
    ''' code rather than typed in by the user.
    ''' </summary>
    Friend WithEvents BRPPN As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BRMETODEPPN As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarStaticItem4 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents RepositoryItemLookUpEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit
    Friend WithEvents BarEditItem1 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemHyperLinkEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents RepositoryItemHypertextLabel1 As DevExpress.XtraEditors.Repository.RepositoryItemHypertextLabel
    Friend WithEvents DIVISI As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' DocumentManager1 with TabbedView1 shows child forms as tabs; in a tabbed view each document
    ''' is a tab, and closing the tab closes its form.
    ''' </summary>
    Friend WithEvents DocumentManager1 As DevExpress.XtraBars.Docking2010.DocumentManager
    Friend WithEvents TabbedView1 As DevExpress.XtraBars.Docking2010.Views.Tabbed.TabbedView
    Friend WithEvents BRPROJECT As DevExpress.XtraBars.BarButtonItem

    ''' <summary>
    ''' These five strings are fixed labels whose names match the five BackgroundWorker fields
    ''' below: one for login, three for the FIFO rebuilds and one for closing the application. As
    ''' constants they cannot change at run time.
    ''' </summary>
    Private Const LoginWorkerProcessName As String = "login"
    ''' <summary>
    ''' A single whole-number limit, 30, shared by every login step; if it is handed to an ADO.NET
    ''' CommandTimeout, that value is in seconds, and zero there would mean waiting without limit.
    ''' </summary>
    Private Const LoginStepCommandTimeoutSeconds As Integer = 30
    Private Const RebuildFifoBeliProcessName As String = "rebuild FIFO beli"
    Private Const RebuildFifoPenyesuaianProcessName As String = "rebuild FIFO penyesuaian"
    Private Const RebuildFifoJualProcessName As String = "rebuild FIFO jual"
    Private Const AppCloseWorkerProcessName As String = "penutupan aplikasi"
    ' The update address defaults (DefaultUpdateVersionUrl, DefaultUpdateZipUrl,
    ' DefaultUpdateZipSha256Url) are declared once, in Form1.MenuClicksAndUpdates.vb next to their readers.
    ''' <summary>
    ''' This is a bare file name with no folder part, so the directory it is looked up in is decided
    ''' wherever the name is combined with a path.
    ''' </summary>
    Private Const UpdaterExeName As String = "APOSUpdater.exe"

    ''' <summary>
    ''' The header and status items below are Private and lack WithEvents, so they stay Nothing
    ''' until code creates them, and any event on them has to be wired with AddHandler rather than
    ''' Handles.
    ''' </summary>
    Private _headerCompanyItem As BarStaticItem
    Private _headerBuildItem As BarStaticItem
    Private _headerSupportItem As BarStaticItem
    ''' <summary>
    ''' A single image for the header, held in a field so the same object can be reused instead of
    ''' being built again each time it is needed.
    ''' </summary>
    Private _headerBlueDotImage As Image
    Private _statusNamaDivisiLabel As BarStaticItem
    Private _statusNamaDivisiValue As BarStaticItem
    ''' <summary>
    ''' The three rebuild buttons are plain fields, so their click handlers must be attached with
    ''' AddHandler when the buttons are created.
    ''' </summary>
    Private _rebuildFifoBeliButton As BarButtonItem
    Private _rebuildFifoJualButton As BarButtonItem
    Private _rebuildFifoPenyesuaianButton As BarButtonItem
    ''' <summary>
    ''' Each FIFO rebuild has its own BackgroundWorker, so one rebuild can be checked with IsBusy
    ''' without looking at the others; calling RunWorkerAsync on a worker that is still busy throws
    ''' InvalidOperationException.
    ''' </summary>
    Private _rebuildFifoWorker As BackgroundWorker
    Private _rebuildJualWorker As BackgroundWorker
    Private _rebuildPenyesuaianWorker As BackgroundWorker
    ''' <summary>
    ''' One WaitForm1 reference serves all three rebuild workers, so whichever code shows it and
    ''' whichever closes it both go through this same field.
    ''' </summary>
    Private _rebuildFifoWaitForm As WaitForm1
    ''' <summary>
    ''' The login worker's DoWork runs on a thread-pool thread, so it must not touch controls. Its
    ''' RunWorkerCompleted event is raised on the UI thread when the worker was started from there,
    ''' and that is where results can be applied.
    ''' </summary>
    Private _loginBackgroundWorker As BackgroundWorker
    Private _loginWaitForm As WaitForm1
    ''' <summary>
    ''' Kept in a field so the FLOGIN instance outlives the method that assigns it and can be
    ''' reached later from the worker's event handlers.
    ''' </summary>
    Private _pendingLoginForm As FLOGIN
    ''' <summary>
    ''' The closing job has its own worker and wait form, separate from the login and rebuild pairs,
    ''' so none of them depends on another's state.
    ''' </summary>
    Private _appCloseBackgroundWorker As BackgroundWorker
    Private _appCloseWaitForm As WaitForm1
    ''' <summary>
    ''' Both flags start False, as every Boolean field does. Until code sets
    ''' _allowCloseAfterBackgroundCheck to True it grants no permission to close, and
    ''' _isAppCloseCheckRunning can tell a repeated close request apart from the first one.
    ''' </summary>
    Private _allowCloseAfterBackgroundCheck As Boolean
    Private _isAppCloseCheckRunning As Boolean
End Class
