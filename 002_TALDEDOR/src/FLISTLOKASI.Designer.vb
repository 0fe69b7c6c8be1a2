<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FLISTLOKASI
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TAMBAH = New DevExpress.XtraBars.BarButtonItem()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.BRTAMBAH = New DevExpress.XtraBars.BarButtonItem()
        Me.BREDIT = New DevExpress.XtraBars.BarButtonItem()
        Me.BRHAPUS = New DevExpress.XtraBars.BarButtonItem()
        Me.BTNEXCEL = New DevExpress.XtraBars.BarButtonItem()
        Me.BTNKELUAR = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl1 = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.HAPUS = New DevExpress.XtraBars.BarButtonItem()
        Me.PRINT = New DevExpress.XtraBars.BarButtonItem()
        Me.KELUAR = New DevExpress.XtraBars.BarButtonItem()
        Me.EDIT = New DevExpress.XtraBars.BarButtonItem()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TAMBAH
        '
        Me.TAMBAH.Caption = "TAMBAH"
        Me.TAMBAH.Id = 0
        Me.TAMBAH.Name = "TAMBAH"
        '
        'GridView1
        '
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsView.ShowAutoFilterRow = True
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GridControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GridControl1.MenuManager = Me.BarManager1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(1358, 644)
        Me.GridControl1.TabIndex = 24
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.BarDockControl1)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BRTAMBAH, Me.BREDIT, Me.BRHAPUS, Me.BTNEXCEL, Me.BTNKELUAR})
        Me.BarManager1.MaxItemId = 5
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar3
        '
        Me.Bar3.BarName = "Status bar"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BRTAMBAH), New DevExpress.XtraBars.LinkPersistInfo(Me.BREDIT), New DevExpress.XtraBars.LinkPersistInfo(Me.BRHAPUS), New DevExpress.XtraBars.LinkPersistInfo(Me.BTNEXCEL), New DevExpress.XtraBars.LinkPersistInfo(Me.BTNKELUAR)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Status bar"
        '
        'BRTAMBAH
        '
        Me.BRTAMBAH.Caption = "TAMBAH"
        Me.BRTAMBAH.Id = 0
        Me.BRTAMBAH.ImageOptions.Image = My.Resources.Resources.icons8_Add_50
        Me.BRTAMBAH.Name = "BRTAMBAH"
        '
        'BREDIT
        '
        Me.BREDIT.Caption = "EDIT"
        Me.BREDIT.Id = 1
        Me.BREDIT.ImageOptions.Image = My.Resources.Resources.icons8_Edit_50
        Me.BREDIT.Name = "BREDIT"
        '
        'BRHAPUS
        '
        Me.BRHAPUS.Caption = "HAPUS"
        Me.BRHAPUS.Id = 2
        Me.BRHAPUS.ImageOptions.Image = My.Resources.Resources.icons8_Delete_Filled_50
        Me.BRHAPUS.Name = "BRHAPUS"
        '
        'BTNEXCEL
        '
        Me.BTNEXCEL.Caption = "EXCEL"
        Me.BTNEXCEL.Id = 3
        Me.BTNEXCEL.ImageOptions.Image = My.Resources.Resources.icons8_Google_Sheets_50
        Me.BTNEXCEL.Name = "BTNEXCEL"
        '
        'BTNKELUAR
        '
        Me.BTNKELUAR.Caption = "KELUAR"
        Me.BTNKELUAR.Id = 4
        Me.BTNKELUAR.ImageOptions.Image = My.Resources.Resources.icons8_Close_Window_50
        Me.BTNKELUAR.Name = "BTNKELUAR"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.barDockControlTop.Size = New System.Drawing.Size(1358, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 644)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.barDockControlBottom.Size = New System.Drawing.Size(1358, 77)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 644)
        '
        'BarDockControl1
        '
        Me.BarDockControl1.CausesValidation = False
        Me.BarDockControl1.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl1.Location = New System.Drawing.Point(1358, 0)
        Me.BarDockControl1.Manager = Me.BarManager1
        Me.BarDockControl1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.BarDockControl1.Size = New System.Drawing.Size(0, 644)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1358, 0)
        Me.barDockControlRight.Manager = Nothing
        Me.barDockControlRight.Margin = New System.Windows.Forms.Padding(2)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 644)
        '
        'HAPUS
        '
        Me.HAPUS.Caption = "HAPUS"
        Me.HAPUS.Id = 2
        Me.HAPUS.Name = "HAPUS"
        '
        'PRINT
        '
        Me.PRINT.Caption = "PRINT"
        Me.PRINT.Id = 4
        Me.PRINT.Name = "PRINT"
        '
        'KELUAR
        '
        Me.KELUAR.Caption = "KELUAR"
        Me.KELUAR.Id = 5
        Me.KELUAR.Name = "KELUAR"
        '
        'EDIT
        '
        Me.EDIT.Caption = "EDIT"
        Me.EDIT.Id = 1
        Me.EDIT.Name = "EDIT"
        '
        'FLISTLOKASI
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1358, 721)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.BarDockControl1)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "FLISTLOKASI"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LIST LOKASI"
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TAMBAH As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents BRTAMBAH As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BREDIT As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BRHAPUS As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BTNEXCEL As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BTNKELUAR As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarDockControl1 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents HAPUS As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PRINT As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents KELUAR As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents EDIT As DevExpress.XtraBars.BarButtonItem
End Class
