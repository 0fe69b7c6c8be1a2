' Declares the controls and private state of a DevExpress XtraForm partial class: context-menu
' items, a timer, toolbar bar items, grid columns, in-cell button editors, and text and data
' fields. The constructor builds the controls through InitializeComponent. Dispose releases the
' components container and then hands off to the base form.
Imports System.Data.OleDb
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors.Repository
Imports System.Data.SqlClient
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrintingLinks
Imports System.Drawing.Text
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraCharts
Imports DevExpress.XtraReports.UI
Imports DevExpress.DataAccess

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FLISTPENJUALAN
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets handlers elsewhere in this partial class attach to these controls
    ''' with Handles clauses. Each field stays Nothing until something assigns it.
    ''' </summary>
    Friend WithEvents KIRIMULANGFAKTURDIGITALToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents EDITEKSPEDISIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JUMLAHCOLIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CETAKDUSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BarButtonItem12 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem13 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnPerbaikiStock As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' These are the grid's GridColumn objects. The data field a column binds to is a property set
    ''' on the column object, not this variable's name.
    ''' </summary>
    Friend WithEvents KodeSi As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TanggalFaktur As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TanggalJatuhTempo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NamaPelanggan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NamaSales As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Status As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Biaya As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Subtotal As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Pajak As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Total As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TanggalEdit As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents kodedivisi As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ekspedisi As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents keterangan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents kodepelanggan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Coli As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents kodeperjalanan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LamaKirim As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BarButtonItem14 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnNomorInvoiceTerloncat As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' Unlike the neighbouring button items, this is a BarCheckItem, so it keeps a checked or
    ''' unchecked state.
    ''' </summary>
    Friend WithEvents btnBelumTutupBuku As DevExpress.XtraBars.BarCheckItem
    Friend WithEvents btnFifoDeveloper As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents btnLaporanKinerja As DevExpress.XtraBars.BarButtonItem

    Dim filename As String = "(Application.StartupPath)_listpenjualan.xml"
    ''' <summary>
    ''' These button-edit repository items can be assigned to a column's ColumnEdit to show
    ''' clickable buttons inside grid cells.
    ''' </summary>
    Private repoKunci As RepositoryItemButtonEdit
    Private repoBuka As RepositoryItemButtonEdit
    Private repoWa As RepositoryItemButtonEdit

    ''' <summary>
    ''' Starts False, so whatever set-up this flag guards has not run yet when the form is
    ''' constructed.
    ''' </summary>
    Private isKunciColumnInitialized As Boolean = False
    Private menuPeriksaStatusFaktur As ToolStripMenuItem
    Private menuCekHistoryPenjualan As ToolStripMenuItem

    ''' <summary>
    ''' This pair of images can represent the on and off states of the check item.
    ''' </summary>
    Private btnBelumTutupBukuOnImage As Image
    Private btnBelumTutupBukuOffImage As Image

    Private withmsg As Boolean = False
    Private dttable As DataTable
    Private int_bulan As Integer
    Dim phone As String
    Dim header As String
    Dim detail As String
    Dim footer As String

    Private _nama As String
    Private _alamat As String
    Private _notelp As String
    Private _email As String

    ''' <summary>
    ''' InitializeComponent must come first, because the WithEvents control fields are Nothing until
    ''' it creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components can be Nothing when no container-owned components were created. disposing is
        ' False on the finalizer path, so managed objects are left alone then.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs in both cases, so the form's own resources are released either
        ' way.
        MyBase.Dispose(disposing)
    End Sub
End Class
