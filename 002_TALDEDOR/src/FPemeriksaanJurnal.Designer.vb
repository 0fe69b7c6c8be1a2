<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FPemeriksaanJurnal
    Inherits DevExpress.XtraEditors.XtraForm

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblInfo = New DevExpress.XtraEditors.LabelControl()
        Me.XtraTabControl1 = New DevExpress.XtraTab.XtraTabControl()
        Me.tabDetail = New DevExpress.XtraTab.XtraTabPage()
        Me.gridDetail = New DevExpress.XtraGrid.GridControl()
        Me.GridViewDetail = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.tabEdit = New DevExpress.XtraTab.XtraTabPage()
        Me.gridEdit = New DevExpress.XtraGrid.GridControl()
        Me.GridViewEdit = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.lblEdit = New DevExpress.XtraEditors.LabelControl()
        Me.cboEdit = New DevExpress.XtraEditors.ComboBoxEdit()
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraTabControl1.SuspendLayout()
        Me.tabDetail.SuspendLayout()
        CType(Me.gridDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridViewDetail, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.lblInfo.Size = New System.Drawing.Size(1184, 34)
        Me.lblInfo.TabIndex = 0
        '
        'XtraTabControl1
        '
        Me.XtraTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraTabControl1.Location = New System.Drawing.Point(0, 34)
        Me.XtraTabControl1.Name = "XtraTabControl1"
        Me.XtraTabControl1.SelectedTabPage = Me.tabDetail
        Me.XtraTabControl1.Size = New System.Drawing.Size(1184, 627)
        Me.XtraTabControl1.TabIndex = 1
        Me.XtraTabControl1.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.tabDetail, Me.tabEdit})
        '
        'tabDetail
        '
        Me.tabDetail.Controls.Add(Me.gridDetail)
        Me.tabDetail.Name = "tabDetail"
        Me.tabDetail.Size = New System.Drawing.Size(1182, 602)
        Me.tabDetail.Text = "Detail Jurnal"
        '
        'gridDetail
        '
        Me.gridDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridDetail.Location = New System.Drawing.Point(0, 0)
        Me.gridDetail.MainView = Me.GridViewDetail
        Me.gridDetail.Name = "gridDetail"
        Me.gridDetail.Size = New System.Drawing.Size(1182, 602)
        Me.gridDetail.TabIndex = 0
        Me.gridDetail.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewDetail})
        '
        'GridViewDetail
        '
        Me.GridViewDetail.GridControl = Me.gridDetail
        Me.GridViewDetail.Name = "GridViewDetail"
        Me.GridViewDetail.OptionsBehavior.Editable = False
        Me.GridViewDetail.OptionsView.ColumnAutoWidth = False
        Me.GridViewDetail.OptionsView.ShowAutoFilterRow = True
        Me.GridViewDetail.OptionsView.ShowFooter = True
        '
        'tabEdit
        '
        Me.tabEdit.Controls.Add(Me.gridEdit)
        Me.tabEdit.Controls.Add(Me.PanelControl1)
        Me.tabEdit.Name = "tabEdit"
        Me.tabEdit.Size = New System.Drawing.Size(1182, 602)
        Me.tabEdit.Text = "History Edit Jurnal"
        '
        'gridEdit
        '
        Me.gridEdit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridEdit.Location = New System.Drawing.Point(0, 40)
        Me.gridEdit.MainView = Me.GridViewEdit
        Me.gridEdit.Name = "gridEdit"
        Me.gridEdit.Size = New System.Drawing.Size(1182, 562)
        Me.gridEdit.TabIndex = 1
        Me.gridEdit.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridViewEdit})
        '
        'GridViewEdit
        '
        Me.GridViewEdit.GridControl = Me.gridEdit
        Me.GridViewEdit.Name = "GridViewEdit"
        Me.GridViewEdit.OptionsBehavior.Editable = False
        Me.GridViewEdit.OptionsView.ColumnAutoWidth = False
        Me.GridViewEdit.OptionsView.ShowAutoFilterRow = True
        Me.GridViewEdit.OptionsView.ShowFooter = True
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.lblEdit)
        Me.PanelControl1.Controls.Add(Me.cboEdit)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(1182, 40)
        Me.PanelControl1.TabIndex = 0
        '
        'lblEdit
        '
        Me.lblEdit.Location = New System.Drawing.Point(12, 13)
        Me.lblEdit.Name = "lblEdit"
        Me.lblEdit.Size = New System.Drawing.Size(34, 13)
        Me.lblEdit.TabIndex = 0
        Me.lblEdit.Text = "Editan:"
        '
        'cboEdit
        '
        Me.cboEdit.Location = New System.Drawing.Point(70, 10)
        Me.cboEdit.Name = "cboEdit"
        Me.cboEdit.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboEdit.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        Me.cboEdit.Size = New System.Drawing.Size(180, 20)
        Me.cboEdit.TabIndex = 1
        '
        'FPemeriksaanJurnal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1184, 661)
        Me.Controls.Add(Me.XtraTabControl1)
        Me.Controls.Add(Me.lblInfo)
        Me.Name = "FPemeriksaanJurnal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pemeriksaan History Jurnal"
        CType(Me.XtraTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraTabControl1.ResumeLayout(False)
        Me.tabDetail.ResumeLayout(False)
        CType(Me.gridDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridViewDetail, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents tabDetail As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gridDetail As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewDetail As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents tabEdit As DevExpress.XtraTab.XtraTabPage
    Friend WithEvents gridEdit As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridViewEdit As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents lblEdit As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cboEdit As DevExpress.XtraEditors.ComboBoxEdit
End Class
