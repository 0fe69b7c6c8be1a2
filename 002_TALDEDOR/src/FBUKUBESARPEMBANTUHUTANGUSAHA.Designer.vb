<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBUKUBESARPEMBANTUHUTANGUSAHA
    Inherits DevExpress.XtraEditors.XtraForm

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlFilter = New DevExpress.XtraEditors.PanelControl()
        Me.lblAkun = New DevExpress.XtraEditors.LabelControl()
        Me.lkpAkun = New DevExpress.XtraEditors.LookUpEdit()
        Me.lblTanggal = New DevExpress.XtraEditors.LabelControl()
        Me.dtTanggalAkhir = New DevExpress.XtraEditors.DateEdit()
        Me.btnRefresh = New DevExpress.XtraEditors.SimpleButton()
        Me.btnExcel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnKeluar = New DevExpress.XtraEditors.SimpleButton()
        Me.pnlSummary = New DevExpress.XtraEditors.PanelControl()
        Me.lblGlTitle = New DevExpress.XtraEditors.LabelControl()
        Me.lblGlValue = New DevExpress.XtraEditors.LabelControl()
        Me.lblSupplierTitle = New DevExpress.XtraEditors.LabelControl()
        Me.lblSupplierValue = New DevExpress.XtraEditors.LabelControl()
        Me.lblSelisihTitle = New DevExpress.XtraEditors.LabelControl()
        Me.lblSelisihValue = New DevExpress.XtraEditors.LabelControl()
        Me.lblStatusTitle = New DevExpress.XtraEditors.LabelControl()
        Me.lblStatusValue = New DevExpress.XtraEditors.LabelControl()
        Me.tabControl = New DevExpress.XtraTab.XtraTabControl()
        Me.tabSupplier = New DevExpress.XtraTab.XtraTabPage()
        Me.gridSupplier = New DevExpress.XtraGrid.GridControl()
        Me.viewSupplier = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tabDokumen = New DevExpress.XtraTab.XtraTabPage()
        Me.gridDokumen = New DevExpress.XtraGrid.GridControl()
        Me.viewDokumen = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tabJurnal = New DevExpress.XtraTab.XtraTabPage()
        Me.gridJurnal = New DevExpress.XtraGrid.GridControl()
        Me.viewJurnal = New DevExpress.XtraGrid.Views.Grid.GridView()
        CType(Me.pnlFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFilter.SuspendLayout()
        CType(Me.lkpAkun.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtTanggalAkhir.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtTanggalAkhir.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSummary.SuspendLayout()
        CType(Me.tabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabControl.SuspendLayout()
        Me.tabSupplier.SuspendLayout()
        CType(Me.gridSupplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.viewSupplier, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDokumen.SuspendLayout()
        CType(Me.gridDokumen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.viewDokumen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabJurnal.SuspendLayout()
        CType(Me.gridJurnal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.viewJurnal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlFilter
        '
        Me.pnlFilter.Controls.Add(Me.lblAkun)
        Me.pnlFilter.Controls.Add(Me.lkpAkun)
        Me.pnlFilter.Controls.Add(Me.lblTanggal)
        Me.pnlFilter.Controls.Add(Me.dtTanggalAkhir)
        Me.pnlFilter.Controls.Add(Me.btnRefresh)
        Me.pnlFilter.Controls.Add(Me.btnExcel)
        Me.pnlFilter.Controls.Add(Me.btnKeluar)
        Me.pnlFilter.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFilter.Height = 58
        '
        'lblAkun
        '
        Me.lblAkun.Location = New System.Drawing.Point(14, 20)
        Me.lblAkun.Text = "Akun"
        '
        'lkpAkun
        '
        Me.lkpAkun.Location = New System.Drawing.Point(60, 16)
        Me.lkpAkun.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lkpAkun.Size = New System.Drawing.Size(405, 28)
        '
        'lblTanggal
        '
        Me.lblTanggal.Location = New System.Drawing.Point(485, 20)
        Me.lblTanggal.Text = "Sampai Tanggal"
        '
        'dtTanggalAkhir
        '
        Me.dtTanggalAkhir.Location = New System.Drawing.Point(585, 16)
        Me.dtTanggalAkhir.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtTanggalAkhir.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtTanggalAkhir.Properties.DisplayFormat.FormatString = "dd-MM-yyyy"
        Me.dtTanggalAkhir.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dtTanggalAkhir.Properties.EditFormat.FormatString = "dd-MM-yyyy"
        Me.dtTanggalAkhir.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dtTanggalAkhir.Size = New System.Drawing.Size(145, 28)
        '
        'btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(745, 12)
        Me.btnRefresh.Size = New System.Drawing.Size(90, 35)
        Me.btnRefresh.Text = "Refresh"
        '
        'btnExcel
        '
        Me.btnExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExcel.Location = New System.Drawing.Point(1250, 12)
        Me.btnExcel.Size = New System.Drawing.Size(90, 35)
        Me.btnExcel.Text = "Excel"
        '
        'btnKeluar
        '
        Me.btnKeluar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnKeluar.Location = New System.Drawing.Point(1350, 12)
        Me.btnKeluar.Size = New System.Drawing.Size(90, 35)
        Me.btnKeluar.Text = "Keluar"
        '
        'pnlSummary
        '
        Me.pnlSummary.Controls.Add(Me.lblGlTitle)
        Me.pnlSummary.Controls.Add(Me.lblGlValue)
        Me.pnlSummary.Controls.Add(Me.lblSupplierTitle)
        Me.pnlSummary.Controls.Add(Me.lblSupplierValue)
        Me.pnlSummary.Controls.Add(Me.lblSelisihTitle)
        Me.pnlSummary.Controls.Add(Me.lblSelisihValue)
        Me.pnlSummary.Controls.Add(Me.lblStatusTitle)
        Me.pnlSummary.Controls.Add(Me.lblStatusValue)
        Me.pnlSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSummary.Height = 76
        '
        'lblGlTitle
        '
        Me.lblGlTitle.Location = New System.Drawing.Point(14, 10)
        Me.lblGlTitle.Text = "Saldo GL Hutang"
        '
        'lblGlValue
        '
        Me.lblGlValue.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblGlValue.Location = New System.Drawing.Point(14, 36)
        Me.lblGlValue.Text = "0.00"
        '
        'lblSupplierTitle
        '
        Me.lblSupplierTitle.Location = New System.Drawing.Point(340, 10)
        Me.lblSupplierTitle.Text = "Total Hutang Supplier"
        '
        'lblSupplierValue
        '
        Me.lblSupplierValue.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblSupplierValue.Location = New System.Drawing.Point(340, 36)
        Me.lblSupplierValue.Text = "0.00"
        '
        'lblSelisihTitle
        '
        Me.lblSelisihTitle.Location = New System.Drawing.Point(690, 10)
        Me.lblSelisihTitle.Text = "Selisih GL - Supplier"
        '
        'lblSelisihValue
        '
        Me.lblSelisihValue.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblSelisihValue.Location = New System.Drawing.Point(690, 36)
        Me.lblSelisihValue.Text = "0.00"
        '
        'lblStatusTitle
        '
        Me.lblStatusTitle.Location = New System.Drawing.Point(1040, 10)
        Me.lblStatusTitle.Text = "Status"
        '
        'lblStatusValue
        '
        Me.lblStatusValue.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblStatusValue.Location = New System.Drawing.Point(1040, 36)
        Me.lblStatusValue.Text = "-"
        '
        'tabControl
        '
        Me.tabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControl.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabSupplier, Me.tabDokumen, Me.tabJurnal})
        '
        'tabSupplier
        '
        Me.tabSupplier.Text = "Perbandingan Per Supplier"
        Me.tabSupplier.Controls.Add(Me.gridSupplier)
        '
        'gridSupplier
        '
        Me.gridSupplier.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridSupplier.MainView = Me.viewSupplier
        Me.gridSupplier.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewSupplier})
        '
        'viewSupplier
        '
        Me.viewSupplier.GridControl = Me.gridSupplier
        Me.viewSupplier.OptionsView.ShowAutoFilterRow = True
        Me.viewSupplier.OptionsView.ShowFooter = True
        '
        'tabDokumen
        '
        Me.tabDokumen.Text = "Pemeriksaan Per Dokumen"
        Me.tabDokumen.Controls.Add(Me.gridDokumen)
        '
        'gridDokumen
        '
        Me.gridDokumen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridDokumen.MainView = Me.viewDokumen
        Me.gridDokumen.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewDokumen})
        '
        'viewDokumen
        '
        Me.viewDokumen.GridControl = Me.gridDokumen
        Me.viewDokumen.OptionsView.ShowAutoFilterRow = True
        Me.viewDokumen.OptionsView.ShowFooter = True
        '
        'tabJurnal
        '
        Me.tabJurnal.Text = "Jurnal GL Hutang"
        Me.tabJurnal.Controls.Add(Me.gridJurnal)
        '
        'gridJurnal
        '
        Me.gridJurnal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridJurnal.MainView = Me.viewJurnal
        Me.gridJurnal.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewJurnal})
        '
        'viewJurnal
        '
        Me.viewJurnal.GridControl = Me.gridJurnal
        Me.viewJurnal.OptionsView.ShowAutoFilterRow = True
        Me.viewJurnal.OptionsView.ShowFooter = True
        '
        'FBUKUBESARPEMBANTUHUTANGUSAHA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1455, 820)
        Me.Controls.Add(Me.tabControl)
        Me.Controls.Add(Me.pnlSummary)
        Me.Controls.Add(Me.pnlFilter)
        Me.Name = "FBUKUBESARPEMBANTUHUTANGUSAHA"
        Me.Text = "Buku Besar Pembantu Hutang Usaha"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.pnlFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFilter.ResumeLayout(False)
        Me.pnlFilter.PerformLayout()
        CType(Me.lkpAkun.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtTanggalAkhir.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtTanggalAkhir.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSummary.ResumeLayout(False)
        Me.pnlSummary.PerformLayout()
        CType(Me.tabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabControl.ResumeLayout(False)
        Me.tabSupplier.ResumeLayout(False)
        CType(Me.gridSupplier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.viewSupplier, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDokumen.ResumeLayout(False)
        CType(Me.gridDokumen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.viewDokumen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabJurnal.ResumeLayout(False)
        CType(Me.gridJurnal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.viewJurnal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents pnlFilter As DevExpress.XtraEditors.PanelControl
    Friend WithEvents lblAkun As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lkpAkun As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lblTanggal As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtTanggalAkhir As DevExpress.XtraEditors.DateEdit
    Friend WithEvents btnRefresh As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnExcel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnKeluar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents pnlSummary As DevExpress.XtraEditors.PanelControl
    Friend WithEvents lblGlTitle As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblGlValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSupplierTitle As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSupplierValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSelisihTitle As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSelisihValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblStatusTitle As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblStatusValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tabControl As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tabSupplier As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gridSupplier As DevExpress.XtraGrid.GridControl
    Friend WithEvents viewSupplier As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents tabDokumen As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gridDokumen As DevExpress.XtraGrid.GridControl
    Friend WithEvents viewDokumen As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents tabJurnal As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gridJurnal As DevExpress.XtraGrid.GridControl
    Friend WithEvents viewJurnal As DevExpress.XtraGrid.Views.Grid.GridView
End Class
