<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FFifoRebuildHistoryViewer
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
        Me.PanelHeader = New DevExpress.XtraEditors.PanelControl()
        Me.btnClose = New DevExpress.XtraEditors.SimpleButton()
        Me.btnRefresh = New DevExpress.XtraEditors.SimpleButton()
        Me.chkHasBlocker = New DevExpress.XtraEditors.CheckEdit()
        Me.chkHasWarning = New DevExpress.XtraEditors.CheckEdit()
        Me.chkPresetBatchAwal = New DevExpress.XtraEditors.CheckEdit()
        Me.cboFinalStatus = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cboReviewStatus = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.cboExecuteStatus = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.lblFinalFilter = New DevExpress.XtraEditors.LabelControl()
        Me.lblReviewFilter = New DevExpress.XtraEditors.LabelControl()
        Me.lblExecuteFilter = New DevExpress.XtraEditors.LabelControl()
        Me.lblSummary = New DevExpress.XtraEditors.MemoEdit()
        Me.lblInfo = New DevExpress.XtraEditors.LabelControl()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.GridBatch = New DevExpress.XtraGrid.GridControl()
        Me.ViewBatch = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.SplitContainerControl2 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.GridDoc = New DevExpress.XtraGrid.GridControl()
        Me.ViewDoc = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridChange = New DevExpress.XtraGrid.GridControl()
        Me.ViewChange = New DevExpress.XtraGrid.Views.Grid.GridView()
        CType(Me.PanelHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelHeader.SuspendLayout()
        CType(Me.chkHasBlocker.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkHasWarning.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.chkPresetBatchAwal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboFinalStatus.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboReviewStatus.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cboExecuteStatus.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSummary.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.Panel1.SuspendLayout()
        CType(Me.SplitContainerControl1.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.Panel2.SuspendLayout()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.GridBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ViewBatch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl2.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl2.Panel1.SuspendLayout()
        CType(Me.SplitContainerControl2.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl2.Panel2.SuspendLayout()
        Me.SplitContainerControl2.SuspendLayout()
        CType(Me.GridDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ViewDoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridChange, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ViewChange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelHeader
        '
        Me.PanelHeader.Controls.Add(Me.btnClose)
        Me.PanelHeader.Controls.Add(Me.btnRefresh)
        Me.PanelHeader.Controls.Add(Me.chkHasBlocker)
        Me.PanelHeader.Controls.Add(Me.chkHasWarning)
        Me.PanelHeader.Controls.Add(Me.chkPresetBatchAwal)
        Me.PanelHeader.Controls.Add(Me.cboFinalStatus)
        Me.PanelHeader.Controls.Add(Me.cboReviewStatus)
        Me.PanelHeader.Controls.Add(Me.cboExecuteStatus)
        Me.PanelHeader.Controls.Add(Me.lblFinalFilter)
        Me.PanelHeader.Controls.Add(Me.lblReviewFilter)
        Me.PanelHeader.Controls.Add(Me.lblExecuteFilter)
        Me.PanelHeader.Controls.Add(Me.lblSummary)
        Me.PanelHeader.Controls.Add(Me.lblInfo)
        Me.PanelHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.PanelHeader.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PanelHeader.Name = "PanelHeader"
        Me.PanelHeader.Size = New System.Drawing.Size(1536, 206)
        Me.PanelHeader.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(1379, 16)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(138, 36)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "Tutup"
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.ImageOptions.Image = My.Resources.Resources.icons8_restart_57
        Me.btnRefresh.Location = New System.Drawing.Point(1224, 16)
        Me.btnRefresh.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(148, 36)
        Me.btnRefresh.TabIndex = 1
        Me.btnRefresh.Text = "Refresh"
        '
        'chkHasBlocker
        '
        Me.chkHasBlocker.Location = New System.Drawing.Point(1003, 88)
        Me.chkHasBlocker.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkHasBlocker.Name = "chkHasBlocker"
        Me.chkHasBlocker.Properties.Caption = "Blocker > 0"
        Me.chkHasBlocker.Size = New System.Drawing.Size(148, 29)
        Me.chkHasBlocker.TabIndex = 12
        '
        'chkHasWarning
        '
        Me.chkHasWarning.Location = New System.Drawing.Point(847, 88)
        Me.chkHasWarning.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkHasWarning.Name = "chkHasWarning"
        Me.chkHasWarning.Properties.Caption = "Warning > 0"
        Me.chkHasWarning.Size = New System.Drawing.Size(149, 29)
        Me.chkHasWarning.TabIndex = 11
        '
        'chkPresetBatchAwal
        '
        Me.chkPresetBatchAwal.Location = New System.Drawing.Point(19, 117)
        Me.chkPresetBatchAwal.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkPresetBatchAwal.Name = "chkPresetBatchAwal"
        Me.chkPresetBatchAwal.Properties.Caption = "Preset Batch Awal (5 Batch Execute Pertama)"
        Me.chkPresetBatchAwal.Size = New System.Drawing.Size(385, 29)
        Me.chkPresetBatchAwal.TabIndex = 10
        '
        'cboFinalStatus
        '
        Me.cboFinalStatus.Location = New System.Drawing.Point(535, 86)
        Me.cboFinalStatus.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cboFinalStatus.Name = "cboFinalStatus"
        Me.cboFinalStatus.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboFinalStatus.Properties.Items.AddRange(New Object() {"SEMUA", "FINAL_FIFO_READY", "FINAL_FIFO_READY_WITH_WARNING", "FINAL_BLOCKED_MANUAL_REVIEW", "FINAL_NON_FIFO_IMPACT"})
        Me.cboFinalStatus.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cboFinalStatus.Size = New System.Drawing.Size(288, 32)
        Me.cboFinalStatus.TabIndex = 9
        '
        'cboReviewStatus
        '
        Me.cboReviewStatus.Location = New System.Drawing.Point(283, 86)
        Me.cboReviewStatus.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cboReviewStatus.Name = "cboReviewStatus"
        Me.cboReviewStatus.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboReviewStatus.Properties.Items.AddRange(New Object() {"SEMUA", "REVIEW_OK", "REVIEW_WARNING", "REVIEW_BLOCKED", "REVIEW_EXECUTED"})
        Me.cboReviewStatus.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cboReviewStatus.Size = New System.Drawing.Size(240, 32)
        Me.cboReviewStatus.TabIndex = 8
        '
        'cboExecuteStatus
        '
        Me.cboExecuteStatus.Location = New System.Drawing.Point(19, 86)
        Me.cboExecuteStatus.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cboExecuteStatus.Name = "cboExecuteStatus"
        Me.cboExecuteStatus.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.cboExecuteStatus.Properties.Items.AddRange(New Object() {"SEMUA", "PREVIEW_ONLY", "NON_FIFO_ONLY", "EXECUTE_SUCCESS", "EXECUTE_SUCCESS_WITH_WARNING", "EXECUTE_FAILED", "VALIDATE_FAILED"})
        Me.cboExecuteStatus.Properties.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        Me.cboExecuteStatus.Size = New System.Drawing.Size(252, 32)
        Me.cboExecuteStatus.TabIndex = 7
        '
        'lblFinalFilter
        '
        Me.lblFinalFilter.Location = New System.Drawing.Point(535, 64)
        Me.lblFinalFilter.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.lblFinalFilter.Name = "lblFinalFilter"
        Me.lblFinalFilter.Size = New System.Drawing.Size(47, 25)
        Me.lblFinalFilter.TabIndex = 6
        Me.lblFinalFilter.Text = "Final"
        '
        'lblReviewFilter
        '
        Me.lblReviewFilter.Location = New System.Drawing.Point(283, 64)
        Me.lblReviewFilter.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.lblReviewFilter.Name = "lblReviewFilter"
        Me.lblReviewFilter.Size = New System.Drawing.Size(70, 25)
        Me.lblReviewFilter.TabIndex = 5
        Me.lblReviewFilter.Text = "Review"
        '
        'lblExecuteFilter
        '
        Me.lblExecuteFilter.Location = New System.Drawing.Point(19, 64)
        Me.lblExecuteFilter.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.lblExecuteFilter.Name = "lblExecuteFilter"
        Me.lblExecuteFilter.Size = New System.Drawing.Size(78, 25)
        Me.lblExecuteFilter.TabIndex = 4
        Me.lblExecuteFilter.Text = "Execute"
        '
        'lblSummary
        '
        Me.lblSummary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSummary.Location = New System.Drawing.Point(19, 146)
        Me.lblSummary.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.lblSummary.Name = "lblSummary"
        Me.lblSummary.Properties.Appearance.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblSummary.Properties.Appearance.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblSummary.Properties.Appearance.Options.UseBackColor = True
        Me.lblSummary.Properties.Appearance.Options.UseFont = True
        Me.lblSummary.Properties.ReadOnly = True
        Me.lblSummary.Size = New System.Drawing.Size(1498, 48)
        Me.lblSummary.TabIndex = 3
        '
        'lblInfo
        '
        Me.lblInfo.Appearance.Font = New System.Drawing.Font("Segoe UI Semibold", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblInfo.Appearance.Options.UseFont = True
        Me.lblInfo.Location = New System.Drawing.Point(19, 21)
        Me.lblInfo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(254, 37)
        Me.lblInfo.TabIndex = 0
        Me.lblInfo.Text = "Dokumen Pembelian"
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.Horizontal = False
        Me.SplitContainerControl1.Location = New System.Drawing.Point(0, 206)
        Me.SplitContainerControl1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        '
        'SplitContainerControl1.Panel1
        '
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.GridBatch)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.SplitContainerControl2)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(1536, 654)
        Me.SplitContainerControl1.SplitterPosition = 424
        Me.SplitContainerControl1.TabIndex = 1
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'GridBatch
        '
        Me.GridBatch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridBatch.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GridBatch.Location = New System.Drawing.Point(0, 0)
        Me.GridBatch.MainView = Me.ViewBatch
        Me.GridBatch.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GridBatch.Name = "GridBatch"
        Me.GridBatch.Size = New System.Drawing.Size(1536, 424)
        Me.GridBatch.TabIndex = 0
        Me.GridBatch.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.ViewBatch})
        '
        'ViewBatch
        '
        Me.ViewBatch.GridControl = Me.GridBatch
        Me.ViewBatch.Name = "ViewBatch"
        Me.ViewBatch.OptionsEditForm.PopupEditFormWidth = 960
        '
        'SplitContainerControl2
        '
        Me.SplitContainerControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl2.Horizontal = False
        Me.SplitContainerControl2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerControl2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SplitContainerControl2.Name = "SplitContainerControl2"
        '
        'SplitContainerControl2.Panel1
        '
        Me.SplitContainerControl2.Panel1.Controls.Add(Me.GridDoc)
        Me.SplitContainerControl2.Panel1.Text = "Panel1"
        '
        'SplitContainerControl2.Panel2
        '
        Me.SplitContainerControl2.Panel2.Controls.Add(Me.GridChange)
        Me.SplitContainerControl2.Panel2.Text = "Panel2"
        Me.SplitContainerControl2.Size = New System.Drawing.Size(1536, 210)
        Me.SplitContainerControl2.SplitterPosition = 145
        Me.SplitContainerControl2.TabIndex = 1
        Me.SplitContainerControl2.Text = "SplitContainerControl2"
        '
        'GridDoc
        '
        Me.GridDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridDoc.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GridDoc.Location = New System.Drawing.Point(0, 0)
        Me.GridDoc.MainView = Me.ViewDoc
        Me.GridDoc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GridDoc.Name = "GridDoc"
        Me.GridDoc.Size = New System.Drawing.Size(1536, 145)
        Me.GridDoc.TabIndex = 0
        Me.GridDoc.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.ViewDoc})
        '
        'ViewDoc
        '
        Me.ViewDoc.GridControl = Me.GridDoc
        Me.ViewDoc.Name = "ViewDoc"
        Me.ViewDoc.OptionsEditForm.PopupEditFormWidth = 960
        '
        'GridChange
        '
        Me.GridChange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridChange.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GridChange.Location = New System.Drawing.Point(0, 0)
        Me.GridChange.MainView = Me.ViewChange
        Me.GridChange.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GridChange.Name = "GridChange"
        Me.GridChange.Size = New System.Drawing.Size(1536, 259)
        Me.GridChange.TabIndex = 0
        Me.GridChange.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.ViewChange})
        '
        'ViewChange
        '
        Me.ViewChange.GridControl = Me.GridChange
        Me.ViewChange.Name = "ViewChange"
        Me.ViewChange.OptionsEditForm.PopupEditFormWidth = 960
        '
        'FFifoRebuildHistoryViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1536, 860)
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Controls.Add(Me.PanelHeader)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MinimumSize = New System.Drawing.Size(1440, 720)
        Me.Name = "FFifoRebuildHistoryViewer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "History Audit Rebuild FIFO"
        CType(Me.PanelHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelHeader.ResumeLayout(False)
        Me.PanelHeader.PerformLayout()
        CType(Me.chkHasBlocker.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkHasWarning.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.chkPresetBatchAwal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboFinalStatus.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboReviewStatus.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cboExecuteStatus.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSummary.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl1.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.Panel1.ResumeLayout(False)
        CType(Me.SplitContainerControl1.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.GridBatch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ViewBatch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl2.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl2.Panel1.ResumeLayout(False)
        CType(Me.SplitContainerControl2.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainerControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl2.ResumeLayout(False)
        CType(Me.GridDoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ViewDoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridChange, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ViewChange, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelHeader As DevExpress.XtraEditors.PanelControl
    Friend WithEvents lblInfo As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblSummary As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents lblExecuteFilter As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblReviewFilter As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblFinalFilter As DevExpress.XtraEditors.LabelControl
    Friend WithEvents cboExecuteStatus As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents cboReviewStatus As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents cboFinalStatus As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents chkPresetBatchAwal As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkHasWarning As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents chkHasBlocker As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents btnRefresh As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnClose As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents GridBatch As DevExpress.XtraGrid.GridControl
    Friend WithEvents ViewBatch As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents SplitContainerControl2 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents GridDoc As DevExpress.XtraGrid.GridControl
    Friend WithEvents ViewDoc As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridChange As DevExpress.XtraGrid.GridControl
    Friend WithEvents ViewChange As DevExpress.XtraGrid.Views.Grid.GridView
End Class
