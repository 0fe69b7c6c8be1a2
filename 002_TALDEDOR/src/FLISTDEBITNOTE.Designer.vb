<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FLISTDEBITNOTE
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FLISTDEBITNOTE))
        Me.brexport = New DevExpress.XtraBars.BarButtonItem()
        Me.brrefresh = New DevExpress.XtraBars.BarButtonItem()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.BarManager2 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar3 = New DevExpress.XtraBars.Bar()
        Me.brtambah = New DevExpress.XtraBars.BarButtonItem()
        Me.bredit = New DevExpress.XtraBars.BarButtonItem()
        Me.brhapus = New DevExpress.XtraBars.BarButtonItem()
        Me.brkeluar = New DevExpress.XtraBars.BarButtonItem()
        Me.Bar1 = New DevExpress.XtraBars.Bar()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.CBOBULAN = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemComboBox2 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.BarStaticItem2 = New DevExpress.XtraBars.BarStaticItem()
        Me.TXTTAHUN = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.Bar2 = New DevExpress.XtraBars.Bar()
        Me.BtnSaveTemplate = New DevExpress.XtraBars.BarButtonItem()
        Me.BtnOpenTemplate = New DevExpress.XtraBars.BarButtonItem()
        Me.BarDockControl5 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl4 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl2 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl3 = New DevExpress.XtraBars.BarDockControl()
        Me.BarEditItem1 = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.BarDockControl7 = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl6 = New DevExpress.XtraBars.BarDockControl()
        Me.BarButtonItem6 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem7 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem8 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem9 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem10 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem11 = New DevExpress.XtraBars.BarButtonItem()
        Me.CETAKPEMBELIANToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EDIT = New DevExpress.XtraBars.BarButtonItem()
        Me.KELUAR = New DevExpress.XtraBars.BarButtonItem()
        Me.PRINT = New DevExpress.XtraBars.BarButtonItem()
        Me.HAPUS = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.BarDockControl1 = New DevExpress.XtraBars.BarDockControl()
        Me.BTNTAMBAH = New DevExpress.XtraBars.BarButtonItem()
        Me.BTNEDIT = New DevExpress.XtraBars.BarButtonItem()
        Me.BTNHAPUS = New DevExpress.XtraBars.BarButtonItem()
        Me.BTNEXCEL = New DevExpress.XtraBars.BarButtonItem()
        Me.BTNKELUAR = New DevExpress.XtraBars.BarButtonItem()
        Me.TAMBAH = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem5 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem4 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem3 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'brexport
        '
        Me.brexport.Caption = "EXCEL"
        Me.brexport.Id = 3
        Me.brexport.ImageOptions.Image = My.Resources.Resources.icons8_Google_Sheets_50
        Me.brexport.Name = "brexport"
        '
        'brrefresh
        '
        Me.brrefresh.Caption = "REFRESH"
        Me.brrefresh.Id = 12
        Me.brrefresh.ImageOptions.Image = My.Resources.Resources.icons8_restart_57
        Me.brrefresh.Name = "brrefresh"
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(8)
        Me.GridControl1.Location = New System.Drawing.Point(0, 86)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(8)
        Me.GridControl1.MenuManager = Me.BarManager2
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(1369, 597)
        Me.GridControl1.TabIndex = 32
        Me.GridControl1.UseEmbeddedNavigator = True
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.DetailHeight = 1092
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsEditForm.PopupEditFormWidth = 2134
        Me.GridView1.OptionsView.ShowAutoFilterRow = True
        '
        'BarManager2
        '
        Me.BarManager2.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar3, Me.Bar1, Me.Bar2})
        Me.BarManager2.DockControls.Add(Me.BarDockControl5)
        Me.BarManager2.DockControls.Add(Me.BarDockControl4)
        Me.BarManager2.DockControls.Add(Me.BarDockControl2)
        Me.BarManager2.DockControls.Add(Me.BarDockControl3)
        Me.BarManager2.Form = Me
        Me.BarManager2.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.brtambah, Me.bredit, Me.brhapus, Me.brexport, Me.brkeluar, Me.brrefresh, Me.BarStaticItem1, Me.BarEditItem1, Me.BarStaticItem2, Me.TXTTAHUN, Me.CBOBULAN, Me.BtnSaveTemplate, Me.BtnOpenTemplate})
        Me.BarManager2.MaxItemId = 13
        Me.BarManager2.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemComboBox1, Me.RepositoryItemTextEdit1, Me.RepositoryItemComboBox2})
        Me.BarManager2.StatusBar = Me.Bar3
        '
        'Bar3
        '
        Me.Bar3.BarName = "Status bar"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.brtambah), New DevExpress.XtraBars.LinkPersistInfo(Me.bredit), New DevExpress.XtraBars.LinkPersistInfo(Me.brhapus), New DevExpress.XtraBars.LinkPersistInfo(Me.brexport), New DevExpress.XtraBars.LinkPersistInfo(Me.brkeluar), New DevExpress.XtraBars.LinkPersistInfo(Me.brrefresh)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Status bar"
        '
        'brtambah
        '
        Me.brtambah.Caption = "TAMBAH"
        Me.brtambah.Id = 0
        Me.brtambah.ImageOptions.Image = My.Resources.Resources.icons8_Add_50
        Me.brtambah.Name = "brtambah"
        '
        'bredit
        '
        Me.bredit.Caption = "EDIT"
        Me.bredit.Id = 1
        Me.bredit.ImageOptions.Image = My.Resources.Resources.icons8_Edit_50
        Me.bredit.Name = "bredit"
        '
        'brhapus
        '
        Me.brhapus.Caption = "HAPUS"
        Me.brhapus.Id = 2
        Me.brhapus.ImageOptions.Image = My.Resources.Resources.icons8_Delete_Filled_50
        Me.brhapus.Name = "brhapus"
        '
        'brkeluar
        '
        Me.brkeluar.Caption = "KELUAR"
        Me.brkeluar.Id = 4
        Me.brkeluar.ImageOptions.Image = My.Resources.Resources.icons8_Close_Window_50
        Me.brkeluar.Name = "brkeluar"
        '
        'Bar1
        '
        Me.Bar1.BarName = "Custom 3"
        Me.Bar1.DockCol = 0
        Me.Bar1.DockRow = 0
        Me.Bar1.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar1.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem1), New DevExpress.XtraBars.LinkPersistInfo(Me.CBOBULAN), New DevExpress.XtraBars.LinkPersistInfo(Me.BarStaticItem2), New DevExpress.XtraBars.LinkPersistInfo(Me.TXTTAHUN)})
        Me.Bar1.Text = "Custom 3"
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Caption = "BULAN:"
        Me.BarStaticItem1.Id = 5
        Me.BarStaticItem1.Name = "BarStaticItem1"
        '
        'CBOBULAN
        '
        Me.CBOBULAN.Caption = "BarEditItem3"
        Me.CBOBULAN.Edit = Me.RepositoryItemComboBox2
        Me.CBOBULAN.Id = 9
        Me.CBOBULAN.Name = "CBOBULAN"
        '
        'RepositoryItemComboBox2
        '
        Me.RepositoryItemComboBox2.AutoHeight = False
        Me.RepositoryItemComboBox2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox2.Items.AddRange(New Object() {"JAN", "FEB", "MAR", "APR", "MAY", "JUN", "JUL", "AUG", "SEP", "OCT", "NOV", "DEC"})
        Me.RepositoryItemComboBox2.Name = "RepositoryItemComboBox2"
        '
        'BarStaticItem2
        '
        Me.BarStaticItem2.Caption = "TAHUN:"
        Me.BarStaticItem2.Id = 7
        Me.BarStaticItem2.Name = "BarStaticItem2"
        '
        'TXTTAHUN
        '
        Me.TXTTAHUN.Edit = Me.RepositoryItemTextEdit1
        Me.TXTTAHUN.Id = 8
        Me.TXTTAHUN.Name = "TXTTAHUN"
        '
        'RepositoryItemTextEdit1
        '
        Me.RepositoryItemTextEdit1.AutoHeight = False
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'Bar2
        '
        Me.Bar2.BarName = "Custom 4"
        Me.Bar2.DockCol = 0
        Me.Bar2.DockRow = 1
        Me.Bar2.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.Bar2.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BtnSaveTemplate), New DevExpress.XtraBars.LinkPersistInfo(Me.BtnOpenTemplate)})
        Me.Bar2.Text = "Custom 4"
        '
        'BtnSaveTemplate
        '
        Me.BtnSaveTemplate.Caption = "SAVE TEMPLATE"
        Me.BtnSaveTemplate.Id = 10
        Me.BtnSaveTemplate.ImageOptions.Image = CType(resources.GetObject("BtnSaveTemplate.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnSaveTemplate.ImageOptions.LargeImage = CType(resources.GetObject("BtnSaveTemplate.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BtnSaveTemplate.Name = "BtnSaveTemplate"
        Me.BtnSaveTemplate.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BtnOpenTemplate
        '
        Me.BtnOpenTemplate.Caption = "OPEN TEMPLATE"
        Me.BtnOpenTemplate.Id = 11
        Me.BtnOpenTemplate.ImageOptions.Image = CType(resources.GetObject("BtnOpenTemplate.ImageOptions.Image"), System.Drawing.Image)
        Me.BtnOpenTemplate.ImageOptions.LargeImage = CType(resources.GetObject("BtnOpenTemplate.ImageOptions.LargeImage"), System.Drawing.Image)
        Me.BtnOpenTemplate.Name = "BtnOpenTemplate"
        Me.BtnOpenTemplate.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BarDockControl5
        '
        Me.BarDockControl5.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.BarDockControl5.Appearance.Options.UseBackColor = True
        Me.BarDockControl5.CausesValidation = False
        Me.BarDockControl5.Dock = System.Windows.Forms.DockStyle.Top
        Me.BarDockControl5.Location = New System.Drawing.Point(0, 0)
        Me.BarDockControl5.Manager = Me.BarManager2
        Me.BarDockControl5.Margin = New System.Windows.Forms.Padding(4)
        Me.BarDockControl5.Size = New System.Drawing.Size(1369, 86)
        '
        'BarDockControl4
        '
        Me.BarDockControl4.CausesValidation = False
        Me.BarDockControl4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BarDockControl4.Location = New System.Drawing.Point(0, 683)
        Me.BarDockControl4.Manager = Me.BarManager2
        Me.BarDockControl4.Margin = New System.Windows.Forms.Padding(4)
        Me.BarDockControl4.Size = New System.Drawing.Size(1369, 128)
        '
        'BarDockControl2
        '
        Me.BarDockControl2.CausesValidation = False
        Me.BarDockControl2.Dock = System.Windows.Forms.DockStyle.Left
        Me.BarDockControl2.Location = New System.Drawing.Point(0, 86)
        Me.BarDockControl2.Manager = Me.BarManager2
        Me.BarDockControl2.Margin = New System.Windows.Forms.Padding(4)
        Me.BarDockControl2.Size = New System.Drawing.Size(0, 597)
        '
        'BarDockControl3
        '
        Me.BarDockControl3.CausesValidation = False
        Me.BarDockControl3.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl3.Location = New System.Drawing.Point(1369, 86)
        Me.BarDockControl3.Manager = Me.BarManager2
        Me.BarDockControl3.Margin = New System.Windows.Forms.Padding(4)
        Me.BarDockControl3.Size = New System.Drawing.Size(0, 597)
        '
        'BarEditItem1
        '
        Me.BarEditItem1.Edit = Me.RepositoryItemComboBox1
        Me.BarEditItem1.Id = 6
        Me.BarEditItem1.Name = "BarEditItem1"
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        '
        'BarDockControl7
        '
        Me.BarDockControl7.CausesValidation = False
        Me.BarDockControl7.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl7.Location = New System.Drawing.Point(1369, 86)
        Me.BarDockControl7.Margin = New System.Windows.Forms.Padding(4)
        Me.BarDockControl7.Size = New System.Drawing.Size(0, 597)
        '
        'BarDockControl6
        '
        Me.BarDockControl6.CausesValidation = False
        Me.BarDockControl6.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl6.Location = New System.Drawing.Point(1369, 86)
        Me.BarDockControl6.Margin = New System.Windows.Forms.Padding(4)
        Me.BarDockControl6.Size = New System.Drawing.Size(0, 597)
        '
        'BarButtonItem6
        '
        Me.BarButtonItem6.Caption = "EDIT"
        Me.BarButtonItem6.Id = 1
        Me.BarButtonItem6.Name = "BarButtonItem6"
        '
        'BarButtonItem7
        '
        Me.BarButtonItem7.Caption = "KELUAR"
        Me.BarButtonItem7.Id = 5
        Me.BarButtonItem7.Name = "BarButtonItem7"
        '
        'BarButtonItem8
        '
        Me.BarButtonItem8.Caption = "PRINT"
        Me.BarButtonItem8.Id = 4
        Me.BarButtonItem8.Name = "BarButtonItem8"
        '
        'BarButtonItem9
        '
        Me.BarButtonItem9.Caption = "HAPUS"
        Me.BarButtonItem9.Id = 2
        Me.BarButtonItem9.Name = "BarButtonItem9"
        '
        'BarButtonItem10
        '
        Me.BarButtonItem10.Caption = "TAMBAH"
        Me.BarButtonItem10.Id = 0
        Me.BarButtonItem10.Name = "BarButtonItem10"
        '
        'BarButtonItem11
        '
        Me.BarButtonItem11.Caption = "TAMBAH"
        Me.BarButtonItem11.Id = 0
        Me.BarButtonItem11.Name = "BarButtonItem11"
        '
        'CETAKPEMBELIANToolStripMenuItem
        '
        Me.CETAKPEMBELIANToolStripMenuItem.Name = "CETAKPEMBELIANToolStripMenuItem"
        Me.CETAKPEMBELIANToolStripMenuItem.Size = New System.Drawing.Size(248, 38)
        Me.CETAKPEMBELIANToolStripMenuItem.Text = "LIHAT HISTORY"
        '
        'EDIT
        '
        Me.EDIT.Caption = "EDIT"
        Me.EDIT.Id = 1
        Me.EDIT.Name = "EDIT"
        '
        'KELUAR
        '
        Me.KELUAR.Caption = "KELUAR"
        Me.KELUAR.Id = 5
        Me.KELUAR.Name = "KELUAR"
        '
        'PRINT
        '
        Me.PRINT.Caption = "PRINT"
        Me.PRINT.Id = 4
        Me.PRINT.Name = "PRINT"
        '
        'HAPUS
        '
        Me.HAPUS.Caption = "HAPUS"
        Me.HAPUS.Id = 2
        Me.HAPUS.Name = "HAPUS"
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(1369, 86)
        Me.barDockControlRight.Margin = New System.Windows.Forms.Padding(4)
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 597)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Margin = New System.Windows.Forms.Padding(4)
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 811)
        '
        'BarManager1
        '
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.BarDockControl1)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BTNTAMBAH, Me.BTNEDIT, Me.BTNHAPUS, Me.BTNEXCEL, Me.BTNKELUAR})
        Me.BarManager1.MaxItemId = 5
        '
        'barDockControlTop
        '
        Me.barDockControlTop.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(247, Byte), Integer), CType(CType(184, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.barDockControlTop.Appearance.Options.UseBackColor = True
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Margin = New System.Windows.Forms.Padding(4)
        Me.barDockControlTop.Size = New System.Drawing.Size(1369, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 811)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Margin = New System.Windows.Forms.Padding(4)
        Me.barDockControlBottom.Size = New System.Drawing.Size(1369, 0)
        '
        'BarDockControl1
        '
        Me.BarDockControl1.CausesValidation = False
        Me.BarDockControl1.Dock = System.Windows.Forms.DockStyle.Right
        Me.BarDockControl1.Location = New System.Drawing.Point(1369, 0)
        Me.BarDockControl1.Manager = Me.BarManager1
        Me.BarDockControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.BarDockControl1.Size = New System.Drawing.Size(0, 811)
        '
        'BTNTAMBAH
        '
        Me.BTNTAMBAH.Caption = "TAMBAH"
        Me.BTNTAMBAH.Id = 0
        Me.BTNTAMBAH.ImageOptions.Image = My.Resources.Resources.icons8_Add_50
        Me.BTNTAMBAH.Name = "BTNTAMBAH"
        '
        'BTNEDIT
        '
        Me.BTNEDIT.Caption = "EDIT"
        Me.BTNEDIT.Id = 1
        Me.BTNEDIT.ImageOptions.Image = My.Resources.Resources.icons8_Edit_50
        Me.BTNEDIT.Name = "BTNEDIT"
        '
        'BTNHAPUS
        '
        Me.BTNHAPUS.Caption = "HAPUS"
        Me.BTNHAPUS.Id = 2
        Me.BTNHAPUS.ImageOptions.Image = My.Resources.Resources.icons8_Delete_Filled_50
        Me.BTNHAPUS.Name = "BTNHAPUS"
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
        'TAMBAH
        '
        Me.TAMBAH.Caption = "TAMBAH"
        Me.TAMBAH.Id = 0
        Me.TAMBAH.Name = "TAMBAH"
        '
        'BarButtonItem5
        '
        Me.BarButtonItem5.Caption = "EDIT"
        Me.BarButtonItem5.Id = 1
        Me.BarButtonItem5.Name = "BarButtonItem5"
        '
        'BarButtonItem4
        '
        Me.BarButtonItem4.Caption = "KELUAR"
        Me.BarButtonItem4.Id = 5
        Me.BarButtonItem4.Name = "BarButtonItem4"
        '
        'BarButtonItem3
        '
        Me.BarButtonItem3.Caption = "PRINT"
        Me.BarButtonItem3.Id = 4
        Me.BarButtonItem3.Name = "BarButtonItem3"
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Caption = "HAPUS"
        Me.BarButtonItem2.Id = 2
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CETAKPEMBELIANToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(249, 42)
        '
        'FLISTDEBITNOTE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1369, 811)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.BarDockControl7)
        Me.Controls.Add(Me.BarDockControl6)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.BarDockControl2)
        Me.Controls.Add(Me.BarDockControl3)
        Me.Controls.Add(Me.BarDockControl4)
        Me.Controls.Add(Me.BarDockControl5)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.BarDockControl1)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "FLISTDEBITNOTE"
        Me.Text = "LIST DEBIT NOTE"
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents brexport As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents brrefresh As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents BarManager2 As DevExpress.XtraBars.BarManager
    Friend WithEvents Bar3 As DevExpress.XtraBars.Bar
    Friend WithEvents brtambah As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents bredit As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents brhapus As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents brkeluar As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents Bar1 As DevExpress.XtraBars.Bar
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents CBOBULAN As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemComboBox2 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents BarStaticItem2 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents TXTTAHUN As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemTextEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents Bar2 As DevExpress.XtraBars.Bar
    Friend WithEvents BtnSaveTemplate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BtnOpenTemplate As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarDockControl5 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarDockControl4 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarDockControl2 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarDockControl3 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarManager1 As DevExpress.XtraBars.BarManager
    Friend WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarDockControl1 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BTNTAMBAH As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BTNEDIT As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BTNHAPUS As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BTNEXCEL As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BTNKELUAR As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarDockControl7 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarDockControl6 As DevExpress.XtraBars.BarDockControl
    Friend WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Friend WithEvents BarEditItem1 As DevExpress.XtraBars.BarEditItem
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents BarButtonItem6 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem7 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem8 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem9 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem10 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem11 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents CETAKPEMBELIANToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EDIT As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents KELUAR As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents PRINT As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents HAPUS As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents TAMBAH As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem5 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem4 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem3 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
End Class
