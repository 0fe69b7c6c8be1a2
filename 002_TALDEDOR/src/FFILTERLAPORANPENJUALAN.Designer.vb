<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FFILTERLAPORANPENJUALAN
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FFILTERLAPORANPENJUALAN))
        Me.Button2 = New DevExpress.XtraEditors.SimpleButton()
        Me.Button1 = New DevExpress.XtraEditors.SimpleButton()
        Me.LOOKUPMERK = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.LOOKUPMERKVIEW = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LOOKUPKATEGORI = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.LOOKUPKATEGORIVIEW = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LOOKUPBARANG = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.LOOKUPBARANGVIEW = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LOOKUPPELANGGAN = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.LOOKUPPELANGGANVIEW = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SAMPAITANGGAL = New System.Windows.Forms.DateTimePicker()
        Me.DRTANGGAL = New System.Windows.Forms.DateTimePicker()
        Me.CHMERK = New System.Windows.Forms.CheckBox()
        Me.CHKATEGORI = New System.Windows.Forms.CheckBox()
        Me.CHBARANG = New System.Windows.Forms.CheckBox()
        Me.NavBarControl1 = New DevExpress.XtraNavBar.NavBarControl()
        Me.NavBarGroup1 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.LAPORANPENJUALANHEADER = New DevExpress.XtraNavBar.NavBarItem()
        Me.LAPORANPENUALANDETAIL = New DevExpress.XtraNavBar.NavBarItem()
        Me.LAPORANPENJUALANPERBARANG = New DevExpress.XtraNavBar.NavBarItem()
        Me.LAPORANOMSETKATEGORI = New DevExpress.XtraNavBar.NavBarItem()
        Me.LAPORANPENJUALANPERSALES = New DevExpress.XtraNavBar.NavBarItem()
        Me.LAPORANLABARUGIPERITEM = New DevExpress.XtraNavBar.NavBarItem()
        Me.NVLABARUGIHARIAN = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem6 = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarGroup2 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.LAPORANRETURPENJUALANHEADER = New DevExpress.XtraNavBar.NavBarItem()
        Me.LAPORANRETURPENJUALANDETAIL = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarGroup3 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarItem1 = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem2 = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem3 = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem4 = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem5 = New DevExpress.XtraNavBar.NavBarItem()
        Me.CHPELANGGAN = New System.Windows.Forms.CheckBox()
        Me.LOOKUPSALESMAN = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.LOOKUPSALESMANVIEW = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CHSALESMAN = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CHSTATUS = New System.Windows.Forms.CheckBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.lookupgudang = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.lookupgudangview = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.chgudang = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CHKATEGORIPROGRAM = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CHPELANGGANPROGRAM = New System.Windows.Forms.CheckBox()
        Me.CBPROGRAMPELANGGAN = New System.Windows.Forms.ComboBox()
        Me.CBPKATEGORIPROGRAM = New System.Windows.Forms.ComboBox()
        CType(Me.LOOKUPMERK.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPMERKVIEW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPKATEGORI.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPKATEGORIVIEW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPBARANG.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPBARANGVIEW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPPELANGGAN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPPELANGGANVIEW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPSALESMAN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPSALESMANVIEW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupgudang.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupgudangview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.ImageOptions.SvgImage = CType(resources.GetObject("Button2.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.Button2.Location = New System.Drawing.Point(1338, 655)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(183, 74)
        Me.Button2.TabIndex = 41
        Me.Button2.Text = "KELUAR"
        '
        'Button1
        '
        Me.Button1.ImageOptions.SvgImage = CType(resources.GetObject("Button1.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.Button1.Location = New System.Drawing.Point(741, 655)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(183, 74)
        Me.Button1.TabIndex = 40
        Me.Button1.Text = "PREVIEW"
        '
        'LOOKUPMERK
        '
        Me.LOOKUPMERK.Enabled = False
        Me.LOOKUPMERK.Location = New System.Drawing.Point(1099, 239)
        Me.LOOKUPMERK.Margin = New System.Windows.Forms.Padding(4)
        Me.LOOKUPMERK.Name = "LOOKUPMERK"
        Me.LOOKUPMERK.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LOOKUPMERK.Properties.NullText = ""
        Me.LOOKUPMERK.Properties.PopupView = Me.LOOKUPMERKVIEW
        Me.LOOKUPMERK.Size = New System.Drawing.Size(428, 40)
        Me.LOOKUPMERK.TabIndex = 39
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
        'LOOKUPKATEGORI
        '
        Me.LOOKUPKATEGORI.Enabled = False
        Me.LOOKUPKATEGORI.Location = New System.Drawing.Point(1099, 193)
        Me.LOOKUPKATEGORI.Margin = New System.Windows.Forms.Padding(4)
        Me.LOOKUPKATEGORI.Name = "LOOKUPKATEGORI"
        Me.LOOKUPKATEGORI.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LOOKUPKATEGORI.Properties.NullText = ""
        Me.LOOKUPKATEGORI.Properties.PopupView = Me.LOOKUPKATEGORIVIEW
        Me.LOOKUPKATEGORI.Size = New System.Drawing.Size(428, 40)
        Me.LOOKUPKATEGORI.TabIndex = 38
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
        'LOOKUPBARANG
        '
        Me.LOOKUPBARANG.Enabled = False
        Me.LOOKUPBARANG.Location = New System.Drawing.Point(1099, 147)
        Me.LOOKUPBARANG.Margin = New System.Windows.Forms.Padding(4)
        Me.LOOKUPBARANG.Name = "LOOKUPBARANG"
        Me.LOOKUPBARANG.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LOOKUPBARANG.Properties.NullText = ""
        Me.LOOKUPBARANG.Properties.PopupView = Me.LOOKUPBARANGVIEW
        Me.LOOKUPBARANG.Size = New System.Drawing.Size(428, 40)
        Me.LOOKUPBARANG.TabIndex = 37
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
        'LOOKUPPELANGGAN
        '
        Me.LOOKUPPELANGGAN.Enabled = False
        Me.LOOKUPPELANGGAN.Location = New System.Drawing.Point(1099, 101)
        Me.LOOKUPPELANGGAN.Margin = New System.Windows.Forms.Padding(4)
        Me.LOOKUPPELANGGAN.Name = "LOOKUPPELANGGAN"
        Me.LOOKUPPELANGGAN.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LOOKUPPELANGGAN.Properties.NullText = ""
        Me.LOOKUPPELANGGAN.Properties.PopupView = Me.LOOKUPPELANGGANVIEW
        Me.LOOKUPPELANGGAN.Size = New System.Drawing.Size(428, 40)
        Me.LOOKUPPELANGGAN.TabIndex = 36
        '
        'LOOKUPPELANGGANVIEW
        '
        Me.LOOKUPPELANGGANVIEW.DetailHeight = 461
        Me.LOOKUPPELANGGANVIEW.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.LOOKUPPELANGGANVIEW.Name = "LOOKUPPELANGGANVIEW"
        Me.LOOKUPPELANGGANVIEW.OptionsEditForm.PopupEditFormWidth = 1067
        Me.LOOKUPPELANGGANVIEW.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.LOOKUPPELANGGANVIEW.OptionsSelection.MultiSelect = True
        Me.LOOKUPPELANGGANVIEW.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.LOOKUPPELANGGANVIEW.OptionsView.ColumnAutoWidth = False
        Me.LOOKUPPELANGGANVIEW.OptionsView.ShowAutoFilterRow = True
        Me.LOOKUPPELANGGANVIEW.OptionsView.ShowGroupPanel = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(1035, 563)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 25)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "::"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(1035, 514)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 25)
        Me.Label7.TabIndex = 34
        Me.Label7.Text = "::"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(1035, 233)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 25)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "::"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(1035, 191)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 25)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "::"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(1035, 149)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 25)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "::"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(1035, 104)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 25)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "::"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(735, 563)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(183, 25)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "SAMPAI TANGGAL"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(735, 514)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(164, 25)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "DARI TANGGAL "
        '
        'SAMPAITANGGAL
        '
        Me.SAMPAITANGGAL.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.SAMPAITANGGAL.Location = New System.Drawing.Point(1099, 555)
        Me.SAMPAITANGGAL.Margin = New System.Windows.Forms.Padding(4)
        Me.SAMPAITANGGAL.Name = "SAMPAITANGGAL"
        Me.SAMPAITANGGAL.Size = New System.Drawing.Size(428, 33)
        Me.SAMPAITANGGAL.TabIndex = 27
        '
        'DRTANGGAL
        '
        Me.DRTANGGAL.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DRTANGGAL.Location = New System.Drawing.Point(1099, 507)
        Me.DRTANGGAL.Margin = New System.Windows.Forms.Padding(4)
        Me.DRTANGGAL.Name = "DRTANGGAL"
        Me.DRTANGGAL.Size = New System.Drawing.Size(428, 33)
        Me.DRTANGGAL.TabIndex = 26
        '
        'CHMERK
        '
        Me.CHMERK.AutoSize = True
        Me.CHMERK.Location = New System.Drawing.Point(741, 233)
        Me.CHMERK.Margin = New System.Windows.Forms.Padding(4)
        Me.CHMERK.Name = "CHMERK"
        Me.CHMERK.Size = New System.Drawing.Size(97, 29)
        Me.CHMERK.TabIndex = 25
        Me.CHMERK.Text = "MERK"
        Me.CHMERK.UseVisualStyleBackColor = True
        '
        'CHKATEGORI
        '
        Me.CHKATEGORI.AutoSize = True
        Me.CHKATEGORI.Location = New System.Drawing.Point(741, 191)
        Me.CHKATEGORI.Margin = New System.Windows.Forms.Padding(4)
        Me.CHKATEGORI.Name = "CHKATEGORI"
        Me.CHKATEGORI.Size = New System.Drawing.Size(143, 29)
        Me.CHKATEGORI.TabIndex = 24
        Me.CHKATEGORI.Text = "KATEGORI"
        Me.CHKATEGORI.UseVisualStyleBackColor = True
        '
        'CHBARANG
        '
        Me.CHBARANG.AutoSize = True
        Me.CHBARANG.Location = New System.Drawing.Point(741, 146)
        Me.CHBARANG.Margin = New System.Windows.Forms.Padding(4)
        Me.CHBARANG.Name = "CHBARANG"
        Me.CHBARANG.Size = New System.Drawing.Size(124, 29)
        Me.CHBARANG.TabIndex = 23
        Me.CHBARANG.Text = "BARANG"
        Me.CHBARANG.UseVisualStyleBackColor = True
        '
        'NavBarControl1
        '
        Me.NavBarControl1.ActiveGroup = Me.NavBarGroup1
        Me.NavBarControl1.Dock = System.Windows.Forms.DockStyle.Left
        Me.NavBarControl1.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NavBarGroup1, Me.NavBarGroup2, Me.NavBarGroup3})
        Me.NavBarControl1.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.LAPORANPENJUALANHEADER, Me.LAPORANPENUALANDETAIL, Me.LAPORANPENJUALANPERBARANG, Me.LAPORANRETURPENJUALANHEADER, Me.LAPORANRETURPENJUALANDETAIL, Me.LAPORANPENJUALANPERSALES, Me.LAPORANLABARUGIPERITEM, Me.NavBarItem1, Me.NavBarItem2, Me.NVLABARUGIHARIAN, Me.NavBarItem3, Me.NavBarItem4, Me.NavBarItem5, Me.LAPORANOMSETKATEGORI, Me.NavBarItem6})
        Me.NavBarControl1.Location = New System.Drawing.Point(0, 0)
        Me.NavBarControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.NavBarControl1.Name = "NavBarControl1"
        Me.NavBarControl1.OptionsNavPane.ExpandedWidth = 701
        Me.NavBarControl1.Size = New System.Drawing.Size(701, 949)
        Me.NavBarControl1.TabIndex = 21
        Me.NavBarControl1.Text = "PEMBELIAN"
        '
        'NavBarGroup1
        '
        Me.NavBarGroup1.Caption = "PENJUALAN"
        Me.NavBarGroup1.Expanded = True
        Me.NavBarGroup1.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANPENJUALANHEADER), New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANPENUALANDETAIL), New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANPENJUALANPERBARANG), New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANOMSETKATEGORI), New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANPENJUALANPERSALES), New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANLABARUGIPERITEM), New DevExpress.XtraNavBar.NavBarItemLink(Me.NVLABARUGIHARIAN), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem6)})
        Me.NavBarGroup1.Name = "NavBarGroup1"
        '
        'LAPORANPENJUALANHEADER
        '
        Me.LAPORANPENJUALANHEADER.Caption = "LAPORAN PENJUALAN HEADER"
        Me.LAPORANPENJUALANHEADER.Name = "LAPORANPENJUALANHEADER"
        '
        'LAPORANPENUALANDETAIL
        '
        Me.LAPORANPENUALANDETAIL.Caption = "LAPORAN PENJUALAN DETAIL"
        Me.LAPORANPENUALANDETAIL.Name = "LAPORANPENUALANDETAIL"
        '
        'LAPORANPENJUALANPERBARANG
        '
        Me.LAPORANPENJUALANPERBARANG.Caption = "LAPORAN PENJUALAN PER BARANG"
        Me.LAPORANPENJUALANPERBARANG.Name = "LAPORANPENJUALANPERBARANG"
        '
        'LAPORANOMSETKATEGORI
        '
        Me.LAPORANOMSETKATEGORI.Caption = "LAPORAN OMSET KATEGORI"
        Me.LAPORANOMSETKATEGORI.Name = "LAPORANOMSETKATEGORI"
        '
        'LAPORANPENJUALANPERSALES
        '
        Me.LAPORANPENJUALANPERSALES.Caption = "LAPORAN OMSET SALESMAN"
        Me.LAPORANPENJUALANPERSALES.Name = "LAPORANPENJUALANPERSALES"
        '
        'LAPORANLABARUGIPERITEM
        '
        Me.LAPORANLABARUGIPERITEM.Caption = "LAPORAN LABA RUGI PER ITEM"
        Me.LAPORANLABARUGIPERITEM.Name = "LAPORANLABARUGIPERITEM"
        '
        'NVLABARUGIHARIAN
        '
        Me.NVLABARUGIHARIAN.Caption = "LAPORAN LABA RUGI HARIAN"
        Me.NVLABARUGIHARIAN.Name = "NVLABARUGIHARIAN"
        '
        'NavBarItem6
        '
        Me.NavBarItem6.Caption = "LAPORAN LABA RUGI DETAIL"
        Me.NavBarItem6.Name = "NavBarItem6"
        '
        'NavBarGroup2
        '
        Me.NavBarGroup2.Caption = "RETUR PENJUALAN"
        Me.NavBarGroup2.Expanded = True
        Me.NavBarGroup2.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANRETURPENJUALANHEADER), New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANRETURPENJUALANDETAIL)})
        Me.NavBarGroup2.Name = "NavBarGroup2"
        '
        'LAPORANRETURPENJUALANHEADER
        '
        Me.LAPORANRETURPENJUALANHEADER.Caption = "LAPORAN RETUR PENJUALAN HEADER"
        Me.LAPORANRETURPENJUALANHEADER.Name = "LAPORANRETURPENJUALANHEADER"
        '
        'LAPORANRETURPENJUALANDETAIL
        '
        Me.LAPORANRETURPENJUALANDETAIL.Caption = "LAPORAN RETUR PENJUALAN DETAIL"
        Me.LAPORANRETURPENJUALANDETAIL.Name = "LAPORANRETURPENJUALANDETAIL"
        '
        'NavBarGroup3
        '
        Me.NavBarGroup3.Caption = "OMSET"
        Me.NavBarGroup3.Expanded = True
        Me.NavBarGroup3.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem1), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem2), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem3), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem4), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem5)})
        Me.NavBarGroup3.Name = "NavBarGroup3"
        '
        'NavBarItem1
        '
        Me.NavBarItem1.Caption = "OMSET PELANGGAN"
        Me.NavBarItem1.Name = "NavBarItem1"
        '
        'NavBarItem2
        '
        Me.NavBarItem2.Caption = "OMSET PELANGGAN PER BULAN"
        Me.NavBarItem2.Name = "NavBarItem2"
        '
        'NavBarItem3
        '
        Me.NavBarItem3.Caption = "OMSET SALESMAN DAN PELUNASAN PERBULAN"
        Me.NavBarItem3.Name = "NavBarItem3"
        '
        'NavBarItem4
        '
        Me.NavBarItem4.Caption = "INSENTIF PELUNASAN SALESMAN"
        Me.NavBarItem4.Name = "NavBarItem4"
        '
        'NavBarItem5
        '
        Me.NavBarItem5.Caption = "OMSET PELANGGAN PERBULAN PERKATEGORI"
        Me.NavBarItem5.Name = "NavBarItem5"
        '
        'CHPELANGGAN
        '
        Me.CHPELANGGAN.AutoSize = True
        Me.CHPELANGGAN.Location = New System.Drawing.Point(741, 99)
        Me.CHPELANGGAN.Margin = New System.Windows.Forms.Padding(4)
        Me.CHPELANGGAN.Name = "CHPELANGGAN"
        Me.CHPELANGGAN.Size = New System.Drawing.Size(160, 29)
        Me.CHPELANGGAN.TabIndex = 22
        Me.CHPELANGGAN.Text = "PELANGGAN"
        Me.CHPELANGGAN.UseVisualStyleBackColor = True
        '
        'LOOKUPSALESMAN
        '
        Me.LOOKUPSALESMAN.Enabled = False
        Me.LOOKUPSALESMAN.Location = New System.Drawing.Point(1099, 285)
        Me.LOOKUPSALESMAN.Margin = New System.Windows.Forms.Padding(4)
        Me.LOOKUPSALESMAN.Name = "LOOKUPSALESMAN"
        Me.LOOKUPSALESMAN.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LOOKUPSALESMAN.Properties.NullText = ""
        Me.LOOKUPSALESMAN.Properties.PopupView = Me.LOOKUPSALESMANVIEW
        Me.LOOKUPSALESMAN.Size = New System.Drawing.Size(428, 40)
        Me.LOOKUPSALESMAN.TabIndex = 44
        '
        'LOOKUPSALESMANVIEW
        '
        Me.LOOKUPSALESMANVIEW.DetailHeight = 461
        Me.LOOKUPSALESMANVIEW.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.LOOKUPSALESMANVIEW.Name = "LOOKUPSALESMANVIEW"
        Me.LOOKUPSALESMANVIEW.OptionsEditForm.PopupEditFormWidth = 1067
        Me.LOOKUPSALESMANVIEW.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.LOOKUPSALESMANVIEW.OptionsSelection.MultiSelect = True
        Me.LOOKUPSALESMANVIEW.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.LOOKUPSALESMANVIEW.OptionsView.ColumnAutoWidth = False
        Me.LOOKUPSALESMANVIEW.OptionsView.ShowAutoFilterRow = True
        Me.LOOKUPSALESMANVIEW.OptionsView.ShowGroupPanel = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(1035, 275)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 25)
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "::"
        '
        'CHSALESMAN
        '
        Me.CHSALESMAN.AutoSize = True
        Me.CHSALESMAN.Location = New System.Drawing.Point(741, 275)
        Me.CHSALESMAN.Margin = New System.Windows.Forms.Padding(4)
        Me.CHSALESMAN.Name = "CHSALESMAN"
        Me.CHSALESMAN.Size = New System.Drawing.Size(146, 29)
        Me.CHSALESMAN.TabIndex = 42
        Me.CHSALESMAN.Text = "SALESMAN"
        Me.CHSALESMAN.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(1035, 321)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 25)
        Me.Label10.TabIndex = 46
        Me.Label10.Text = "::"
        '
        'CHSTATUS
        '
        Me.CHSTATUS.AutoSize = True
        Me.CHSTATUS.Location = New System.Drawing.Point(741, 321)
        Me.CHSTATUS.Margin = New System.Windows.Forms.Padding(4)
        Me.CHSTATUS.Name = "CHSTATUS"
        Me.CHSTATUS.Size = New System.Drawing.Size(119, 29)
        Me.CHSTATUS.TabIndex = 45
        Me.CHSTATUS.Text = "STATUS"
        Me.CHSTATUS.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.Enabled = False
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"TUNAI", "KREDIT", "VOUCHER"})
        Me.ComboBox1.Location = New System.Drawing.Point(1099, 331)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(428, 33)
        Me.ComboBox1.TabIndex = 47
        '
        'lookupgudang
        '
        Me.lookupgudang.Enabled = False
        Me.lookupgudang.Location = New System.Drawing.Point(1099, 55)
        Me.lookupgudang.Margin = New System.Windows.Forms.Padding(4)
        Me.lookupgudang.Name = "lookupgudang"
        Me.lookupgudang.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupgudang.Properties.NullText = ""
        Me.lookupgudang.Properties.PopupView = Me.lookupgudangview
        Me.lookupgudang.Size = New System.Drawing.Size(428, 40)
        Me.lookupgudang.TabIndex = 50
        '
        'lookupgudangview
        '
        Me.lookupgudangview.DetailHeight = 461
        Me.lookupgudangview.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.lookupgudangview.Name = "lookupgudangview"
        Me.lookupgudangview.OptionsEditForm.PopupEditFormWidth = 1067
        Me.lookupgudangview.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.lookupgudangview.OptionsSelection.MultiSelect = True
        Me.lookupgudangview.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.lookupgudangview.OptionsView.ColumnAutoWidth = False
        Me.lookupgudangview.OptionsView.ShowAutoFilterRow = True
        Me.lookupgudangview.OptionsView.ShowGroupPanel = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(1035, 62)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(26, 25)
        Me.Label11.TabIndex = 49
        Me.Label11.Text = "::"
        '
        'chgudang
        '
        Me.chgudang.AutoSize = True
        Me.chgudang.Location = New System.Drawing.Point(741, 54)
        Me.chgudang.Margin = New System.Windows.Forms.Padding(4)
        Me.chgudang.Name = "chgudang"
        Me.chgudang.Size = New System.Drawing.Size(127, 29)
        Me.chgudang.TabIndex = 48
        Me.chgudang.Text = "GUDANG"
        Me.chgudang.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(1035, 414)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(26, 25)
        Me.Label12.TabIndex = 54
        Me.Label12.Text = "::"
        '
        'CHKATEGORIPROGRAM
        '
        Me.CHKATEGORIPROGRAM.AutoSize = True
        Me.CHKATEGORIPROGRAM.Location = New System.Drawing.Point(741, 414)
        Me.CHKATEGORIPROGRAM.Margin = New System.Windows.Forms.Padding(4)
        Me.CHKATEGORIPROGRAM.Name = "CHKATEGORIPROGRAM"
        Me.CHKATEGORIPROGRAM.Size = New System.Drawing.Size(246, 29)
        Me.CHKATEGORIPROGRAM.TabIndex = 53
        Me.CHKATEGORIPROGRAM.Text = "KATEGORI PROGRAM"
        Me.CHKATEGORIPROGRAM.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(1035, 368)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(26, 25)
        Me.Label13.TabIndex = 52
        Me.Label13.Text = "::"
        '
        'CHPELANGGANPROGRAM
        '
        Me.CHPELANGGANPROGRAM.AutoSize = True
        Me.CHPELANGGANPROGRAM.Location = New System.Drawing.Point(741, 368)
        Me.CHPELANGGANPROGRAM.Margin = New System.Windows.Forms.Padding(4)
        Me.CHPELANGGANPROGRAM.Name = "CHPELANGGANPROGRAM"
        Me.CHPELANGGANPROGRAM.Size = New System.Drawing.Size(263, 29)
        Me.CHPELANGGANPROGRAM.TabIndex = 51
        Me.CHPELANGGANPROGRAM.Text = "PELANGGAN PROGRAM"
        Me.CHPELANGGANPROGRAM.UseVisualStyleBackColor = True
        '
        'CBPROGRAMPELANGGAN
        '
        Me.CBPROGRAMPELANGGAN.Enabled = False
        Me.CBPROGRAMPELANGGAN.FormattingEnabled = True
        Me.CBPROGRAMPELANGGAN.Items.AddRange(New Object() {"Y", "T"})
        Me.CBPROGRAMPELANGGAN.Location = New System.Drawing.Point(1099, 370)
        Me.CBPROGRAMPELANGGAN.Margin = New System.Windows.Forms.Padding(4)
        Me.CBPROGRAMPELANGGAN.Name = "CBPROGRAMPELANGGAN"
        Me.CBPROGRAMPELANGGAN.Size = New System.Drawing.Size(428, 33)
        Me.CBPROGRAMPELANGGAN.TabIndex = 55
        Me.CBPROGRAMPELANGGAN.Text = "Y"
        '
        'CBPKATEGORIPROGRAM
        '
        Me.CBPKATEGORIPROGRAM.Enabled = False
        Me.CBPKATEGORIPROGRAM.FormattingEnabled = True
        Me.CBPKATEGORIPROGRAM.Items.AddRange(New Object() {"Y", "T"})
        Me.CBPKATEGORIPROGRAM.Location = New System.Drawing.Point(1099, 409)
        Me.CBPKATEGORIPROGRAM.Margin = New System.Windows.Forms.Padding(4)
        Me.CBPKATEGORIPROGRAM.Name = "CBPKATEGORIPROGRAM"
        Me.CBPKATEGORIPROGRAM.Size = New System.Drawing.Size(428, 33)
        Me.CBPKATEGORIPROGRAM.TabIndex = 56
        Me.CBPKATEGORIPROGRAM.Text = "Y"
        '
        'FFILTERLAPORANPENJUALAN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12!, 25!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1784, 949)
        Me.Controls.Add(Me.CBPKATEGORIPROGRAM)
        Me.Controls.Add(Me.CBPROGRAMPELANGGAN)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.CHKATEGORIPROGRAM)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.CHPELANGGANPROGRAM)
        Me.Controls.Add(Me.lookupgudang)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.chgudang)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.CHSTATUS)
        Me.Controls.Add(Me.LOOKUPSALESMAN)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.CHSALESMAN)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.LOOKUPMERK)
        Me.Controls.Add(Me.LOOKUPKATEGORI)
        Me.Controls.Add(Me.LOOKUPBARANG)
        Me.Controls.Add(Me.LOOKUPPELANGGAN)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SAMPAITANGGAL)
        Me.Controls.Add(Me.DRTANGGAL)
        Me.Controls.Add(Me.CHMERK)
        Me.Controls.Add(Me.CHKATEGORI)
        Me.Controls.Add(Me.CHBARANG)
        Me.Controls.Add(Me.NavBarControl1)
        Me.Controls.Add(Me.CHPELANGGAN)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FFILTERLAPORANPENJUALAN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FILTER LAPORAN PENJUALAN"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.LOOKUPMERK.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPMERKVIEW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPKATEGORI.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPKATEGORIVIEW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPBARANG.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPBARANGVIEW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPPELANGGAN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPPELANGGANVIEW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPSALESMAN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPSALESMANVIEW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupgudang.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupgudangview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Button1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LOOKUPMERK As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents LOOKUPKATEGORI As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents LOOKUPBARANG As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents LOOKUPPELANGGAN As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents SAMPAITANGGAL As DateTimePicker
    Friend WithEvents DRTANGGAL As DateTimePicker
    Friend WithEvents CHMERK As CheckBox
    Friend WithEvents CHKATEGORI As CheckBox
    Friend WithEvents CHBARANG As CheckBox
    Friend WithEvents NavBarControl1 As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents NavBarGroup2 As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents LAPORANRETURPENJUALANHEADER As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents LAPORANRETURPENJUALANDETAIL As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarGroup1 As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents LAPORANPENJUALANHEADER As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents LAPORANPENUALANDETAIL As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents LAPORANPENJUALANPERBARANG As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents LAPORANPENJUALANPERSALES As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents CHPELANGGAN As CheckBox
    Friend WithEvents LOOKUPSALESMAN As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents Label9 As Label
    Friend WithEvents CHSALESMAN As CheckBox
    Friend WithEvents LAPORANLABARUGIPERITEM As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents Label10 As Label
    Friend WithEvents CHSTATUS As CheckBox
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents lookupgudang As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents LOOKUPMERKVIEW As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LOOKUPKATEGORIVIEW As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LOOKUPBARANGVIEW As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LOOKUPPELANGGANVIEW As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LOOKUPSALESMANVIEW As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents lookupgudangview As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Label11 As Label
    Friend WithEvents chgudang As CheckBox
    Friend WithEvents NavBarGroup3 As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NavBarItem1 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem2 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NVLABARUGIHARIAN As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem3 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem4 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem5 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents Label12 As Label
    Friend WithEvents CHKATEGORIPROGRAM As CheckBox
    Friend WithEvents Label13 As Label
    Friend WithEvents CHPELANGGANPROGRAM As CheckBox
    Friend WithEvents CBPROGRAMPELANGGAN As ComboBox
    Friend WithEvents CBPKATEGORIPROGRAM As ComboBox
    Friend WithEvents LAPORANOMSETKATEGORI As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem6 As DevExpress.XtraNavBar.NavBarItem
End Class
