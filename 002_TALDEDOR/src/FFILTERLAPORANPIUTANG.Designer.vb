<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FFILTERLAPORANPIUTANG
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FFILTERLAPORANPIUTANG))
        Me.NavBarControl1 = New DevExpress.XtraNavBar.NavBarControl()
        Me.NavBarGroup1 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarItem1 = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem2 = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem5 = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem4 = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarGroup2 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarItem3 = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem6 = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem7 = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem8 = New DevExpress.XtraNavBar.NavBarItem()
        Me.LOOKUPSALESMAN = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.LOOKUPSALESMANVIEW = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CHSALESMAN = New System.Windows.Forms.CheckBox()
        Me.Button2 = New DevExpress.XtraEditors.SimpleButton()
        Me.Button1 = New DevExpress.XtraEditors.SimpleButton()
        Me.LOOKUPPELANGGAN = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.LOOKUPPELANGGANVIEW = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SAMPAITANGGAL = New System.Windows.Forms.DateTimePicker()
        Me.DRTANGGAL = New System.Windows.Forms.DateTimePicker()
        Me.CHPELANGGAN = New System.Windows.Forms.CheckBox()
        Me.LOOKUPJALURSALES = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.LOOKUPJALURSALESVIEW = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.CHJALURSALES = New System.Windows.Forms.CheckBox()
        Me.CHPIUTANG = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LOOKUPAKUNPIUTANG = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.LOOKUPAKUNPIUTANGVIEW = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LookupSupplier = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.LookupSupplierView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CHSUPPLIER = New System.Windows.Forms.CheckBox()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPSALESMAN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPSALESMANVIEW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPPELANGGAN.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPPELANGGANVIEW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPJALURSALES.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPJALURSALESVIEW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPAKUNPIUTANG.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPAKUNPIUTANGVIEW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookupSupplier.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookupSupplierView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NavBarControl1
        '
        Me.NavBarControl1.ActiveGroup = Me.NavBarGroup1
        Me.NavBarControl1.Dock = System.Windows.Forms.DockStyle.Left
        Me.NavBarControl1.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NavBarGroup1, Me.NavBarGroup2})
        Me.NavBarControl1.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.NavBarItem1, Me.NavBarItem2, Me.NavBarItem3, Me.NavBarItem5, Me.NavBarItem6, Me.NavBarItem7, Me.NavBarItem4, Me.NavBarItem8})
        Me.NavBarControl1.Location = New System.Drawing.Point(0, 0)
        Me.NavBarControl1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.NavBarControl1.Name = "NavBarControl1"
        Me.NavBarControl1.OptionsNavPane.ExpandedWidth = 576
        Me.NavBarControl1.Size = New System.Drawing.Size(576, 871)
        Me.NavBarControl1.TabIndex = 0
        Me.NavBarControl1.Text = "NavBarControl1"
        '
        'NavBarGroup1
        '
        Me.NavBarGroup1.Caption = "PIUTANG"
        Me.NavBarGroup1.Expanded = True
        Me.NavBarGroup1.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem1), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem2), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem5), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem8), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem4)})
        Me.NavBarGroup1.Name = "NavBarGroup1"
        '
        'NavBarItem1
        '
        Me.NavBarItem1.Caption = "PIUTANG HEADER"
        Me.NavBarItem1.Name = "NavBarItem1"
        '
        'NavBarItem2
        '
        Me.NavBarItem2.Caption = "PIUTANG DETAIL"
        Me.NavBarItem2.Name = "NavBarItem2"
        '
        'NavBarItem5
        '
        Me.NavBarItem5.Caption = "ANALISIS UMUR PIUTANG"
        Me.NavBarItem5.Name = "NavBarItem5"
        '
        'NavBarItem4
        '
        Me.NavBarItem4.Caption = "LAPORAN PIUTANG GROUP BY SALES BY PELANGGAN BY BULAN"
        Me.NavBarItem4.Name = "NavBarItem4"
        '
        'NavBarGroup2
        '
        Me.NavBarGroup2.Caption = "PEMBAYARAN PIUTANG"
        Me.NavBarGroup2.Expanded = True
        Me.NavBarGroup2.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem3), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem6), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem7)})
        Me.NavBarGroup2.Name = "NavBarGroup2"
        '
        'NavBarItem3
        '
        Me.NavBarItem3.Caption = "PEMBAYARAN PIUTANG"
        Me.NavBarItem3.Name = "NavBarItem3"
        '
        'NavBarItem6
        '
        Me.NavBarItem6.Caption = "PEMBAYARAN PIUTANG / SUPPLIER"
        Me.NavBarItem6.Name = "NavBarItem6"
        '
        'NavBarItem7
        '
        Me.NavBarItem7.Caption = "OMSET / SUPPLIER"
        Me.NavBarItem7.Name = "NavBarItem7"
        Me.NavBarItem8.Caption = "MUTASI PIUTANG"
        Me.NavBarItem8.Name = "NavBarItem8"
        '
        'LOOKUPSALESMAN
        '
        Me.LOOKUPSALESMAN.Enabled = False
        Me.LOOKUPSALESMAN.Location = New System.Drawing.Point(1035, 129)
        Me.LOOKUPSALESMAN.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LOOKUPSALESMAN.Name = "LOOKUPSALESMAN"
        Me.LOOKUPSALESMAN.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LOOKUPSALESMAN.Properties.NullText = ""
        Me.LOOKUPSALESMAN.Properties.PopupView = Me.LOOKUPSALESMANVIEW
        Me.LOOKUPSALESMAN.Size = New System.Drawing.Size(428, 40)
        Me.LOOKUPSALESMAN.TabIndex = 67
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
        Me.Label9.Location = New System.Drawing.Point(969, 130)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(26, 25)
        Me.Label9.TabIndex = 66
        Me.Label9.Text = "::"
        '
        'CHSALESMAN
        '
        Me.CHSALESMAN.AutoSize = True
        Me.CHSALESMAN.Location = New System.Drawing.Point(675, 134)
        Me.CHSALESMAN.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CHSALESMAN.Name = "CHSALESMAN"
        Me.CHSALESMAN.Size = New System.Drawing.Size(146, 29)
        Me.CHSALESMAN.TabIndex = 65
        Me.CHSALESMAN.Text = "SALESMAN"
        Me.CHSALESMAN.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.ImageOptions.SvgImage = CType(resources.GetObject("Button2.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.Button2.Location = New System.Drawing.Point(1277, 547)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(179, 66)
        Me.Button2.TabIndex = 64
        Me.Button2.Text = "KELUAR"
        '
        'Button1
        '
        Me.Button1.ImageOptions.SvgImage = CType(resources.GetObject("Button1.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.Button1.Location = New System.Drawing.Point(675, 547)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(179, 66)
        Me.Button1.TabIndex = 63
        Me.Button1.Text = "PREVIEW"
        '
        'LOOKUPPELANGGAN
        '
        Me.LOOKUPPELANGGAN.Enabled = False
        Me.LOOKUPPELANGGAN.Location = New System.Drawing.Point(1035, 80)
        Me.LOOKUPPELANGGAN.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LOOKUPPELANGGAN.Name = "LOOKUPPELANGGAN"
        Me.LOOKUPPELANGGAN.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LOOKUPPELANGGAN.Properties.NullText = ""
        Me.LOOKUPPELANGGAN.Properties.PopupView = Me.LOOKUPPELANGGANVIEW
        Me.LOOKUPPELANGGAN.Size = New System.Drawing.Size(428, 40)
        Me.LOOKUPPELANGGAN.TabIndex = 59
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
        Me.Label8.Location = New System.Drawing.Point(969, 457)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 25)
        Me.Label8.TabIndex = 58
        Me.Label8.Text = "::"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(969, 408)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 25)
        Me.Label7.TabIndex = 57
        Me.Label7.Text = "::"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(969, 84)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 25)
        Me.Label3.TabIndex = 53
        Me.Label3.Text = "::"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(672, 457)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(183, 25)
        Me.Label2.TabIndex = 52
        Me.Label2.Text = "SAMPAI TANGGAL"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(672, 408)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(164, 25)
        Me.Label1.TabIndex = 51
        Me.Label1.Text = "DARI TANGGAL "
        '
        'SAMPAITANGGAL
        '
        Me.SAMPAITANGGAL.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.SAMPAITANGGAL.Location = New System.Drawing.Point(1035, 449)
        Me.SAMPAITANGGAL.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.SAMPAITANGGAL.Name = "SAMPAITANGGAL"
        Me.SAMPAITANGGAL.Size = New System.Drawing.Size(428, 33)
        Me.SAMPAITANGGAL.TabIndex = 50
        '
        'DRTANGGAL
        '
        Me.DRTANGGAL.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DRTANGGAL.Location = New System.Drawing.Point(1035, 400)
        Me.DRTANGGAL.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.DRTANGGAL.Name = "DRTANGGAL"
        Me.DRTANGGAL.Size = New System.Drawing.Size(428, 33)
        Me.DRTANGGAL.TabIndex = 49
        '
        'CHPELANGGAN
        '
        Me.CHPELANGGAN.AutoSize = True
        Me.CHPELANGGAN.Location = New System.Drawing.Point(675, 85)
        Me.CHPELANGGAN.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CHPELANGGAN.Name = "CHPELANGGAN"
        Me.CHPELANGGAN.Size = New System.Drawing.Size(160, 29)
        Me.CHPELANGGAN.TabIndex = 45
        Me.CHPELANGGAN.Text = "PELANGGAN"
        Me.CHPELANGGAN.UseVisualStyleBackColor = True
        '
        'LOOKUPJALURSALES
        '
        Me.LOOKUPJALURSALES.Enabled = False
        Me.LOOKUPJALURSALES.Location = New System.Drawing.Point(1035, 178)
        Me.LOOKUPJALURSALES.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LOOKUPJALURSALES.Name = "LOOKUPJALURSALES"
        Me.LOOKUPJALURSALES.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LOOKUPJALURSALES.Properties.NullText = ""
        Me.LOOKUPJALURSALES.Properties.PopupView = Me.LOOKUPJALURSALESVIEW
        Me.LOOKUPJALURSALES.Size = New System.Drawing.Size(428, 40)
        Me.LOOKUPJALURSALES.TabIndex = 70
        '
        'LOOKUPJALURSALESVIEW
        '
        Me.LOOKUPJALURSALESVIEW.DetailHeight = 461
        Me.LOOKUPJALURSALESVIEW.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.LOOKUPJALURSALESVIEW.Name = "LOOKUPJALURSALESVIEW"
        Me.LOOKUPJALURSALESVIEW.OptionsEditForm.PopupEditFormWidth = 1067
        Me.LOOKUPJALURSALESVIEW.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.LOOKUPJALURSALESVIEW.OptionsSelection.MultiSelect = True
        Me.LOOKUPJALURSALESVIEW.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.LOOKUPJALURSALESVIEW.OptionsView.ColumnAutoWidth = False
        Me.LOOKUPJALURSALESVIEW.OptionsView.ShowAutoFilterRow = True
        Me.LOOKUPJALURSALESVIEW.OptionsView.ShowGroupPanel = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(969, 180)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 25)
        Me.Label4.TabIndex = 69
        Me.Label4.Text = "::"
        '
        'CHJALURSALES
        '
        Me.CHJALURSALES.AutoSize = True
        Me.CHJALURSALES.Location = New System.Drawing.Point(675, 183)
        Me.CHJALURSALES.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CHJALURSALES.Name = "CHJALURSALES"
        Me.CHJALURSALES.Size = New System.Drawing.Size(169, 29)
        Me.CHJALURSALES.TabIndex = 68
        Me.CHJALURSALES.Text = "JALUR SALES"
        Me.CHJALURSALES.UseVisualStyleBackColor = True
        '
        'CHPIUTANG
        '
        Me.CHPIUTANG.AutoSize = True
        Me.CHPIUTANG.Location = New System.Drawing.Point(675, 232)
        Me.CHPIUTANG.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CHPIUTANG.Name = "CHPIUTANG"
        Me.CHPIUTANG.Size = New System.Drawing.Size(193, 29)
        Me.CHPIUTANG.TabIndex = 71
        Me.CHPIUTANG.Text = "JENIS PIUTANG"
        Me.CHPIUTANG.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(969, 233)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 25)
        Me.Label5.TabIndex = 72
        Me.Label5.Text = "::"
        '
        'LOOKUPAKUNPIUTANG
        '
        Me.LOOKUPAKUNPIUTANG.Enabled = False
        Me.LOOKUPAKUNPIUTANG.Location = New System.Drawing.Point(1035, 227)
        Me.LOOKUPAKUNPIUTANG.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LOOKUPAKUNPIUTANG.Name = "LOOKUPAKUNPIUTANG"
        Me.LOOKUPAKUNPIUTANG.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LOOKUPAKUNPIUTANG.Properties.NullText = ""
        Me.LOOKUPAKUNPIUTANG.Properties.PopupView = Me.LOOKUPAKUNPIUTANGVIEW
        Me.LOOKUPAKUNPIUTANG.Size = New System.Drawing.Size(428, 40)
        Me.LOOKUPAKUNPIUTANG.TabIndex = 73
        '
        'LOOKUPAKUNPIUTANGVIEW
        '
        Me.LOOKUPAKUNPIUTANGVIEW.DetailHeight = 461
        Me.LOOKUPAKUNPIUTANGVIEW.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.LOOKUPAKUNPIUTANGVIEW.Name = "LOOKUPAKUNPIUTANGVIEW"
        Me.LOOKUPAKUNPIUTANGVIEW.OptionsEditForm.PopupEditFormWidth = 1067
        Me.LOOKUPAKUNPIUTANGVIEW.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.LOOKUPAKUNPIUTANGVIEW.OptionsSelection.MultiSelect = True
        Me.LOOKUPAKUNPIUTANGVIEW.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.LOOKUPAKUNPIUTANGVIEW.OptionsView.ColumnAutoWidth = False
        Me.LOOKUPAKUNPIUTANGVIEW.OptionsView.ShowAutoFilterRow = True
        Me.LOOKUPAKUNPIUTANGVIEW.OptionsView.ShowGroupPanel = False
        '
        'LookupSupplier
        '
        Me.LookupSupplier.Enabled = False
        Me.LookupSupplier.Location = New System.Drawing.Point(1035, 276)
        Me.LookupSupplier.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LookupSupplier.Name = "LookupSupplier"
        Me.LookupSupplier.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookupSupplier.Properties.NullText = ""
        Me.LookupSupplier.Properties.PopupView = Me.LookupSupplierView
        Me.LookupSupplier.Size = New System.Drawing.Size(428, 40)
        Me.LookupSupplier.TabIndex = 76
        '
        'LookupSupplierView
        '
        Me.LookupSupplierView.DetailHeight = 461
        Me.LookupSupplierView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.LookupSupplierView.Name = "LookupSupplierView"
        Me.LookupSupplierView.OptionsEditForm.PopupEditFormWidth = 1067
        Me.LookupSupplierView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.LookupSupplierView.OptionsSelection.MultiSelect = True
        Me.LookupSupplierView.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.LookupSupplierView.OptionsView.ColumnAutoWidth = False
        Me.LookupSupplierView.OptionsView.ShowAutoFilterRow = True
        Me.LookupSupplierView.OptionsView.ShowGroupPanel = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(969, 282)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 25)
        Me.Label6.TabIndex = 75
        Me.Label6.Text = "::"
        '
        'CHSUPPLIER
        '
        Me.CHSUPPLIER.AutoSize = True
        Me.CHSUPPLIER.Location = New System.Drawing.Point(675, 281)
        Me.CHSUPPLIER.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CHSUPPLIER.Name = "CHSUPPLIER"
        Me.CHSUPPLIER.Size = New System.Drawing.Size(137, 29)
        Me.CHSUPPLIER.TabIndex = 74
        Me.CHSUPPLIER.Text = "SUPPLIER"
        Me.CHSUPPLIER.UseVisualStyleBackColor = True
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'FFILTERLAPORANPIUTANG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1571, 871)
        Me.Controls.Add(Me.LookupSupplier)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.CHSUPPLIER)
        Me.Controls.Add(Me.LOOKUPAKUNPIUTANG)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.CHPIUTANG)
        Me.Controls.Add(Me.LOOKUPJALURSALES)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.CHJALURSALES)
        Me.Controls.Add(Me.LOOKUPSALESMAN)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.CHSALESMAN)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.LOOKUPPELANGGAN)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SAMPAITANGGAL)
        Me.Controls.Add(Me.DRTANGGAL)
        Me.Controls.Add(Me.CHPELANGGAN)
        Me.Controls.Add(Me.NavBarControl1)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "FFILTERLAPORANPIUTANG"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FILTER LAPORAN PIUTANG"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPSALESMAN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPSALESMANVIEW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPPELANGGAN.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPPELANGGANVIEW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPJALURSALES.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPJALURSALESVIEW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPAKUNPIUTANG.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPAKUNPIUTANGVIEW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookupSupplier.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookupSupplierView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NavBarControl1 As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents NavBarGroup1 As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NavBarItem1 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem2 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarGroup2 As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NavBarItem3 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents LOOKUPSALESMAN As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CHSALESMAN As System.Windows.Forms.CheckBox
    Friend WithEvents Button2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Button1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LOOKUPPELANGGAN As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents SAMPAITANGGAL As System.Windows.Forms.DateTimePicker
    Friend WithEvents DRTANGGAL As System.Windows.Forms.DateTimePicker
    Friend WithEvents CHPELANGGAN As System.Windows.Forms.CheckBox
    Friend WithEvents LOOKUPJALURSALES As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CHJALURSALES As System.Windows.Forms.CheckBox
    Friend WithEvents CHPIUTANG As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents LOOKUPAKUNPIUTANG As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents NavBarItem5 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem6 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem7 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem8 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents LookupSupplier As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CHSUPPLIER As System.Windows.Forms.CheckBox
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents NavBarItem4 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents LOOKUPSALESMANVIEW As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LOOKUPPELANGGANVIEW As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LOOKUPJALURSALESVIEW As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LOOKUPAKUNPIUTANGVIEW As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LookupSupplierView As DevExpress.XtraGrid.Views.Grid.GridView
End Class
