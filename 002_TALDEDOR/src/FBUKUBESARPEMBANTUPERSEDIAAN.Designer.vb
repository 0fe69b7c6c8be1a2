<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBUKUBESARPEMBANTUPERSEDIAAN
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panelFilter = New DevExpress.XtraEditors.PanelControl()
        Me.btnKeluar = New DevExpress.XtraEditors.SimpleButton()
        Me.btnExcel = New DevExpress.XtraEditors.SimpleButton()
        Me.btnRefresh = New DevExpress.XtraEditors.SimpleButton()
        Me.dtTanggalAkhir = New DevExpress.XtraEditors.DateEdit()
        Me.lblTanggalAkhir = New DevExpress.XtraEditors.LabelControl()
        Me.lkpAkun = New DevExpress.XtraEditors.LookUpEdit()
        Me.lblAkun = New DevExpress.XtraEditors.LabelControl()
        Me.panelSummary = New DevExpress.XtraEditors.PanelControl()
        Me.lblStatusValue = New DevExpress.XtraEditors.LabelControl()
        Me.lblStatus = New DevExpress.XtraEditors.LabelControl()
        Me.lblSelisihValue = New DevExpress.XtraEditors.LabelControl()
        Me.lblSelisih = New DevExpress.XtraEditors.LabelControl()
        Me.lblFifoValue = New DevExpress.XtraEditors.LabelControl()
        Me.lblFifo = New DevExpress.XtraEditors.LabelControl()
        Me.lblBukuBesarValue = New DevExpress.XtraEditors.LabelControl()
        Me.lblBukuBesar = New DevExpress.XtraEditors.LabelControl()
        Me.tabControl = New DevExpress.XtraTab.XtraTabControl()
        Me.tabBarang = New DevExpress.XtraTab.XtraTabPage()
        Me.gridBarang = New DevExpress.XtraGrid.GridControl()
        Me.viewBarang = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tabDokumen = New DevExpress.XtraTab.XtraTabPage()
        Me.gridDokumen = New DevExpress.XtraGrid.GridControl()
        Me.viewDokumen = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tabJurnal = New DevExpress.XtraTab.XtraTabPage()
        Me.gridJurnal = New DevExpress.XtraGrid.GridControl()
        Me.viewJurnal = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tabLayer = New DevExpress.XtraTab.XtraTabPage()
        Me.gridLayer = New DevExpress.XtraGrid.GridControl()
        Me.viewLayer = New DevExpress.XtraGrid.Views.Grid.GridView()
        CType(Me.panelFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelFilter.SuspendLayout()
        CType(Me.dtTanggalAkhir.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtTanggalAkhir.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lkpAkun.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.panelSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelSummary.SuspendLayout()
        CType(Me.tabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabControl.SuspendLayout()
        Me.tabBarang.SuspendLayout()
        CType(Me.gridBarang, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.viewBarang, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDokumen.SuspendLayout()
        CType(Me.gridDokumen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.viewDokumen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabJurnal.SuspendLayout()
        CType(Me.gridJurnal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.viewJurnal, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabLayer.SuspendLayout()
        CType(Me.gridLayer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.viewLayer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelFilter
        '
        Me.panelFilter.Controls.Add(Me.btnKeluar)
        Me.panelFilter.Controls.Add(Me.btnExcel)
        Me.panelFilter.Controls.Add(Me.btnRefresh)
        Me.panelFilter.Controls.Add(Me.dtTanggalAkhir)
        Me.panelFilter.Controls.Add(Me.lblTanggalAkhir)
        Me.panelFilter.Controls.Add(Me.lkpAkun)
        Me.panelFilter.Controls.Add(Me.lblAkun)
        Me.panelFilter.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelFilter.Location = New System.Drawing.Point(0, 0)
        Me.panelFilter.Name = "panelFilter"
        Me.panelFilter.Size = New System.Drawing.Size(1264, 54)
        Me.panelFilter.TabIndex = 0
        '
        'btnKeluar
        '
        Me.btnKeluar.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnKeluar.Location = New System.Drawing.Point(1177, 13)
        Me.btnKeluar.Name = "btnKeluar"
        Me.btnKeluar.Size = New System.Drawing.Size(75, 28)
        Me.btnKeluar.TabIndex = 6
        Me.btnKeluar.Text = "Keluar"
        '
        'btnExcel
        '
        Me.btnExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExcel.Location = New System.Drawing.Point(1096, 13)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(75, 28)
        Me.btnExcel.TabIndex = 5
        Me.btnExcel.Text = "Excel"
        '
        'btnRefresh
        '
        Me.btnRefresh.ImageOptions.Image = My.Resources.Resources.icons8_restart_57
        Me.btnRefresh.Location = New System.Drawing.Point(650, 13)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(98, 28)
        Me.btnRefresh.TabIndex = 4
        Me.btnRefresh.Text = "Refresh"
        '
        'dtTanggalAkhir
        '
        Me.dtTanggalAkhir.EditValue = Nothing
        Me.dtTanggalAkhir.Location = New System.Drawing.Point(519, 17)
        Me.dtTanggalAkhir.Name = "dtTanggalAkhir"
        Me.dtTanggalAkhir.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtTanggalAkhir.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.dtTanggalAkhir.Properties.DisplayFormat.FormatString = "dd/MM/yyyy"
        Me.dtTanggalAkhir.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dtTanggalAkhir.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.dtTanggalAkhir.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.dtTanggalAkhir.Properties.MaskSettings.Set("mask", "dd/MM/yyyy")
        Me.dtTanggalAkhir.Size = New System.Drawing.Size(125, 20)
        Me.dtTanggalAkhir.TabIndex = 3
        '
        'lblTanggalAkhir
        '
        Me.lblTanggalAkhir.Location = New System.Drawing.Point(433, 20)
        Me.lblTanggalAkhir.Name = "lblTanggalAkhir"
        Me.lblTanggalAkhir.Size = New System.Drawing.Size(72, 13)
        Me.lblTanggalAkhir.TabIndex = 2
        Me.lblTanggalAkhir.Text = "Sampai Tanggal"
        '
        'lkpAkun
        '
        Me.lkpAkun.Location = New System.Drawing.Point(55, 17)
        Me.lkpAkun.Name = "lkpAkun"
        Me.lkpAkun.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lkpAkun.Properties.NullText = "Pilih akun persediaan"
        Me.lkpAkun.Size = New System.Drawing.Size(360, 20)
        Me.lkpAkun.TabIndex = 1
        '
        'lblAkun
        '
        Me.lblAkun.Location = New System.Drawing.Point(12, 20)
        Me.lblAkun.Name = "lblAkun"
        Me.lblAkun.Size = New System.Drawing.Size(25, 13)
        Me.lblAkun.TabIndex = 0
        Me.lblAkun.Text = "Akun"
        '
        'panelSummary
        '
        Me.panelSummary.Controls.Add(Me.lblStatusValue)
        Me.panelSummary.Controls.Add(Me.lblStatus)
        Me.panelSummary.Controls.Add(Me.lblSelisihValue)
        Me.panelSummary.Controls.Add(Me.lblSelisih)
        Me.panelSummary.Controls.Add(Me.lblFifoValue)
        Me.panelSummary.Controls.Add(Me.lblFifo)
        Me.panelSummary.Controls.Add(Me.lblBukuBesarValue)
        Me.panelSummary.Controls.Add(Me.lblBukuBesar)
        Me.panelSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.panelSummary.Location = New System.Drawing.Point(0, 54)
        Me.panelSummary.Name = "panelSummary"
        Me.panelSummary.Size = New System.Drawing.Size(1264, 62)
        Me.panelSummary.TabIndex = 1
        '
        'lblStatusValue
        '
        Me.lblStatusValue.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblStatusValue.Appearance.Options.UseFont = True
        Me.lblStatusValue.Location = New System.Drawing.Point(976, 31)
        Me.lblStatusValue.Name = "lblStatusValue"
        Me.lblStatusValue.Size = New System.Drawing.Size(9, 16)
        Me.lblStatusValue.TabIndex = 7
        Me.lblStatusValue.Text = "-"
        '
        'lblStatus
        '
        Me.lblStatus.Location = New System.Drawing.Point(976, 12)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(30, 13)
        Me.lblStatus.TabIndex = 6
        Me.lblStatus.Text = "Status"
        '
        'lblSelisihValue
        '
        Me.lblSelisihValue.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblSelisihValue.Appearance.Options.UseFont = True
        Me.lblSelisihValue.Location = New System.Drawing.Point(650, 31)
        Me.lblSelisihValue.Name = "lblSelisihValue"
        Me.lblSelisihValue.Size = New System.Drawing.Size(28, 16)
        Me.lblSelisihValue.TabIndex = 5
        Me.lblSelisihValue.Text = "0.00"
        '
        'lblSelisih
        '
        Me.lblSelisih.Location = New System.Drawing.Point(650, 12)
        Me.lblSelisih.Name = "lblSelisih"
        Me.lblSelisih.Size = New System.Drawing.Size(83, 13)
        Me.lblSelisih.TabIndex = 4
        Me.lblSelisih.Text = "Selisih BB - FIFO"
        '
        'lblFifoValue
        '
        Me.lblFifoValue.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblFifoValue.Appearance.Options.UseFont = True
        Me.lblFifoValue.Location = New System.Drawing.Point(326, 31)
        Me.lblFifoValue.Name = "lblFifoValue"
        Me.lblFifoValue.Size = New System.Drawing.Size(28, 16)
        Me.lblFifoValue.TabIndex = 3
        Me.lblFifoValue.Text = "0.00"
        '
        'lblFifo
        '
        Me.lblFifo.Location = New System.Drawing.Point(326, 12)
        Me.lblFifo.Name = "lblFifo"
        Me.lblFifo.Size = New System.Drawing.Size(83, 13)
        Me.lblFifo.TabIndex = 2
        Me.lblFifo.Text = "Nilai Stock Gudang"
        '
        'lblBukuBesarValue
        '
        Me.lblBukuBesarValue.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblBukuBesarValue.Appearance.Options.UseFont = True
        Me.lblBukuBesarValue.Location = New System.Drawing.Point(12, 31)
        Me.lblBukuBesarValue.Name = "lblBukuBesarValue"
        Me.lblBukuBesarValue.Size = New System.Drawing.Size(28, 16)
        Me.lblBukuBesarValue.TabIndex = 1
        Me.lblBukuBesarValue.Text = "0.00"
        '
        'lblBukuBesar
        '
        Me.lblBukuBesar.Location = New System.Drawing.Point(12, 12)
        Me.lblBukuBesar.Name = "lblBukuBesar"
        Me.lblBukuBesar.Size = New System.Drawing.Size(86, 13)
        Me.lblBukuBesar.TabIndex = 0
        Me.lblBukuBesar.Text = "Saldo Buku Besar"
        '
        'tabControl
        '
        Me.tabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControl.Location = New System.Drawing.Point(0, 116)
        Me.tabControl.Name = "tabControl"
        Me.tabControl.SelectedTabPage = Me.tabBarang
        Me.tabControl.Size = New System.Drawing.Size(1264, 565)
        Me.tabControl.TabIndex = 2
        Me.tabControl.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabBarang, Me.tabDokumen, Me.tabJurnal, Me.tabLayer})
        '
        'tabBarang
        '
        Me.tabBarang.Controls.Add(Me.gridBarang)
        Me.tabBarang.Name = "tabBarang"
        Me.tabBarang.Size = New System.Drawing.Size(1262, 540)
        Me.tabBarang.Text = "Ringkasan Per Barang"
        '
        'gridBarang
        '
        Me.gridBarang.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridBarang.MainView = Me.viewBarang
        Me.gridBarang.Name = "gridBarang"
        Me.gridBarang.Size = New System.Drawing.Size(1262, 540)
        Me.gridBarang.TabIndex = 0
        Me.gridBarang.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewBarang})
        '
        'viewBarang
        '
        Me.viewBarang.GridControl = Me.gridBarang
        Me.viewBarang.Name = "viewBarang"
        Me.viewBarang.OptionsBehavior.Editable = False
        Me.viewBarang.OptionsView.ColumnAutoWidth = False
        Me.viewBarang.OptionsView.ShowAutoFilterRow = True
        Me.viewBarang.OptionsView.ShowFooter = True
        '
        'tabDokumen
        '
        Me.tabDokumen.Controls.Add(Me.gridDokumen)
        Me.tabDokumen.Name = "tabDokumen"
        Me.tabDokumen.Size = New System.Drawing.Size(1262, 540)
        Me.tabDokumen.Text = "Pemeriksaan Per Dokumen"
        '
        'gridDokumen
        '
        Me.gridDokumen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridDokumen.MainView = Me.viewDokumen
        Me.gridDokumen.Name = "gridDokumen"
        Me.gridDokumen.Size = New System.Drawing.Size(1262, 540)
        Me.gridDokumen.TabIndex = 0
        Me.gridDokumen.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewDokumen})
        '
        'viewDokumen
        '
        Me.viewDokumen.GridControl = Me.gridDokumen
        Me.viewDokumen.Name = "viewDokumen"
        Me.viewDokumen.OptionsBehavior.Editable = False
        Me.viewDokumen.OptionsView.ColumnAutoWidth = False
        Me.viewDokumen.OptionsView.ShowAutoFilterRow = True
        Me.viewDokumen.OptionsView.ShowFooter = True
        '
        'tabJurnal
        '
        Me.tabJurnal.Controls.Add(Me.gridJurnal)
        Me.tabJurnal.Name = "tabJurnal"
        Me.tabJurnal.Size = New System.Drawing.Size(1262, 540)
        Me.tabJurnal.Text = "Jurnal Akun Persediaan"
        '
        'gridJurnal
        '
        Me.gridJurnal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridJurnal.MainView = Me.viewJurnal
        Me.gridJurnal.Name = "gridJurnal"
        Me.gridJurnal.Size = New System.Drawing.Size(1262, 540)
        Me.gridJurnal.TabIndex = 0
        Me.gridJurnal.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewJurnal})
        '
        'viewJurnal
        '
        Me.viewJurnal.GridControl = Me.gridJurnal
        Me.viewJurnal.Name = "viewJurnal"
        Me.viewJurnal.OptionsBehavior.Editable = False
        Me.viewJurnal.OptionsView.ColumnAutoWidth = False
        Me.viewJurnal.OptionsView.ShowAutoFilterRow = True
        Me.viewJurnal.OptionsView.ShowFooter = True
        '
        'tabLayer
        '
        Me.tabLayer.Controls.Add(Me.gridLayer)
        Me.tabLayer.Name = "tabLayer"
        Me.tabLayer.Size = New System.Drawing.Size(1262, 540)
        Me.tabLayer.Text = "Detail FIFO Layer"
        '
        'gridLayer
        '
        Me.gridLayer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridLayer.MainView = Me.viewLayer
        Me.gridLayer.Name = "gridLayer"
        Me.gridLayer.Size = New System.Drawing.Size(1262, 540)
        Me.gridLayer.TabIndex = 0
        Me.gridLayer.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.viewLayer})
        '
        'viewLayer
        '
        Me.viewLayer.GridControl = Me.gridLayer
        Me.viewLayer.Name = "viewLayer"
        Me.viewLayer.OptionsBehavior.Editable = False
        Me.viewLayer.OptionsView.ColumnAutoWidth = False
        Me.viewLayer.OptionsView.ShowAutoFilterRow = True
        Me.viewLayer.OptionsView.ShowFooter = True
        '
        'FBUKUBESARPEMBANTUPERSEDIAAN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 681)
        Me.Controls.Add(Me.tabControl)
        Me.Controls.Add(Me.panelSummary)
        Me.Controls.Add(Me.panelFilter)
        Me.Name = "FBUKUBESARPEMBANTUPERSEDIAAN"
        Me.Text = "Buku Besar Pembantu Persediaan"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.panelFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelFilter.ResumeLayout(False)
        Me.panelFilter.PerformLayout()
        CType(Me.dtTanggalAkhir.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtTanggalAkhir.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lkpAkun.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.panelSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelSummary.ResumeLayout(False)
        Me.panelSummary.PerformLayout()
        CType(Me.tabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabControl.ResumeLayout(False)
        Me.tabBarang.ResumeLayout(False)
        CType(Me.gridBarang, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.viewBarang, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDokumen.ResumeLayout(False)
        CType(Me.gridDokumen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.viewDokumen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabJurnal.ResumeLayout(False)
        CType(Me.gridJurnal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.viewJurnal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabLayer.ResumeLayout(False)
        CType(Me.gridLayer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.viewLayer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents panelFilter As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btnKeluar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnExcel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnRefresh As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents dtTanggalAkhir As DevExpress.XtraEditors.DateEdit
    Friend WithEvents lblTanggalAkhir As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lkpAkun As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents lblAkun As DevExpress.XtraEditors.LabelControl
    Friend WithEvents panelSummary As DevExpress.XtraEditors.PanelControl
    Friend WithEvents lblStatusValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblStatus As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSelisihValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSelisih As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFifoValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFifo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblBukuBesarValue As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblBukuBesar As DevExpress.XtraEditors.LabelControl
    Friend WithEvents tabControl As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tabBarang As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gridBarang As DevExpress.XtraGrid.GridControl
    Friend WithEvents viewBarang As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents tabDokumen As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gridDokumen As DevExpress.XtraGrid.GridControl
    Friend WithEvents viewDokumen As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents tabJurnal As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gridJurnal As DevExpress.XtraGrid.GridControl
    Friend WithEvents viewJurnal As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents tabLayer As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gridLayer As DevExpress.XtraGrid.GridControl
    Friend WithEvents viewLayer As DevExpress.XtraGrid.Views.Grid.GridView
End Class
