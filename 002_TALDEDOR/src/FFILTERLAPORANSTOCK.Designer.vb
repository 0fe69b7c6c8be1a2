<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FFILTERLAPORANSTOCK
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FFILTERLAPORANSTOCK))
        Me.NavBarGroup1 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.LAPORANPENJUALANHEADER = New DevExpress.XtraNavBar.NavBarItem()
        Me.LAPORANPENUALANDETAIL = New DevExpress.XtraNavBar.NavBarItem()
        Me.LAPORANPENJUALANPERSUPPLIER = New DevExpress.XtraNavBar.NavBarItem()
        Me.NVKATALOGHARGA = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarGroup3 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.LAPORANPERUBAHANHARGABARANG = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem1 = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem5 = New DevExpress.XtraNavBar.NavBarItem()
        Me.CHMERK = New System.Windows.Forms.CheckBox()
        Me.NavBarGroup2 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.MUTASISTOCK = New DevExpress.XtraNavBar.NavBarItem()
        Me.LAPORANRETURPENJUALANHEADER = New DevExpress.XtraNavBar.NavBarItem()
        Me.Button2 = New DevExpress.XtraEditors.SimpleButton()
        Me.Button1 = New DevExpress.XtraEditors.SimpleButton()
        Me.LOOKUPSUPPLIER = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.LOOKUPSUPPLIERVIEW = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LOOKUPBARANG = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.LOOKUPBARANGVIEW = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LOOKUPMERK = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.LOOKUPMERKVIEW = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SAMPAITANGGAL = New System.Windows.Forms.DateTimePicker()
        Me.DRTANGGAL = New System.Windows.Forms.DateTimePicker()
        Me.CHSUPPLIER = New System.Windows.Forms.CheckBox()
        Me.CHKATEGORI = New System.Windows.Forms.CheckBox()
        Me.NavBarControl1 = New DevExpress.XtraNavBar.NavBarControl()
        Me.NavBarGroup5 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarItem4 = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarGroup4 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarItem2 = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem3 = New DevExpress.XtraNavBar.NavBarItem()
        Me.CHQTY = New System.Windows.Forms.CheckBox()
        Me.CHBARANGPPN = New System.Windows.Forms.CheckBox()
        Me.CHNONAKTIF = New System.Windows.Forms.CheckBox()
        Me.CHBARANG = New System.Windows.Forms.CheckBox()
        Me.LookUpKategori = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.LOOKUPKATEGORIVIEW = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Label6 = New System.Windows.Forms.Label()
        CType(Me.LOOKUPSUPPLIER.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPSUPPLIERVIEW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPBARANG.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPBARANGVIEW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPMERK.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPMERKVIEW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpKategori.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPKATEGORIVIEW, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NavBarGroup1
        '
        Me.NavBarGroup1.Caption = "PERSEDIAAN BARANG"
        Me.NavBarGroup1.Expanded = True
        Me.NavBarGroup1.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANPENJUALANHEADER), New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANPENUALANDETAIL), New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANPENJUALANPERSUPPLIER), New DevExpress.XtraNavBar.NavBarItemLink(Me.NVKATALOGHARGA)})
        Me.NavBarGroup1.Name = "NavBarGroup1"
        '
        'LAPORANPENJUALANHEADER
        '
        Me.LAPORANPENJUALANHEADER.Caption = "PERSEDIAAN BARANG HARGA BELI"
        Me.LAPORANPENJUALANHEADER.Name = "LAPORANPENJUALANHEADER"
        '
        'LAPORANPENUALANDETAIL
        '
        Me.LAPORANPENUALANDETAIL.Caption = "PERSEDIAAN BARANG HARGA JUAL"
        Me.LAPORANPENUALANDETAIL.Name = "LAPORANPENUALANDETAIL"
        '
        'LAPORANPENJUALANPERSUPPLIER
        '
        Me.LAPORANPENJUALANPERSUPPLIER.Caption = "PERSEDIAAN BARANG TANPA HARGA"
        Me.LAPORANPENJUALANPERSUPPLIER.Name = "LAPORANPENJUALANPERSUPPLIER"
        '
        'NVKATALOGHARGA
        '
        Me.NVKATALOGHARGA.Caption = "KATALOG HARGA"
        Me.NVKATALOGHARGA.Name = "NVKATALOGHARGA"
        '
        'NavBarGroup3
        '
        Me.NavBarGroup3.Caption = "OPNAME"
        Me.NavBarGroup3.Expanded = True
        Me.NavBarGroup3.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANPERUBAHANHARGABARANG), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem1), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem5)})
        Me.NavBarGroup3.Name = "NavBarGroup3"
        '
        'LAPORANPERUBAHANHARGABARANG
        '
        Me.LAPORANPERUBAHANHARGABARANG.Caption = "OPNAME BARANG"
        Me.LAPORANPERUBAHANHARGABARANG.Name = "LAPORANPERUBAHANHARGABARANG"
        '
        'NavBarItem1
        '
        Me.NavBarItem1.Caption = "HITUNG FISIK"
        Me.NavBarItem1.Name = "NavBarItem1"
        '
        'NavBarItem5
        '
        Me.NavBarItem5.Caption = "REQUEST STOCK"
        Me.NavBarItem5.Name = "NavBarItem5"
        '
        'CHMERK
        '
        Me.CHMERK.AutoSize = True
        Me.CHMERK.Enabled = False
        Me.CHMERK.Location = New System.Drawing.Point(741, 76)
        Me.CHMERK.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CHMERK.Name = "CHMERK"
        Me.CHMERK.Size = New System.Drawing.Size(97, 29)
        Me.CHMERK.TabIndex = 46
        Me.CHMERK.Text = "MERK"
        Me.CHMERK.UseVisualStyleBackColor = True
        '
        'NavBarGroup2
        '
        Me.NavBarGroup2.Caption = "KARTU STOCK"
        Me.NavBarGroup2.Expanded = True
        Me.NavBarGroup2.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANRETURPENJUALANHEADER), New DevExpress.XtraNavBar.NavBarItemLink(Me.MUTASISTOCK)})
        Me.NavBarGroup2.Name = "NavBarGroup2"
        '
        'MUTASISTOCK
        '
        Me.MUTASISTOCK.Caption = "MUTASI STOCK"
        Me.MUTASISTOCK.Name = "MUTASISTOCK"
        '
        'LAPORANRETURPENJUALANHEADER
        '
        Me.LAPORANRETURPENJUALANHEADER.Caption = "KARTU STOCK"
        Me.LAPORANRETURPENJUALANHEADER.Name = "LAPORANRETURPENJUALANHEADER"
        '
        'Button2
        '
        Me.Button2.ImageOptions.SvgImage = CType(resources.GetObject("Button2.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.Button2.Location = New System.Drawing.Point(1338, 621)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(175, 66)
        Me.Button2.TabIndex = 65
        Me.Button2.Text = "KELUAR"
        '
        'Button1
        '
        Me.Button1.ImageOptions.SvgImage = CType(resources.GetObject("Button1.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.Button1.Location = New System.Drawing.Point(741, 621)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(189, 66)
        Me.Button1.TabIndex = 64
        Me.Button1.Text = "PREVIEW"
        '
        'LOOKUPSUPPLIER
        '
        Me.LOOKUPSUPPLIER.Enabled = False
        Me.LOOKUPSUPPLIER.Location = New System.Drawing.Point(1099, 167)
        Me.LOOKUPSUPPLIER.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LOOKUPSUPPLIER.Name = "LOOKUPSUPPLIER"
        Me.LOOKUPSUPPLIER.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LOOKUPSUPPLIER.Properties.NullText = ""
        Me.LOOKUPSUPPLIER.Properties.PopupView = Me.LOOKUPSUPPLIERVIEW
        Me.LOOKUPSUPPLIER.Size = New System.Drawing.Size(428, 40)
        Me.LOOKUPSUPPLIER.TabIndex = 62
        '
        'LOOKUPSUPPLIERVIEW
        '
        Me.LOOKUPSUPPLIERVIEW.DetailHeight = 461
        Me.LOOKUPSUPPLIERVIEW.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.LOOKUPSUPPLIERVIEW.Name = "LOOKUPSUPPLIERVIEW"
        Me.LOOKUPSUPPLIERVIEW.OptionsEditForm.PopupEditFormWidth = 1067
        Me.LOOKUPSUPPLIERVIEW.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.LOOKUPSUPPLIERVIEW.OptionsSelection.MultiSelect = True
        Me.LOOKUPSUPPLIERVIEW.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.LOOKUPSUPPLIERVIEW.OptionsView.ColumnAutoWidth = False
        Me.LOOKUPSUPPLIERVIEW.OptionsView.ShowAutoFilterRow = True
        Me.LOOKUPSUPPLIERVIEW.OptionsView.ShowGroupPanel = False
        '
        'LOOKUPBARANG
        '
        Me.LOOKUPBARANG.Enabled = False
        Me.LOOKUPBARANG.Location = New System.Drawing.Point(1099, 211)
        Me.LOOKUPBARANG.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LOOKUPBARANG.Name = "LOOKUPBARANG"
        Me.LOOKUPBARANG.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LOOKUPBARANG.Properties.NullText = ""
        Me.LOOKUPBARANG.Properties.PopupView = Me.LOOKUPBARANGVIEW
        Me.LOOKUPBARANG.Size = New System.Drawing.Size(428, 40)
        Me.LOOKUPBARANG.TabIndex = 61
        '
        'LOOKUPBARANGVIEW
        '
        Me.LOOKUPBARANGVIEW.DetailHeight = 461
        Me.LOOKUPBARANGVIEW.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.LOOKUPBARANGVIEW.Name = "LOOKUPBARANGVIEW"
        Me.LOOKUPBARANGVIEW.OptionsEditForm.PopupEditFormWidth = 1067
        Me.LOOKUPBARANGVIEW.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.LOOKUPBARANGVIEW.OptionsSelection.MultiSelect = True
        Me.LOOKUPBARANGVIEW.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.LOOKUPBARANGVIEW.OptionsView.ColumnAutoWidth = False
        Me.LOOKUPBARANGVIEW.OptionsView.ShowAutoFilterRow = True
        Me.LOOKUPBARANGVIEW.OptionsView.ShowGroupPanel = False
        '
        'LOOKUPMERK
        '
        Me.LOOKUPMERK.Enabled = False
        Me.LOOKUPMERK.Location = New System.Drawing.Point(1099, 79)
        Me.LOOKUPMERK.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LOOKUPMERK.Name = "LOOKUPMERK"
        Me.LOOKUPMERK.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LOOKUPMERK.Properties.NullText = ""
        Me.LOOKUPMERK.Properties.PopupView = Me.LOOKUPMERKVIEW
        Me.LOOKUPMERK.Size = New System.Drawing.Size(428, 40)
        Me.LOOKUPMERK.TabIndex = 60
        '
        'LOOKUPMERKVIEW
        '
        Me.LOOKUPMERKVIEW.DetailHeight = 461
        Me.LOOKUPMERKVIEW.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.LOOKUPMERKVIEW.Name = "LOOKUPMERKVIEW"
        Me.LOOKUPMERKVIEW.OptionsEditForm.PopupEditFormWidth = 1067
        Me.LOOKUPMERKVIEW.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.LOOKUPMERKVIEW.OptionsSelection.MultiSelect = True
        Me.LOOKUPMERKVIEW.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.LOOKUPMERKVIEW.OptionsView.ColumnAutoWidth = False
        Me.LOOKUPMERKVIEW.OptionsView.ShowAutoFilterRow = True
        Me.LOOKUPMERKVIEW.OptionsView.ShowGroupPanel = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(1035, 529)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 25)
        Me.Label8.TabIndex = 59
        Me.Label8.Text = "::"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(1035, 480)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 25)
        Me.Label7.TabIndex = 58
        Me.Label7.Text = "::"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(1035, 170)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 25)
        Me.Label5.TabIndex = 56
        Me.Label5.Text = "::"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(1035, 126)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 25)
        Me.Label4.TabIndex = 55
        Me.Label4.Text = "::"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(1035, 83)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 25)
        Me.Label3.TabIndex = 54
        Me.Label3.Text = "::"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(735, 529)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(183, 25)
        Me.Label2.TabIndex = 53
        Me.Label2.Text = "SAMPAI TANGGAL"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(735, 480)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(164, 25)
        Me.Label1.TabIndex = 52
        Me.Label1.Text = "DARI TANGGAL "
        '
        'SAMPAITANGGAL
        '
        Me.SAMPAITANGGAL.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.SAMPAITANGGAL.Location = New System.Drawing.Point(1099, 521)
        Me.SAMPAITANGGAL.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.SAMPAITANGGAL.Name = "SAMPAITANGGAL"
        Me.SAMPAITANGGAL.Size = New System.Drawing.Size(428, 33)
        Me.SAMPAITANGGAL.TabIndex = 51
        '
        'DRTANGGAL
        '
        Me.DRTANGGAL.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DRTANGGAL.Location = New System.Drawing.Point(1099, 474)
        Me.DRTANGGAL.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.DRTANGGAL.Name = "DRTANGGAL"
        Me.DRTANGGAL.Size = New System.Drawing.Size(428, 33)
        Me.DRTANGGAL.TabIndex = 50
        '
        'CHSUPPLIER
        '
        Me.CHSUPPLIER.AutoSize = True
        Me.CHSUPPLIER.Enabled = False
        Me.CHSUPPLIER.Location = New System.Drawing.Point(741, 174)
        Me.CHSUPPLIER.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CHSUPPLIER.Name = "CHSUPPLIER"
        Me.CHSUPPLIER.Size = New System.Drawing.Size(137, 29)
        Me.CHSUPPLIER.TabIndex = 48
        Me.CHSUPPLIER.Text = "SUPPLIER"
        Me.CHSUPPLIER.UseVisualStyleBackColor = True
        '
        'CHKATEGORI
        '
        Me.CHKATEGORI.AutoSize = True
        Me.CHKATEGORI.Enabled = False
        Me.CHKATEGORI.Location = New System.Drawing.Point(741, 125)
        Me.CHKATEGORI.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CHKATEGORI.Name = "CHKATEGORI"
        Me.CHKATEGORI.Size = New System.Drawing.Size(143, 29)
        Me.CHKATEGORI.TabIndex = 47
        Me.CHKATEGORI.Text = "KATEGORI"
        Me.CHKATEGORI.UseVisualStyleBackColor = True
        '
        'NavBarControl1
        '
        Me.NavBarControl1.ActiveGroup = Me.NavBarGroup2
        Me.NavBarControl1.Dock = System.Windows.Forms.DockStyle.Left
        Me.NavBarControl1.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NavBarGroup1, Me.NavBarGroup2, Me.NavBarGroup3, Me.NavBarGroup5, Me.NavBarGroup4})
        Me.NavBarControl1.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.LAPORANPENJUALANHEADER, Me.LAPORANPENUALANDETAIL, Me.LAPORANPENJUALANPERSUPPLIER, Me.LAPORANPERUBAHANHARGABARANG, Me.MUTASISTOCK, Me.LAPORANRETURPENJUALANHEADER, Me.NavBarItem1, Me.NavBarItem2, Me.NavBarItem3, Me.NavBarItem4, Me.NVKATALOGHARGA, Me.NavBarItem5})
        Me.NavBarControl1.Location = New System.Drawing.Point(0, 0)
        Me.NavBarControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.NavBarControl1.Name = "NavBarControl1"
        Me.NavBarControl1.OptionsNavPane.ExpandedWidth = 701
        Me.NavBarControl1.Size = New System.Drawing.Size(701, 938)
        Me.NavBarControl1.TabIndex = 45
        Me.NavBarControl1.Text = "PEMBELIAN"
        '
        'NavBarGroup5
        '
        Me.NavBarGroup5.Caption = "RAKITAN"
        Me.NavBarGroup5.Expanded = True
        Me.NavBarGroup5.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem4)})
        Me.NavBarGroup5.Name = "NavBarGroup5"
        '
        'NavBarItem4
        '
        Me.NavBarItem4.Caption = "RAKITAN"
        Me.NavBarItem4.Name = "NavBarItem4"
        '
        'NavBarGroup4
        '
        Me.NavBarGroup4.Caption = "DO"
        Me.NavBarGroup4.Expanded = True
        Me.NavBarGroup4.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem2), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem3)})
        Me.NavBarGroup4.Name = "NavBarGroup4"
        '
        'NavBarItem2
        '
        Me.NavBarItem2.Caption = "PENGELUARAN  BARANG DO"
        Me.NavBarItem2.Name = "NavBarItem2"
        '
        'NavBarItem3
        '
        Me.NavBarItem3.Caption = "DO"
        Me.NavBarItem3.Name = "NavBarItem3"
        '
        'CHQTY
        '
        Me.CHQTY.AutoSize = True
        Me.CHQTY.Enabled = False
        Me.CHQTY.Location = New System.Drawing.Point(741, 272)
        Me.CHQTY.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CHQTY.Name = "CHQTY"
        Me.CHQTY.Size = New System.Drawing.Size(123, 29)
        Me.CHQTY.TabIndex = 66
        Me.CHQTY.Text = "QTY = 0"
        Me.CHQTY.UseVisualStyleBackColor = True
        '
        'CHBARANGPPN
        '
        Me.CHBARANGPPN.AutoSize = True
        Me.CHBARANGPPN.Enabled = False
        Me.CHBARANGPPN.Location = New System.Drawing.Point(741, 321)
        Me.CHBARANGPPN.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CHBARANGPPN.Name = "CHBARANGPPN"
        Me.CHBARANGPPN.Size = New System.Drawing.Size(169, 29)
        Me.CHBARANGPPN.TabIndex = 67
        Me.CHBARANGPPN.Text = "BARANG PPN"
        Me.CHBARANGPPN.UseVisualStyleBackColor = True
        '
        'CHNONAKTIF
        '
        Me.CHNONAKTIF.AutoSize = True
        Me.CHNONAKTIF.Enabled = False
        Me.CHNONAKTIF.Location = New System.Drawing.Point(741, 370)
        Me.CHNONAKTIF.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CHNONAKTIF.Name = "CHNONAKTIF"
        Me.CHNONAKTIF.Size = New System.Drawing.Size(150, 29)
        Me.CHNONAKTIF.TabIndex = 68
        Me.CHNONAKTIF.Text = "NON AKTIF"
        Me.CHNONAKTIF.UseVisualStyleBackColor = True
        '
        'CHBARANG
        '
        Me.CHBARANG.AutoSize = True
        Me.CHBARANG.Enabled = False
        Me.CHBARANG.Location = New System.Drawing.Point(741, 223)
        Me.CHBARANG.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.CHBARANG.Name = "CHBARANG"
        Me.CHBARANG.Size = New System.Drawing.Size(124, 29)
        Me.CHBARANG.TabIndex = 69
        Me.CHBARANG.Text = "BARANG"
        Me.CHBARANG.UseVisualStyleBackColor = True
        '
        'LookUpKategori
        '
        Me.LookUpKategori.Enabled = False
        Me.LookUpKategori.Location = New System.Drawing.Point(1099, 123)
        Me.LookUpKategori.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.LookUpKategori.Name = "LookUpKategori"
        Me.LookUpKategori.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpKategori.Properties.NullText = ""
        Me.LookUpKategori.Properties.PopupView = Me.LOOKUPKATEGORIVIEW
        Me.LookUpKategori.Size = New System.Drawing.Size(428, 40)
        Me.LookUpKategori.TabIndex = 71
        '
        'LOOKUPKATEGORIVIEW
        '
        Me.LOOKUPKATEGORIVIEW.DetailHeight = 461
        Me.LOOKUPKATEGORIVIEW.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.LOOKUPKATEGORIVIEW.Name = "LOOKUPKATEGORIVIEW"
        Me.LOOKUPKATEGORIVIEW.OptionsEditForm.PopupEditFormWidth = 1067
        Me.LOOKUPKATEGORIVIEW.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.LOOKUPKATEGORIVIEW.OptionsSelection.MultiSelect = True
        Me.LOOKUPKATEGORIVIEW.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.LOOKUPKATEGORIVIEW.OptionsView.ColumnAutoWidth = False
        Me.LOOKUPKATEGORIVIEW.OptionsView.ShowAutoFilterRow = True
        Me.LOOKUPKATEGORIVIEW.OptionsView.ShowGroupPanel = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(1035, 216)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 25)
        Me.Label6.TabIndex = 70
        Me.Label6.Text = "::"
        '
        'FFILTERLAPORANSTOCK
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1805, 938)
        Me.Controls.Add(Me.LookUpKategori)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CHBARANG)
        Me.Controls.Add(Me.CHNONAKTIF)
        Me.Controls.Add(Me.CHBARANGPPN)
        Me.Controls.Add(Me.CHQTY)
        Me.Controls.Add(Me.CHMERK)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.LOOKUPSUPPLIER)
        Me.Controls.Add(Me.LOOKUPBARANG)
        Me.Controls.Add(Me.LOOKUPMERK)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SAMPAITANGGAL)
        Me.Controls.Add(Me.DRTANGGAL)
        Me.Controls.Add(Me.CHSUPPLIER)
        Me.Controls.Add(Me.CHKATEGORI)
        Me.Controls.Add(Me.NavBarControl1)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "FFILTERLAPORANSTOCK"
        Me.Text = "FILTER LAPORAN STOCK"
        CType(Me.LOOKUPSUPPLIER.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPSUPPLIERVIEW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPBARANG.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPBARANGVIEW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPMERK.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPMERKVIEW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpKategori.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPKATEGORIVIEW, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NavBarGroup1 As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents LAPORANPENJUALANHEADER As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents LAPORANPENUALANDETAIL As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents LAPORANPENJUALANPERSUPPLIER As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarGroup3 As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents LAPORANPERUBAHANHARGABARANG As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents CHMERK As System.Windows.Forms.CheckBox
    Friend WithEvents NavBarGroup2 As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents Button2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Button1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LOOKUPSUPPLIER As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents LOOKUPBARANG As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents LOOKUPMERK As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SAMPAITANGGAL As System.Windows.Forms.DateTimePicker
    Friend WithEvents DRTANGGAL As System.Windows.Forms.DateTimePicker
    Friend WithEvents CHSUPPLIER As System.Windows.Forms.CheckBox
    Friend WithEvents CHKATEGORI As System.Windows.Forms.CheckBox
    Friend WithEvents NavBarControl1 As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents CHQTY As System.Windows.Forms.CheckBox
    Friend WithEvents CHBARANGPPN As System.Windows.Forms.CheckBox
    Friend WithEvents CHNONAKTIF As System.Windows.Forms.CheckBox
    Friend WithEvents CHBARANG As System.Windows.Forms.CheckBox
    Friend WithEvents LookUpKategori As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LOOKUPSUPPLIERVIEW As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LOOKUPBARANGVIEW As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LOOKUPMERKVIEW As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LOOKUPKATEGORIVIEW As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents MUTASISTOCK As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents LAPORANRETURPENJUALANHEADER As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem1 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarGroup4 As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NavBarItem2 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem3 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarGroup5 As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NavBarItem4 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NVKATALOGHARGA As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem5 As DevExpress.XtraNavBar.NavBarItem
End Class
