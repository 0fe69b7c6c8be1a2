<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBarangMasukSewa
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
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.CKodeBarang = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NamaBarang = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Satuan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.HargaSatuan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.CKodeBarang, Me.NamaBarang, Me.Satuan, Me.HargaSatuan})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.ShowAutoFilterRow = True
        '
        'CKodeBarang
        '
        Me.CKodeBarang.Caption = "KodeBarang"
        Me.CKodeBarang.FieldName = "KodeBarang"
        Me.CKodeBarang.MinWidth = 30
        Me.CKodeBarang.Name = "CKodeBarang"
        Me.CKodeBarang.Visible = True
        Me.CKodeBarang.VisibleIndex = 0
        Me.CKodeBarang.Width = 112
        '
        'NamaBarang
        '
        Me.NamaBarang.Caption = "NamaBarang"
        Me.NamaBarang.FieldName = "NamaBarang"
        Me.NamaBarang.MinWidth = 30
        Me.NamaBarang.Name = "NamaBarang"
        Me.NamaBarang.Visible = True
        Me.NamaBarang.VisibleIndex = 1
        Me.NamaBarang.Width = 112
        '
        'Satuan
        '
        Me.Satuan.Caption = "Satuan"
        Me.Satuan.FieldName = "Satuan"
        Me.Satuan.MinWidth = 30
        Me.Satuan.Name = "Satuan"
        Me.Satuan.Visible = True
        Me.Satuan.VisibleIndex = 2
        Me.Satuan.Width = 112
        '
        'HargaSatuan
        '
        Me.HargaSatuan.Caption = "HargaSatuan"
        Me.HargaSatuan.FieldName = "HargaSatuan"
        Me.HargaSatuan.MinWidth = 30
        Me.HargaSatuan.Name = "HargaSatuan"
        Me.HargaSatuan.Visible = True
        Me.HargaSatuan.VisibleIndex = 3
        Me.HargaSatuan.Width = 112
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(1000, 560)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'FBarangMasukSewa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 560)
        Me.Controls.Add(Me.GridControl1)
        Me.Name = "FBarangMasukSewa"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LIST BARANG SEWA GUDANG"
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents CKodeBarang As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NamaBarang As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Satuan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents HargaSatuan As DevExpress.XtraGrid.Columns.GridColumn
End Class
