<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBUKUBESARPEMBANTUPIUTANGUSAHA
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
        Me.lblPelangganTitle = New DevExpress.XtraEditors.LabelControl()
        Me.lblPelangganValue = New DevExpress.XtraEditors.LabelControl()
        Me.lblSelisihTitle = New DevExpress.XtraEditors.LabelControl()
        Me.lblSelisihValue = New DevExpress.XtraEditors.LabelControl()
        Me.lblStatusTitle = New DevExpress.XtraEditors.LabelControl()
        Me.lblStatusValue = New DevExpress.XtraEditors.LabelControl()
        Me.tabControl = New DevExpress.XtraTab.XtraTabControl()
        Me.tabPelanggan = New DevExpress.XtraTab.XtraTabPage()
        Me.gridPelanggan = New DevExpress.XtraGrid.GridControl()
        Me.viewPelanggan = New DevExpress.XtraGrid.Views.Grid.GridView()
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
        Me.tabPelanggan.SuspendLayout()
        CType(Me.gridPelanggan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.viewPelanggan, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.pnlSummary.Controls.Add(Me.lblPelangganTitle)
        Me.pnlSummary.Controls.Add(Me.lblPelangganValue)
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
        Me.lblGlTitle.Text = "Saldo GL Piutang"
        '
        'lblGlValue
        '
        Me.lblGlValue.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblGlValue.Location = New System.Drawing.Point(14, 36)
        Me.lblGlValue.Text = "0.00"
        '
        'lblPelangganTitle
        '
        Me.lblPelangganTitle.Location = New System.Drawing.Point(340, 10)
        Me.lblPelangganTitle.Text = "Total Piutang Pelanggan"
        '
        'lblPelangganValue
        '
        Me.lblPelangganValue.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblPelangganValue.Location = New System.Drawing.Point(340, 36)
        Me.lblPelangganValue.Text = "0.00"
        '
        'lblSelisihTitle
        '
        Me.lblSelisihTitle.Location = New System.Drawing.Point(690, 10)
        Me.lblSelisihTitle.Text = "Selisih GL - Pelanggan"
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
        Me.tabControl.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabPelanggan, Me.tabDokumen, Me.tabJurnal})
        '
        'tabPelanggan
        '
        Me.tabPelanggan.Text = "Perbandingan Per Pelanggan"
        Me.tabPelanggan.Controls.Add(Me.gridPelanggan)
        '
        'gridPelanggan
        '
        Me.gridPelanggan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridPelanggan.MainView = Me.viewPelanggan
        Me.gridPelanggan.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewPelanggan})
        '
        'viewPelanggan
        '
        Me.viewPelanggan.GridControl = Me.gridPelanggan
        Me.viewPelanggan.OptionsView.ShowAutoFilterRow = True
        Me.viewPelanggan.OptionsView.ShowFooter = True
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
        Me.tabJurnal.Text = "Jurnal GL Piutang"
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
        'FBUKUBESARPEMBANTUPIUTANGUSAHA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1455, 820)
        Me.Controls.Add(Me.tabControl)
        Me.Controls.Add(Me.pnlSummary)
        Me.Controls.Add(Me.pnlFilter)
        Me.Name = "FBUKUBESARPEMBANTUPIUTANGUSAHA"
        Me.Text = "Buku Besar Pembantu Piutang Usaha"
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
        Me.tabPelanggan.ResumeLayout(False)
        CType(Me.gridPelanggan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.viewPelanggan, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents lblPelangganTitle As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblPelangganValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSelisihTitle As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSelisihValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblStatusTitle As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblStatusValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tabControl As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tabPelanggan As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gridPelanggan As DevExpress.XtraGrid.GridControl
    Friend WithEvents viewPelanggan As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents tabDokumen As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gridDokumen As DevExpress.XtraGrid.GridControl
    Friend WithEvents viewDokumen As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents tabJurnal As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gridJurnal As DevExpress.XtraGrid.GridControl
    Friend WithEvents viewJurnal As DevExpress.XtraGrid.Views.Grid.GridView
End Class
