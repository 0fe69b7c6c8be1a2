<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FPemeriksaanPembayaranPiutang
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
        Me.lblInfo = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabPembayaran = New DevExpress.XtraTab.XtraTabPage()
        Me.gridPembayaran = New DevExpress.XtraGrid.GridControl()
        Me.GridViewPembayaran = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tabEdit = New DevExpress.XtraTab.XtraTabPage()
        Me.gridEdit = New DevExpress.XtraGrid.GridControl()
        Me.GridViewEdit = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.lblEdit = New DevExpress.XtraEditors.LabelControl()
        Me.cboEdit = New DevExpress.XtraEditors.ComboBoxEdit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.tabPembayaran.SuspendLayout()
        CType(Me.gridPembayaran, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewPembayaran, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabEdit.SuspendLayout()
        CType(Me.gridEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.cboEdit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblInfo
        '
        Me.lblInfo.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInfo.Appearance.Options.UseFont = True
        Me.lblInfo.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.lblInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblInfo.Location = New System.Drawing.Point(0, 0)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Padding = New System.Windows.Forms.Padding(8, 0, 0, 0)
        Me.lblInfo.Size = New System.Drawing.Size(1084, 34)
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 34)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.tabPembayaran
        Me.XtraTabControl1.Size = New System.Drawing.Size(1084, 577)
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabPembayaran, Me.tabEdit})
        '
        'tabPembayaran
        '
        Me.tabPembayaran.Controls.Add(Me.gridPembayaran)
        Me.tabPembayaran.Name = "tabPembayaran"
        Me.tabPembayaran.Size = New System.Drawing.Size(1082, 552)
        Me.tabPembayaran.Text = "Detail Pembayaran"
        '
        'gridPembayaran
        '
        Me.gridPembayaran.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridPembayaran.MainView = Me.GridViewPembayaran
        Me.gridPembayaran.Name = "gridPembayaran"
        Me.gridPembayaran.Size = New System.Drawing.Size(1082, 552)
        Me.gridPembayaran.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewPembayaran})
        '
        'GridViewPembayaran
        '
        Me.GridViewPembayaran.GridControl = Me.gridPembayaran
        Me.GridViewPembayaran.Name = "GridViewPembayaran"
        Me.GridViewPembayaran.OptionsView.ShowAutoFilterRow = True
        Me.GridViewPembayaran.OptionsView.ShowFooter = True
        '
        'tabEdit
        '
        Me.tabEdit.Controls.Add(Me.gridEdit)
        Me.tabEdit.Controls.Add(Me.PanelControl1)
        Me.tabEdit.Name = "tabEdit"
        Me.tabEdit.Size = New System.Drawing.Size(1082, 552)
        Me.tabEdit.Text = "History Edit Pembayaran"
        '
        'gridEdit
        '
        Me.gridEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridEdit.Location = New System.Drawing.Point(0, 40)
        Me.gridEdit.MainView = Me.GridViewEdit
        Me.gridEdit.Name = "gridEdit"
        Me.gridEdit.Size = New System.Drawing.Size(1082, 512)
        Me.gridEdit.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewEdit})
        '
        'GridViewEdit
        '
        Me.GridViewEdit.GridControl = Me.gridEdit
        Me.GridViewEdit.Name = "GridViewEdit"
        Me.GridViewEdit.OptionsView.ShowAutoFilterRow = True
        Me.GridViewEdit.OptionsView.ShowFooter = True
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.lblEdit)
        Me.PanelControl1.Controls.Add(Me.cboEdit)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(1082, 40)
        '
        'lblEdit
        '
        Me.lblEdit.Location = New System.Drawing.Point(12, 13)
        Me.lblEdit.Name = "lblEdit"
        Me.lblEdit.Text = "Editan:"
        '
        'cboEdit
        '
        Me.cboEdit.Location = New System.Drawing.Point(70, 10)
        Me.cboEdit.Name = "cboEdit"
        Me.cboEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.cboEdit.Size = New System.Drawing.Size(160, 20)
        '
        'FPemeriksaanPembayaranPiutang
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1084, 611)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Controls.Add(Me.lblInfo)
        Me.Name = "FPemeriksaanPembayaranPiutang"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pemeriksaan History Pembayaran Piutang"
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.tabPembayaran.ResumeLayout(False)
        CType(Me.gridPembayaran, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewPembayaran, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabEdit.ResumeLayout(False)
        CType(Me.gridEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.cboEdit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblInfo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents XtraTabControl1 As DevExpress.XtraTab.XtraTabControl
    Friend WithEvents tabPembayaran As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gridPembayaran As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewPembayaran As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents tabEdit As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gridEdit As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewEdit As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents lblEdit As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cboEdit As DevExpress.XtraEditors.ComboBoxEdit
End Class
