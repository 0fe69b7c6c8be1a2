' Designer-side partial of a DevExpress XtraForm that declares the form's controls as WithEvents
' fields: a tab page, two controls of the project's own button types, four lookup editors with
' four labels, and a bar manager with one bar, four dock controls and one button item. The
' constructor runs InitializeComponent, and Dispose releases the components container before
' disposing the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FSETUPAKUNTRANSAKSI
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit Dispose call, not during finalization, and
        ' is skipped when no container exists.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form disposes its own resources in every case, whether or not the container
        ' existed.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods in other parts of this partial class attach to these
    ''' controls through Handles clauses.
    ''' </summary>
    Friend WithEvents XtraTabPage9 As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents Button17 As TALDEDOR.BtnKeluarFix
    Friend WithEvents Button18 As TALDEDOR.BtnSimpanFix
    Friend WithEvents LOOKUPAKUNHITUNGFISIKK As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents LOOKUPAKUNHITUNGFISIKD As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TXTKODEAKUNBIAYAPELUNASANHUTANG As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents TXTKODEAKUNBIAYAPIUTANG As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarButtonItem1 As DevExpress.XtraBars.BarButtonItem

    ''' <summary>
    ''' Each new form instance starts with this flag set to False.
    ''' </summary>
    Dim _isSaveAll As Boolean = False

    ''' <summary>
    ''' InitializeComponent runs first because the control fields above start as Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
