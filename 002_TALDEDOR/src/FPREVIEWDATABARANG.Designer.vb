<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FPREVIEWDATABARANG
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
        Me.components = New System.ComponentModel.Container()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CETAKBARCODEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.REFRESHDATAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CETAKBARCODEBYPEMBELIANToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GridControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(1053, 600)
        Me.GridControl1.TabIndex = 17
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.DetailHeight = 295
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.ShowAutoFilterRow = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CETAKBARCODEToolStripMenuItem, Me.CETAKBARCODEBYPEMBELIANToolStripMenuItem, Me.REFRESHDATAToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(296, 104)
        '
        'CETAKBARCODEToolStripMenuItem
        '
        Me.CETAKBARCODEToolStripMenuItem.Name = "CETAKBARCODEToolStripMenuItem"
        Me.CETAKBARCODEToolStripMenuItem.Size = New System.Drawing.Size(295, 24)
        Me.CETAKBARCODEToolStripMenuItem.Text = "CETAK BARCODE SATUAN"
        '
        'REFRESHDATAToolStripMenuItem
        '
        Me.REFRESHDATAToolStripMenuItem.Name = "REFRESHDATAToolStripMenuItem"
        Me.REFRESHDATAToolStripMenuItem.Size = New System.Drawing.Size(295, 24)
        Me.REFRESHDATAToolStripMenuItem.Text = "REFRESH DATA"
        '
        'CETAKBARCODEBYPEMBELIANToolStripMenuItem
        '
        Me.CETAKBARCODEBYPEMBELIANToolStripMenuItem.Name = "CETAKBARCODEBYPEMBELIANToolStripMenuItem"
        Me.CETAKBARCODEBYPEMBELIANToolStripMenuItem.Size = New System.Drawing.Size(295, 24)
        Me.CETAKBARCODEBYPEMBELIANToolStripMenuItem.Text = "CETAK BARCODE BY PEMBELIAN"
        '
        'FPREVIEWDATABARANG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1053, 600)
        Me.Controls.Add(Me.GridControl1)
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Name = "FPREVIEWDATABARANG"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PREVIEW DATA BARANG"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents CETAKBARCODEToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents REFRESHDATAToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CETAKBARCODEBYPEMBELIANToolStripMenuItem As ToolStripMenuItem
End Class
