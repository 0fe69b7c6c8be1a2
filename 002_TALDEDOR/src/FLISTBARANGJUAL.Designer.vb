<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FLISTBARANGJUAL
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
        Me.HJ = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.NamaSupplier = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CAktif = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CPPN = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.KodeLokasi = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.HPP = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.satuandefault = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.CKodeBarang, Me.Barcode, Me.NamaBarang, Me.Kategori, Me.Merk, Me.QtyK, Me.Satuan, Me.HJ, Me.NamaSupplier, Me.CAktif, Me.CPPN, Me.KodeLokasi, Me.HPP, Me.satuandefault})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.RowAutoHeight = True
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
        Me.NamaBarang.AppearanceCell.Options.UseTextOptions = True
        Me.NamaBarang.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.NamaBarang.AppearanceHeader.Options.UseTextOptions = True
        Me.NamaBarang.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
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
        'HJ
        '
        Me.HJ.Caption = "HJ"
        Me.HJ.FieldName = "HJ"
        Me.HJ.MinWidth = 30
        Me.HJ.Name = "HJ"
        Me.HJ.Visible = True
        Me.HJ.VisibleIndex = 7
        Me.HJ.Width = 112
        '
        'NamaSupplier
        '
        Me.NamaSupplier.Caption = "NamaSupplier"
        Me.NamaSupplier.FieldName = "NamaSupplier"
        Me.NamaSupplier.MinWidth = 30
        Me.NamaSupplier.Name = "NamaSupplier"
        Me.NamaSupplier.Visible = False
        Me.NamaSupplier.VisibleIndex = 8
        Me.NamaSupplier.Width = 112
        '
        'CAktif
        '
        Me.CAktif.Caption = "Aktif"
        Me.CAktif.FieldName = "Aktif"
        Me.CAktif.MinWidth = 30
        Me.CAktif.Name = "CAktif"
        Me.CAktif.Visible = False
        Me.CAktif.VisibleIndex = 9
        Me.CAktif.Width = 112
        '
        'CPPN
        '
        Me.CPPN.Caption = "PPN"
        Me.CPPN.FieldName = "PPN"
        Me.CPPN.MinWidth = 30
        Me.CPPN.Name = "CPPN"
        Me.CPPN.Visible = False
        Me.CPPN.VisibleIndex = 10
        Me.CPPN.Width = 112
        '
        'KodeLokasi
        '
        Me.KodeLokasi.Caption = "KodeLokasi"
        Me.KodeLokasi.FieldName = "KodeLokasi"
        Me.KodeLokasi.MinWidth = 30
        Me.KodeLokasi.Name = "KodeLokasi"
        Me.KodeLokasi.Visible = True
        Me.KodeLokasi.VisibleIndex = 11
        Me.KodeLokasi.Width = 112
        '
        'HPP
        '
        Me.HPP.Caption = "HPP"
        Me.HPP.FieldName = "HPP"
        Me.HPP.MinWidth = 30
        Me.HPP.Name = "HPP"
        Me.HPP.Visible = False
        Me.HPP.VisibleIndex = 12
        Me.HPP.Width = 112
        '
        'satuandefault
        '
        Me.satuandefault.Caption = "satuandefault"
        Me.satuandefault.FieldName = "satuandefault"
        Me.satuandefault.MinWidth = 30
        Me.satuandefault.Name = "satuandefault"
        Me.satuandefault.Visible = True
        Me.satuandefault.VisibleIndex = 13
        Me.satuandefault.Width = 112
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1})
        Me.GridControl1.Size = New System.Drawing.Size(1354, 712)
        Me.GridControl1.TabIndex = 16
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'FLISTBARANGJUAL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1354, 712)
        Me.Controls.Add(Me.GridControl1)
        Me.Name = "FLISTBARANGJUAL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LIST BARANG JUAL"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents HJ As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents NamaSupplier As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CAktif As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CPPN As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents KodeLokasi As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents HPP As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents satuandefault As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
End Class
