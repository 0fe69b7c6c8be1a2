<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FTrackingOmset
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FTrackingOmset))
        GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        CheckEdit1 = New DevExpress.XtraEditors.CheckEdit()
        CheckEdit2 = New DevExpress.XtraEditors.CheckEdit()
        TextEdit1 = New DevExpress.XtraEditors.TextEdit()
        TextEdit2 = New DevExpress.XtraEditors.TextEdit()
        ComboBoxEdit1 = New DevExpress.XtraEditors.ComboBoxEdit()
        ComboBoxEdit2 = New DevExpress.XtraEditors.ComboBoxEdit()
        LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        PivotGridControl1 = New DevExpress.XtraPivotGrid.PivotGridControl()
        CType(GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        GroupControl1.SuspendLayout()
        CType(CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(CheckEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(TextEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ComboBoxEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(PivotGridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' GroupControl1
        ' 
        GroupControl1.Controls.Add(SimpleButton2)
        GroupControl1.Controls.Add(SimpleButton1)
        GroupControl1.Controls.Add(LabelControl2)
        GroupControl1.Controls.Add(LabelControl1)
        GroupControl1.Controls.Add(ComboBoxEdit2)
        GroupControl1.Controls.Add(ComboBoxEdit1)
        GroupControl1.Controls.Add(TextEdit2)
        GroupControl1.Controls.Add(TextEdit1)
        GroupControl1.Controls.Add(CheckEdit2)
        GroupControl1.Controls.Add(CheckEdit1)
        GroupControl1.Dock = DockStyle.Top
        GroupControl1.Location = New Point(0, 0)
        GroupControl1.Margin = New Padding(6, 6, 6, 6)
        GroupControl1.Name = "GroupControl1"
        GroupControl1.Size = New Size(1388, 156)
        GroupControl1.TabIndex = 0
        GroupControl1.Text = "Tracking Omset dan Pelunasan"
        ' 
        ' CheckEdit1
        ' 
        CheckEdit1.Location = New Point(24, 47)
        CheckEdit1.Margin = New Padding(6, 6, 6, 6)
        CheckEdit1.Name = "CheckEdit1"
        CheckEdit1.Properties.Caption = "Tahunan"
        CheckEdit1.Size = New Size(150, 40)
        CheckEdit1.TabIndex = 0
        ' 
        ' CheckEdit2
        ' 
        CheckEdit2.Location = New Point(24, 102)
        CheckEdit2.Margin = New Padding(6, 6, 6, 6)
        CheckEdit2.Name = "CheckEdit2"
        CheckEdit2.Properties.Caption = "Bulanan"
        CheckEdit2.Size = New Size(150, 40)
        CheckEdit2.TabIndex = 1
        ' 
        ' TextEdit1
        ' 
        TextEdit1.Location = New Point(176, 47)
        TextEdit1.Margin = New Padding(6, 6, 6, 6)
        TextEdit1.Name = "TextEdit1"
        TextEdit1.Size = New Size(154, 40)
        TextEdit1.TabIndex = 2
        ' 
        ' TextEdit2
        ' 
        TextEdit2.Location = New Point(394, 47)
        TextEdit2.Margin = New Padding(12, 12, 12, 12)
        TextEdit2.Name = "TextEdit2"
        TextEdit2.Size = New Size(154, 40)
        TextEdit2.TabIndex = 3
        ' 
        ' ComboBoxEdit1
        ' 
        ComboBoxEdit1.Location = New Point(176, 99)
        ComboBoxEdit1.Margin = New Padding(6, 6, 6, 6)
        ComboBoxEdit1.Name = "ComboBoxEdit1"
        ComboBoxEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEdit1.Size = New Size(154, 40)
        ComboBoxEdit1.TabIndex = 4
        ' 
        ' ComboBoxEdit2
        ' 
        ComboBoxEdit2.Location = New Point(394, 99)
        ComboBoxEdit2.Margin = New Padding(12, 12, 12, 12)
        ComboBoxEdit2.Name = "ComboBoxEdit2"
        ComboBoxEdit2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        ComboBoxEdit2.Size = New Size(154, 40)
        ComboBoxEdit2.TabIndex = 5
        ' 
        ' LabelControl1
        ' 
        LabelControl1.Location = New Point(340, 53)
        LabelControl1.Margin = New Padding(6, 6, 6, 6)
        LabelControl1.Name = "LabelControl1"
        LabelControl1.Size = New Size(35, 25)
        LabelControl1.TabIndex = 6
        LabelControl1.Text = "s.d."
        ' 
        ' LabelControl2
        ' 
        LabelControl2.Location = New Point(340, 109)
        LabelControl2.Margin = New Padding(12, 12, 12, 12)
        LabelControl2.Name = "LabelControl2"
        LabelControl2.Size = New Size(35, 25)
        LabelControl2.TabIndex = 7
        LabelControl2.Text = "s.d."
        ' 
        ' SimpleButton1
        ' 
        SimpleButton1.ImageOptions.Image = CType(resources.GetObject("SimpleButton1.ImageOptions.Image"), Image)
        SimpleButton1.Location = New Point(566, 63)
        SimpleButton1.Margin = New Padding(6, 6, 6, 6)
        SimpleButton1.Name = "SimpleButton1"
        SimpleButton1.Size = New Size(150, 71)
        SimpleButton1.TabIndex = 8
        SimpleButton1.Text = "FILTER"
        ' 
        ' SimpleButton2
        ' 
        SimpleButton2.ImageOptions.Image = CType(resources.GetObject("SimpleButton2.ImageOptions.Image"), Image)
        SimpleButton2.Location = New Point(734, 63)
        SimpleButton2.Margin = New Padding(12, 12, 12, 12)
        SimpleButton2.Name = "SimpleButton2"
        SimpleButton2.Size = New Size(202, 71)
        SimpleButton2.TabIndex = 9
        SimpleButton2.Text = "EXPORT XLS"
        ' 
        ' PivotGridControl1
        ' 
        PivotGridControl1.Dock = DockStyle.Fill
        PivotGridControl1.Location = New Point(0, 156)
        PivotGridControl1.Margin = New Padding(6, 6, 6, 6)
        PivotGridControl1.Name = "PivotGridControl1"
        PivotGridControl1.OptionsData.DataProcessingEngine = DevExpress.XtraPivotGrid.PivotDataProcessingEngine.Optimized
        PivotGridControl1.OptionsDataField.RowHeaderWidth = 200
        PivotGridControl1.OptionsView.FilterSeparatorBarPadding = 2
        PivotGridControl1.OptionsView.RowTreeOffset = 42
        PivotGridControl1.OptionsView.RowTreeWidth = 200
        PivotGridControl1.Size = New Size(1388, 583)
        PivotGridControl1.TabIndex = 1
        ' 
        ' FTrackingOmset
        ' 
        AutoScaleDimensions = New SizeF(12F, 25F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1388, 739)
        Controls.Add(PivotGridControl1)
        Controls.Add(GroupControl1)
        Name = "FTrackingOmset"
        Text = "TrackingOmset"
        CType(GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        GroupControl1.ResumeLayout(False)
        GroupControl1.PerformLayout()
        CType(CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(CheckEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(TextEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ComboBoxEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(PivotGridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents ComboBoxEdit2 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxEdit1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents TextEdit2 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TextEdit1 As DevExpress.XtraEditors.TextEdit
    Friend WithEvents CheckEdit2 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CheckEdit1 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents SimpleButton2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents SimpleButton1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PivotGridControl1 As DevExpress.XtraPivotGrid.PivotGridControl
End Class
