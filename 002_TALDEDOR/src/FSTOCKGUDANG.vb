Imports System.Data.Odbc
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraEditors

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FSTOCKGUDANG
    Inherits DevExpress.XtraEditors.XtraForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private stockDataTable As DataTable
    Private activeFilterClause As String
    Private fifoMasterDetailView As DevExpress.XtraGrid.Views.Grid.GridView
    Private fifoLayerCacheTable As DataTable
    Private Const FifoRelationName As String = "FifoDetailRel"
    Private forceHppFromFifoDisplay As Boolean = False
    Private waitRepairForm As WaitForm1

    ''' <summary>
    ''' InitializeComponent must run first, because every designer field above is Nothing until it
    ''' does, and any code placed before it that touches a control would fail.
    ''' </summary>
    Public Sub New()

        InitializeComponent()

        'Tambahkan kode setelah InitializeComponent() di dalam New
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when this runs from the finalizer, and then managed objects must not
        ' be touched, so only an explicit Dispose releases the component container. components
        ' stays Nothing when the designer created nothing that needs it, hence the check.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This base call runs on both paths, so the form always releases its own window handle and
        ' child controls; leaving it out would leak them.
        MyBase.Dispose(disposing)
    End Sub

End Class
