<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FLISTBARANGKONSINYASI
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
        Me.Barcode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NamaBarang = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Kategori = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Merk = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.QtyK = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Satuan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.HB = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.CKodeBarang, Me.Barcode, Me.NamaBarang, Me.Kategori, Me.Merk, Me.QtyK, Me.Satuan, Me.HB})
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
        'Barcode
        '
        Me.Barcode.Caption = "Barcode"
        Me.Barcode.FieldName = "Barcode"
        Me.Barcode.MinWidth = 30
        Me.Barcode.Name = "Barcode"
        Me.Barcode.Visible = True
        Me.Barcode.VisibleIndex = 1
        Me.Barcode.Width = 112
        '
        'NamaBarang
        '
        Me.NamaBarang.Caption = "NamaBarang"
        Me.NamaBarang.FieldName = "NamaBarang"
        Me.NamaBarang.MinWidth = 30
        Me.NamaBarang.Name = "NamaBarang"
        Me.NamaBarang.Visible = True
        Me.NamaBarang.VisibleIndex = 2
        Me.NamaBarang.Width = 112
        '
        'Kategori
        '
        Me.Kategori.Caption = "Kategori"
        Me.Kategori.FieldName = "Kategori"
        Me.Kategori.MinWidth = 30
        Me.Kategori.Name = "Kategori"
        Me.Kategori.Visible = True
        Me.Kategori.VisibleIndex = 3
        Me.Kategori.Width = 112
        '
        'Merk
        '
        Me.Merk.Caption = "Merk"
        Me.Merk.FieldName = "Merk"
        Me.Merk.MinWidth = 30
        Me.Merk.Name = "Merk"
        Me.Merk.Visible = True
        Me.Merk.VisibleIndex = 4
        Me.Merk.Width = 112
        '
        'QtyK
        '
        Me.QtyK.Caption = "QtyK"
        Me.QtyK.FieldName = "QtyK"
        Me.QtyK.MinWidth = 30
        Me.QtyK.Name = "QtyK"
        Me.QtyK.Visible = True
        Me.QtyK.VisibleIndex = 5
        Me.QtyK.Width = 112
        '
        'Satuan
        '
        Me.Satuan.Caption = "Satuan"
        Me.Satuan.FieldName = "Satuan"
        Me.Satuan.MinWidth = 30
        Me.Satuan.Name = "Satuan"
        Me.Satuan.Visible = True
        Me.Satuan.VisibleIndex = 6
        Me.Satuan.Width = 112
        '
        'HB
        '
        Me.HB.Caption = "HB"
        Me.HB.FieldName = "HB"
        Me.HB.MinWidth = 30
        Me.HB.Name = "HB"
        Me.HB.Visible = True
        Me.HB.VisibleIndex = 7
        Me.HB.Width = 112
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
        'FLISTBARANGKONSINYASI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 560)
        Me.Controls.Add(Me.GridControl1)
        Me.Name = "FLISTBARANGKONSINYASI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LIST BARANG KONSINYASI"
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents CKodeBarang As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Barcode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NamaBarang As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Kategori As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Merk As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents QtyK As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Satuan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents HB As DevExpress.XtraGrid.Columns.GridColumn
End Class
