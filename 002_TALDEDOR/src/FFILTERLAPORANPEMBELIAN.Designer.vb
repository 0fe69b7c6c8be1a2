<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FFILTERLAPORANPEMBELIAN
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FFILTERLAPORANPEMBELIAN))
        Me.NavBarControl1 = New DevExpress.XtraNavBar.NavBarControl()
        Me.NavBarGroup2 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.LAPORANRETURPEMBELIANHEADER = New DevExpress.XtraNavBar.NavBarItem()
        Me.LAPORANRETURPEMBELIANDETAIL = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarGroup1 = New DevExpress.XtraNavBar.NavBarGroup()
        Me.LAPORANPEMBELIANHEADER = New DevExpress.XtraNavBar.NavBarItem()
        Me.LAPORANPEMBELIANDETAIL = New DevExpress.XtraNavBar.NavBarItem()
        Me.LAPORANPEMBELIANPERSUPPLIER = New DevExpress.XtraNavBar.NavBarItem()
        Me.LAPORANPEMBELIANPERBARANG = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarItem1 = New DevExpress.XtraNavBar.NavBarItem()
        Me.CHSUPPLIER = New DevExpress.XtraEditors.CheckEdit()
        Me.CHBARANG = New DevExpress.XtraEditors.CheckEdit()
        Me.CHKATEGORI = New DevExpress.XtraEditors.CheckEdit()
        Me.CHMERK = New DevExpress.XtraEditors.CheckEdit()
        Me.DRTANGGAL = New System.Windows.Forms.DateTimePicker()
        Me.SAMPAITANGGAL = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LOOKUPSUPPLIER = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.LOOKUPSUPPLIERVIEW = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LOOKUPBARANG = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.LOOKUPBARANGVIEW = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LOOKUPKATEGORI = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.LOOKUPKATEGORIVIEW = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LOOKUPMERK = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.LOOKUPMERKVIEW = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.Button1 = New DevExpress.XtraEditors.SimpleButton()
        Me.Button2 = New DevExpress.XtraEditors.SimpleButton()
        Me.LAPORANPEMBELIANPERMERK = New DevExpress.XtraNavBar.NavBarItem()
        Me.LAPORANPEMBELIANPERKATEGORI = New DevExpress.XtraNavBar.NavBarItem()
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CHSUPPLIER.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CHBARANG.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CHKATEGORI.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CHMERK.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPSUPPLIER.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPSUPPLIERVIEW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPBARANG.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPBARANGVIEW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPKATEGORI.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPKATEGORIVIEW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPMERK.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LOOKUPMERKVIEW, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NavBarControl1
        '
        Me.NavBarControl1.ActiveGroup = Me.NavBarGroup2
        Me.NavBarControl1.Dock = System.Windows.Forms.DockStyle.Left
        Me.NavBarControl1.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.NavBarGroup1, Me.NavBarGroup2})
        Me.NavBarControl1.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.LAPORANPEMBELIANHEADER, Me.LAPORANPEMBELIANDETAIL, Me.LAPORANPEMBELIANPERSUPPLIER, Me.LAPORANPEMBELIANPERBARANG, Me.LAPORANRETURPEMBELIANHEADER, Me.LAPORANRETURPEMBELIANDETAIL, Me.NavBarItem1})
        Me.NavBarControl1.Location = New System.Drawing.Point(0, 0)
        Me.NavBarControl1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.NavBarControl1.Name = "NavBarControl1"
        Me.NavBarControl1.OptionsNavPane.ExpandedWidth = 701
        Me.NavBarControl1.Size = New System.Drawing.Size(701, 716)
        Me.NavBarControl1.TabIndex = 0
        Me.NavBarControl1.Text = "PEMBELIAN"
        '
        'NavBarGroup2
        '
        Me.NavBarGroup2.Caption = "RETUR PEMBELIAN"
        Me.NavBarGroup2.Expanded = True
        Me.NavBarGroup2.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANRETURPEMBELIANHEADER), New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANRETURPEMBELIANDETAIL)})
        Me.NavBarGroup2.Name = "NavBarGroup2"
        '
        'LAPORANRETURPEMBELIANHEADER
        '
        Me.LAPORANRETURPEMBELIANHEADER.Caption = "LAPORAN RETUR PEMBELIAN HEADER"
        Me.LAPORANRETURPEMBELIANHEADER.Name = "LAPORANRETURPEMBELIANHEADER"
        '
        'LAPORANRETURPEMBELIANDETAIL
        '
        Me.LAPORANRETURPEMBELIANDETAIL.Caption = "LAPORAN RETUR PEMBELIAN DETAIL"
        Me.LAPORANRETURPEMBELIANDETAIL.Name = "LAPORANRETURPEMBELIANDETAIL"
        '
        'NavBarGroup1
        '
        Me.NavBarGroup1.Caption = "PEMBELIAN"
        Me.NavBarGroup1.Expanded = True
        Me.NavBarGroup1.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANPEMBELIANHEADER), New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANPEMBELIANDETAIL), New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANPEMBELIANPERSUPPLIER), New DevExpress.XtraNavBar.NavBarItemLink(Me.LAPORANPEMBELIANPERBARANG), New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem1)})
        Me.NavBarGroup1.Name = "NavBarGroup1"
        '
        'LAPORANPEMBELIANHEADER
        '
        Me.LAPORANPEMBELIANHEADER.Caption = "LAPORAN PEMBELIAN HEADER"
        Me.LAPORANPEMBELIANHEADER.Name = "LAPORANPEMBELIANHEADER"
        '
        'LAPORANPEMBELIANDETAIL
        '
        Me.LAPORANPEMBELIANDETAIL.Caption = "LAPORAN PEMBELIAN DETAIL"
        Me.LAPORANPEMBELIANDETAIL.Name = "LAPORANPEMBELIANDETAIL"
        '
        'LAPORANPEMBELIANPERSUPPLIER
        '
        Me.LAPORANPEMBELIANPERSUPPLIER.Caption = "LAPORAN PEMBELIAN PER SUPPLIER"
        Me.LAPORANPEMBELIANPERSUPPLIER.Name = "LAPORANPEMBELIANPERSUPPLIER"
        '
        'LAPORANPEMBELIANPERBARANG
        '
        Me.LAPORANPEMBELIANPERBARANG.Caption = "LAPORAN PEMBELIAN PER BARANG"
        Me.LAPORANPEMBELIANPERBARANG.Name = "LAPORANPEMBELIANPERBARANG"
        '
        'NavBarItem1
        '
        Me.NavBarItem1.Caption = "LAPORAN ANALISIS PERUBAHAN HARGA"
        Me.NavBarItem1.Name = "NavBarItem1"
        '
        'CHSUPPLIER
        '
        Me.CHSUPPLIER.Location = New System.Drawing.Point(741, 59)
        Me.CHSUPPLIER.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.CHSUPPLIER.Name = "CHSUPPLIER"
        Me.CHSUPPLIER.Properties.Caption = "SUPPLIER"
        Me.CHSUPPLIER.Size = New System.Drawing.Size(281, 40)
        Me.CHSUPPLIER.TabIndex = 1
        '
        'CHBARANG
        '
        Me.CHBARANG.Location = New System.Drawing.Point(741, 102)
        Me.CHBARANG.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.CHBARANG.Name = "CHBARANG"
        Me.CHBARANG.Properties.Caption = "BARANG"
        Me.CHBARANG.Size = New System.Drawing.Size(281, 40)
        Me.CHBARANG.TabIndex = 2
        '
        'CHKATEGORI
        '
        Me.CHKATEGORI.Location = New System.Drawing.Point(741, 145)
        Me.CHKATEGORI.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.CHKATEGORI.Name = "CHKATEGORI"
        Me.CHKATEGORI.Properties.Caption = "KATEGORI"
        Me.CHKATEGORI.Size = New System.Drawing.Size(281, 40)
        Me.CHKATEGORI.TabIndex = 3
        '
        'CHMERK
        '
        Me.CHMERK.Location = New System.Drawing.Point(741, 188)
        Me.CHMERK.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.CHMERK.Name = "CHMERK"
        Me.CHMERK.Properties.Caption = "MERK"
        Me.CHMERK.Size = New System.Drawing.Size(281, 40)
        Me.CHMERK.TabIndex = 4
        '
        'DRTANGGAL
        '
        Me.DRTANGGAL.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DRTANGGAL.Location = New System.Drawing.Point(1099, 291)
        Me.DRTANGGAL.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.DRTANGGAL.Name = "DRTANGGAL"
        Me.DRTANGGAL.Size = New System.Drawing.Size(427, 33)
        Me.DRTANGGAL.TabIndex = 5
        '
        'SAMPAITANGGAL
        '
        Me.SAMPAITANGGAL.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.SAMPAITANGGAL.Location = New System.Drawing.Point(1099, 339)
        Me.SAMPAITANGGAL.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.SAMPAITANGGAL.Name = "SAMPAITANGGAL"
        Me.SAMPAITANGGAL.Size = New System.Drawing.Size(427, 33)
        Me.SAMPAITANGGAL.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(735, 298)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(164, 25)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "DARI TANGGAL "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(735, 347)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(183, 25)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "SAMPAI TANGGAL"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(1035, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(26, 25)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "::"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(1035, 109)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 25)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "::"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(1035, 148)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(26, 25)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "::"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(1035, 191)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(26, 25)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "::"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(1035, 298)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(26, 25)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "::"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(1035, 347)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(26, 25)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "::"
        '
        'LOOKUPSUPPLIER
        '
        Me.LOOKUPSUPPLIER.Enabled = False
        Me.LOOKUPSUPPLIER.Location = New System.Drawing.Point(1099, 58)
        Me.LOOKUPSUPPLIER.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.LOOKUPSUPPLIER.Name = "LOOKUPSUPPLIER"
        Me.LOOKUPSUPPLIER.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LOOKUPSUPPLIER.Properties.NullText = ""
        Me.LOOKUPSUPPLIER.Properties.PopupView = Me.LOOKUPSUPPLIERVIEW
        Me.LOOKUPSUPPLIER.Size = New System.Drawing.Size(429, 40)
        Me.LOOKUPSUPPLIER.TabIndex = 15
        '
        'LOOKUPSUPPLIERVIEW
        '
        Me.LOOKUPSUPPLIERVIEW.DetailHeight = 547
        Me.LOOKUPSUPPLIERVIEW.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.LOOKUPSUPPLIERVIEW.Name = "LOOKUPSUPPLIERVIEW"
        Me.LOOKUPSUPPLIERVIEW.OptionsEditForm.PopupEditFormWidth = 1371
        Me.LOOKUPSUPPLIERVIEW.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.LOOKUPSUPPLIERVIEW.OptionsSelection.MultiSelect = True
        Me.LOOKUPSUPPLIERVIEW.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.LOOKUPSUPPLIERVIEW.OptionsView.ShowAutoFilterRow = True
        Me.LOOKUPSUPPLIERVIEW.OptionsView.ShowGroupPanel = False
        '
        'LOOKUPBARANG
        '
        Me.LOOKUPBARANG.Enabled = False
        Me.LOOKUPBARANG.Location = New System.Drawing.Point(1099, 102)
        Me.LOOKUPBARANG.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.LOOKUPBARANG.Name = "LOOKUPBARANG"
        Me.LOOKUPBARANG.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LOOKUPBARANG.Properties.NullText = ""
        Me.LOOKUPBARANG.Properties.PopupView = Me.LOOKUPBARANGVIEW
        Me.LOOKUPBARANG.Size = New System.Drawing.Size(429, 40)
        Me.LOOKUPBARANG.TabIndex = 16
        '
        'LOOKUPBARANGVIEW
        '
        Me.LOOKUPBARANGVIEW.DetailHeight = 547
        Me.LOOKUPBARANGVIEW.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.LOOKUPBARANGVIEW.Name = "LOOKUPBARANGVIEW"
        Me.LOOKUPBARANGVIEW.OptionsEditForm.PopupEditFormWidth = 1371
        Me.LOOKUPBARANGVIEW.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.LOOKUPBARANGVIEW.OptionsSelection.MultiSelect = True
        Me.LOOKUPBARANGVIEW.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.LOOKUPBARANGVIEW.OptionsView.ShowAutoFilterRow = True
        Me.LOOKUPBARANGVIEW.OptionsView.ShowGroupPanel = False
        '
        'LOOKUPKATEGORI
        '
        Me.LOOKUPKATEGORI.Enabled = False
        Me.LOOKUPKATEGORI.Location = New System.Drawing.Point(1099, 145)
        Me.LOOKUPKATEGORI.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.LOOKUPKATEGORI.Name = "LOOKUPKATEGORI"
        Me.LOOKUPKATEGORI.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LOOKUPKATEGORI.Properties.NullText = ""
        Me.LOOKUPKATEGORI.Properties.PopupView = Me.LOOKUPKATEGORIVIEW
        Me.LOOKUPKATEGORI.Size = New System.Drawing.Size(429, 40)
        Me.LOOKUPKATEGORI.TabIndex = 17
        '
        'LOOKUPKATEGORIVIEW
        '
        Me.LOOKUPKATEGORIVIEW.DetailHeight = 547
        Me.LOOKUPKATEGORIVIEW.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.LOOKUPKATEGORIVIEW.Name = "LOOKUPKATEGORIVIEW"
        Me.LOOKUPKATEGORIVIEW.OptionsEditForm.PopupEditFormWidth = 1371
        Me.LOOKUPKATEGORIVIEW.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.LOOKUPKATEGORIVIEW.OptionsSelection.MultiSelect = True
        Me.LOOKUPKATEGORIVIEW.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.LOOKUPKATEGORIVIEW.OptionsView.ShowAutoFilterRow = True
        Me.LOOKUPKATEGORIVIEW.OptionsView.ShowGroupPanel = False
        '
        'LOOKUPMERK
        '
        Me.LOOKUPMERK.Enabled = False
        Me.LOOKUPMERK.Location = New System.Drawing.Point(1099, 188)
        Me.LOOKUPMERK.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.LOOKUPMERK.Name = "LOOKUPMERK"
        Me.LOOKUPMERK.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LOOKUPMERK.Properties.NullText = ""
        Me.LOOKUPMERK.Properties.PopupView = Me.LOOKUPMERKVIEW
        Me.LOOKUPMERK.Size = New System.Drawing.Size(429, 40)
        Me.LOOKUPMERK.TabIndex = 18
        '
        'LOOKUPMERKVIEW
        '
        Me.LOOKUPMERKVIEW.DetailHeight = 547
        Me.LOOKUPMERKVIEW.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.LOOKUPMERKVIEW.Name = "LOOKUPMERKVIEW"
        Me.LOOKUPMERKVIEW.OptionsEditForm.PopupEditFormWidth = 1371
        Me.LOOKUPMERKVIEW.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.LOOKUPMERKVIEW.OptionsSelection.MultiSelect = True
        Me.LOOKUPMERKVIEW.OptionsSelection.MultiSelectMode = DevExpress.XtraGrid.Views.Grid.GridMultiSelectMode.CheckBoxRowSelect
        Me.LOOKUPMERKVIEW.OptionsView.ShowAutoFilterRow = True
        Me.LOOKUPMERKVIEW.OptionsView.ShowGroupPanel = False
        '
        'Button1
        '
        Me.Button1.ImageOptions.SvgImage = CType(resources.GetObject("Button1.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.Button1.Location = New System.Drawing.Point(741, 453)
        Me.Button1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(182, 66)
        Me.Button1.TabIndex = 19
        Me.Button1.Text = "PREVIEW"
        '
        'Button2
        '
        Me.Button2.ImageOptions.SvgImage = CType(resources.GetObject("Button2.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.Button2.Location = New System.Drawing.Point(1338, 453)
        Me.Button2.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(189, 66)
        Me.Button2.TabIndex = 20
        Me.Button2.Text = "KELUAR"
        '
        'LAPORANPEMBELIANPERMERK
        '
        Me.LAPORANPEMBELIANPERMERK.Caption = "LAPORAN PEMBELIAN PER MERK"
        Me.LAPORANPEMBELIANPERMERK.Name = "LAPORANPEMBELIANPERMERK"
        '
        'LAPORANPEMBELIANPERKATEGORI
        '
        Me.LAPORANPEMBELIANPERKATEGORI.Caption = "LAPORAN PEMBELIAN PER KATEGORI"
        Me.LAPORANPEMBELIANPERKATEGORI.Name = "LAPORANPEMBELIANPERKATEGORI"
        '
        'FFILTERLAPORANPEMBELIAN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1805, 716)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.LOOKUPMERK)
        Me.Controls.Add(Me.LOOKUPKATEGORI)
        Me.Controls.Add(Me.LOOKUPBARANG)
        Me.Controls.Add(Me.LOOKUPSUPPLIER)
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
        Me.Controls.Add(Me.CHSUPPLIER)
        Me.Controls.Add(Me.NavBarControl1)
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Name = "FFILTERLAPORANPEMBELIAN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FILTER LAPORAN PEMBELIAN"
        CType(Me.NavBarControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CHSUPPLIER.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CHBARANG.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CHKATEGORI.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CHMERK.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPSUPPLIER.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPSUPPLIERVIEW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPBARANG.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPBARANGVIEW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPKATEGORI.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPKATEGORIVIEW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPMERK.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LOOKUPMERKVIEW, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents NavBarControl1 As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents NavBarGroup1 As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NavBarGroup2 As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents LAPORANRETURPEMBELIANHEADER As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents LAPORANRETURPEMBELIANDETAIL As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents LAPORANPEMBELIANHEADER As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents LAPORANPEMBELIANDETAIL As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents LAPORANPEMBELIANPERSUPPLIER As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents LAPORANPEMBELIANPERBARANG As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents CHSUPPLIER As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CHBARANG As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CHKATEGORI As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents CHMERK As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents DRTANGGAL As DateTimePicker
    Friend WithEvents SAMPAITANGGAL As DateTimePicker
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents LOOKUPSUPPLIER As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents LOOKUPBARANG As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents LOOKUPKATEGORI As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents LOOKUPMERK As DevExpress.XtraEditors.SearchLookUpEdit
    Friend WithEvents LOOKUPSUPPLIERVIEW As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LOOKUPBARANGVIEW As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LOOKUPKATEGORIVIEW As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents LOOKUPMERKVIEW As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Button1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Button2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LAPORANPEMBELIANPERMERK As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents LAPORANPEMBELIANPERKATEGORI As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarItem1 As DevExpress.XtraNavBar.NavBarItem
End Class
