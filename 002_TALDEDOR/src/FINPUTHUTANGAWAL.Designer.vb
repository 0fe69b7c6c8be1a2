<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FINPUTHUTANGAWAL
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FINPUTHUTANGAWAL))
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LookUpAkunPiutang = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.LookUpAkunModal = New DevExpress.XtraEditors.LookUpEdit()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblitem = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lbltotal = New DevExpress.XtraEditors.LabelControl()
        Me.ProgressBarControl1 = New DevExpress.XtraEditors.ProgressBarControl()
        Me.ButtonTemplate = New DevExpress.XtraEditors.SimpleButton()
        Me.ButtonImport = New DevExpress.XtraEditors.SimpleButton()
        Me.Button1 = New DevExpress.XtraEditors.SimpleButton()
        Me.ButtonCancel = New DevExpress.XtraEditors.SimpleButton()
        Me.Button2 = New DevExpress.XtraEditors.SimpleButton()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colKodeHutang = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemTextEditKode = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.colTanggalFaktur = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemDateEditTanggalFaktur = New DevExpress.XtraEditors.Repository.RepositoryItemDateEdit()
        Me.colTanggalJT = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colSupplier = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemSearchLookUpEditSupplier = New DevExpress.XtraEditors.Repository.RepositoryItemSearchLookUpEdit()
        Me.RepositoryItemSearchLookUpEditSupplierView = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colNominal = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemTextEditNominal = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.colDelete = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemButtonEditDelete = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.LookUpAkunPiutang.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpAkunModal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.ProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEditKode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEditTanggalFaktur, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemDateEditTanggalFaktur.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSearchLookUpEditSupplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemSearchLookUpEditSupplierView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEditNominal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEditDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.LabelControl1)
        Me.GroupControl1.Controls.Add(Me.Label2)
        Me.GroupControl1.Controls.Add(Me.DateTimePicker1)
        Me.GroupControl1.Controls.Add(Me.Label5)
        Me.GroupControl1.Controls.Add(Me.LookUpAkunPiutang)
        Me.GroupControl1.Controls.Add(Me.Label6)
        Me.GroupControl1.Controls.Add(Me.ButtonImport)
        Me.GroupControl1.Controls.Add(Me.ButtonTemplate)
        Me.GroupControl1.Controls.Add(Me.LookUpAkunModal)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.Margin = New System.Windows.Forms.Padding(5)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(2167, 227)
        Me.GroupControl1.TabIndex = 0
        Me.GroupControl1.Text = "Input Hutang Awal"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Location = New System.Drawing.Point(41, 178)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(5)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(941, 27)
        Me.LabelControl1.TabIndex = 12
        Me.LabelControl1.Text = "Tanggal di atas digunakan sebagai tanggal created. Tambah baris baru dengan tombol" & _
    " PgDown."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(41, 67)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(178, 25)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Tanggal Created:"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(309, 61)
        Me.DateTimePicker1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(307, 36)
        Me.DateTimePicker1.TabIndex = 3
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(41, 119)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(198, 25)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Kode Akun Hutang:"
        '
        'LookUpAkunPiutang
        '
        Me.LookUpAkunPiutang.Location = New System.Drawing.Point(309, 112)
        Me.LookUpAkunPiutang.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.LookUpAkunPiutang.Name = "LookUpAkunPiutang"
        Me.LookUpAkunPiutang.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpAkunPiutang.Size = New System.Drawing.Size(535, 40)
        Me.LookUpAkunPiutang.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(957, 119)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(188, 25)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Kode Akun Modal:"
        '
        'LookUpAkunModal
        '
        Me.LookUpAkunModal.Location = New System.Drawing.Point(1265, 112)
        Me.LookUpAkunModal.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.LookUpAkunModal.Name = "LookUpAkunModal"
        Me.LookUpAkunModal.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpAkunModal.Size = New System.Drawing.Size(535, 40)
        Me.LookUpAkunModal.TabIndex = 11
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.Label20)
        Me.PanelControl1.Controls.Add(Me.lblitem)
        Me.PanelControl1.Controls.Add(Me.Label14)
        Me.PanelControl1.Controls.Add(Me.Label19)
        Me.PanelControl1.Controls.Add(Me.lbltotal)
        Me.PanelControl1.Controls.Add(Me.ProgressBarControl1)
        Me.PanelControl1.Controls.Add(Me.Button1)
        Me.PanelControl1.Controls.Add(Me.ButtonCancel)
        Me.PanelControl1.Controls.Add(Me.Button2)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControl1.Location = New System.Drawing.Point(0, 984)
        Me.PanelControl1.Margin = New System.Windows.Forms.Padding(5)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(2167, 141)
        Me.PanelControl1.TabIndex = 2
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(38, 33)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(136, 25)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Banyak item:"
        '
        'lblitem
        '
        Me.lblitem.AutoSize = True
        Me.lblitem.Location = New System.Drawing.Point(216, 33)
        Me.lblitem.Name = "lblitem"
        Me.lblitem.Size = New System.Drawing.Size(24, 25)
        Me.lblitem.TabIndex = 1
        Me.lblitem.Text = "0"
        Me.lblitem.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 7.8!, System.Drawing.FontStyle.Bold)
        Me.Label14.Location = New System.Drawing.Point(514, 33)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(66, 25)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "Total"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 7.8!, System.Drawing.FontStyle.Bold)
        Me.Label19.Location = New System.Drawing.Point(629, 33)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(28, 25)
        Me.Label19.TabIndex = 3
        Me.Label19.Text = "::"
        '
        'lbltotal
        '
        Me.lbltotal.Appearance.Font = New System.Drawing.Font("Tahoma", 7.8!, System.Drawing.FontStyle.Bold)
        Me.lbltotal.Appearance.Options.UseFont = True
        Me.lbltotal.Appearance.Options.UseTextOptions = True
        Me.lbltotal.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbltotal.AutoSizeMode = CType(1, DevExpress.XtraEditors.LabelAutoSizeMode)
        Me.lbltotal.Location = New System.Drawing.Point(691, 28)
        Me.lbltotal.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.lbltotal.Name = "lbltotal"
        Me.lbltotal.Size = New System.Drawing.Size(262, 38)
        Me.lbltotal.TabIndex = 4
        Me.lbltotal.Text = "0"
        '
        'ProgressBarControl1
        '
        Me.ProgressBarControl1.Location = New System.Drawing.Point(43, 82)
        Me.ProgressBarControl1.Name = "ProgressBarControl1"
        Me.ProgressBarControl1.Properties.ShowTitle = True
        Me.ProgressBarControl1.Size = New System.Drawing.Size(910, 31)
        Me.ProgressBarControl1.TabIndex = 9
        Me.ProgressBarControl1.Visible = False
        '
        'ButtonTemplate
        '
        Me.ButtonTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonTemplate.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonTemplate.Appearance.Options.UseFont = True
        Me.ButtonTemplate.Location = New System.Drawing.Point(1064, 168)
        Me.ButtonTemplate.Name = "ButtonTemplate"
        Me.ButtonTemplate.Size = New System.Drawing.Size(230, 43)
        Me.ButtonTemplate.TabIndex = 8
        Me.ButtonTemplate.Text = "TEMPLATE"
        '
        'ButtonImport
        '
        Me.ButtonImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonImport.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonImport.Appearance.Options.UseFont = True
        Me.ButtonImport.Location = New System.Drawing.Point(1317, 168)
        Me.ButtonImport.Name = "ButtonImport"
        Me.ButtonImport.Size = New System.Drawing.Size(230, 43)
        Me.ButtonImport.TabIndex = 7
        Me.ButtonImport.Text = "IMPORT"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Appearance.Options.UseFont = True
        Me.Button1.ImageOptions.Image = CType(resources.GetObject("Button1.ImageOptions.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(1655, 48)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(230, 65)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "SIMPAN"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonCancel.Appearance.Options.UseFont = True
        Me.ButtonCancel.Location = New System.Drawing.Point(1655, 48)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(230, 65)
        Me.ButtonCancel.TabIndex = 10
        Me.ButtonCancel.Text = "CANCEL"
        Me.ButtonCancel.Visible = False
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Appearance.Options.UseFont = True
        Me.Button2.ImageOptions.Image = CType(resources.GetObject("Button2.ImageOptions.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(1905, 48)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(230, 65)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "KELUAR"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.GridControl1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 227)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(5)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(2167, 757)
        Me.Panel6.TabIndex = 1
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(5)
        Me.GridControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(5)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemTextEditKode, Me.RepositoryItemDateEditTanggalFaktur, Me.RepositoryItemSearchLookUpEditSupplier, Me.RepositoryItemTextEditNominal, Me.RepositoryItemButtonEditDelete})
        Me.GridControl1.Size = New System.Drawing.Size(2167, 757)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colKodeHutang, Me.colTanggalFaktur, Me.colTanggalJT, Me.colSupplier, Me.colNominal, Me.colDelete})
        Me.GridView1.DetailHeight = 547
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsEditForm.PopupEditFormWidth = 1371
        Me.GridView1.OptionsNavigation.AutoFocusNewRow = True
        Me.GridView1.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'colKodeHutang
        '
        Me.colKodeHutang.Caption = "Kode Hutang"
        Me.colKodeHutang.ColumnEdit = Me.RepositoryItemTextEditKode
        Me.colKodeHutang.FieldName = "kodepi"
        Me.colKodeHutang.MinWidth = 43
        Me.colKodeHutang.Name = "colKodeHutang"
        Me.colKodeHutang.Visible = True
        Me.colKodeHutang.VisibleIndex = 0
        Me.colKodeHutang.Width = 309
        '
        'RepositoryItemTextEditKode
        '
        Me.RepositoryItemTextEditKode.AutoHeight = False
        Me.RepositoryItemTextEditKode.Name = "RepositoryItemTextEditKode"
        '
        'colTanggalFaktur
        '
        Me.colTanggalFaktur.Caption = "Tanggal Faktur"
        Me.colTanggalFaktur.ColumnEdit = Me.RepositoryItemDateEditTanggalFaktur
        Me.colTanggalFaktur.FieldName = "tanggalfaktur"
        Me.colTanggalFaktur.MinWidth = 43
        Me.colTanggalFaktur.Name = "colTanggalFaktur"
        Me.colTanggalFaktur.Visible = True
        Me.colTanggalFaktur.VisibleIndex = 1
        Me.colTanggalFaktur.Width = 240
        '
        'RepositoryItemDateEditTanggalFaktur
        '
        Me.RepositoryItemDateEditTanggalFaktur.AutoHeight = False
        Me.RepositoryItemDateEditTanggalFaktur.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEditTanggalFaktur.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemDateEditTanggalFaktur.DisplayFormat.FormatString = "dd/MM/yyyy"
        Me.RepositoryItemDateEditTanggalFaktur.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.RepositoryItemDateEditTanggalFaktur.EditFormat.FormatString = "dd/MM/yyyy"
        Me.RepositoryItemDateEditTanggalFaktur.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.RepositoryItemDateEditTanggalFaktur.Mask.EditMask = "dd/MM/yyyy"
        Me.RepositoryItemDateEditTanggalFaktur.Name = "RepositoryItemDateEditTanggalFaktur"
        '
        'colTanggalJT
        '
        Me.colTanggalJT.Caption = "Tanggal JT"
        Me.colTanggalJT.ColumnEdit = Me.RepositoryItemDateEditTanggalFaktur
        Me.colTanggalJT.FieldName = "tanggaljatuhtempo"
        Me.colTanggalJT.MinWidth = 43
        Me.colTanggalJT.Name = "colTanggalJT"
        Me.colTanggalJT.Visible = True
        Me.colTanggalJT.VisibleIndex = 2
        Me.colTanggalJT.Width = 240
        '
        'colSupplier
        '
        Me.colSupplier.Caption = "Supplier"
        Me.colSupplier.ColumnEdit = Me.RepositoryItemSearchLookUpEditSupplier
        Me.colSupplier.FieldName = "kodesupplier"
        Me.colSupplier.MinWidth = 43
        Me.colSupplier.Name = "colSupplier"
        Me.colSupplier.Visible = True
        Me.colSupplier.VisibleIndex = 3
        Me.colSupplier.Width = 720
        '
        'RepositoryItemSearchLookUpEditSupplier
        '
        Me.RepositoryItemSearchLookUpEditSupplier.AutoHeight = False
        Me.RepositoryItemSearchLookUpEditSupplier.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemSearchLookUpEditSupplier.Name = "RepositoryItemSearchLookUpEditSupplier"
        Me.RepositoryItemSearchLookUpEditSupplier.PopupView = Me.RepositoryItemSearchLookUpEditSupplierView
        '
        'RepositoryItemSearchLookUpEditSupplierView
        '
        Me.RepositoryItemSearchLookUpEditSupplierView.DetailHeight = 547
        Me.RepositoryItemSearchLookUpEditSupplierView.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.RepositoryItemSearchLookUpEditSupplierView.Name = "RepositoryItemSearchLookUpEditSupplierView"
        Me.RepositoryItemSearchLookUpEditSupplierView.OptionsEditForm.PopupEditFormWidth = 1371
        Me.RepositoryItemSearchLookUpEditSupplierView.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.RepositoryItemSearchLookUpEditSupplierView.OptionsView.ShowGroupPanel = False
        '
        'colNominal
        '
        Me.colNominal.Caption = "Nominal Awal"
        Me.colNominal.ColumnEdit = Me.RepositoryItemTextEditNominal
        Me.colNominal.FieldName = "total"
        Me.colNominal.MinWidth = 43
        Me.colNominal.Name = "colNominal"
        Me.colNominal.Visible = True
        Me.colNominal.VisibleIndex = 4
        Me.colNominal.Width = 377
        '
        'RepositoryItemTextEditNominal
        '
        Me.RepositoryItemTextEditNominal.AutoHeight = False
        Me.RepositoryItemTextEditNominal.Mask.EditMask = "n0"
        Me.RepositoryItemTextEditNominal.Mask.MaskType = DevExpress.XtraEditors.Mask.MaskType.Numeric
        Me.RepositoryItemTextEditNominal.Name = "RepositoryItemTextEditNominal"
        '
        'colDelete
        '
        Me.colDelete.Caption = "Hapus"
        Me.colDelete.ColumnEdit = Me.RepositoryItemButtonEditDelete
        Me.colDelete.MinWidth = 43
        Me.colDelete.Name = "colDelete"
        Me.colDelete.Visible = True
        Me.colDelete.VisibleIndex = 5
        Me.colDelete.Width = 137
        '
        'RepositoryItemButtonEditDelete
        '
        Me.RepositoryItemButtonEditDelete.AutoHeight = False
        Me.RepositoryItemButtonEditDelete.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.RepositoryItemButtonEditDelete.Name = "RepositoryItemButtonEditDelete"
        Me.RepositoryItemButtonEditDelete.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'FINPUTHUTANGAWAL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(2167, 1125)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.GroupControl1)
        Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.Name = "FINPUTHUTANGAWAL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "INPUT HUTANG AWAL"
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.LookUpAkunPiutang.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpAkunModal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.ProgressBarControl1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEditKode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEditTanggalFaktur.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEditTanggalFaktur, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSearchLookUpEditSupplier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemSearchLookUpEditSupplierView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEditNominal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEditDelete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label20 As Label
    Friend WithEvents lblitem As Label
    Friend WithEvents ButtonTemplate As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ButtonImport As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Button1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LookUpAkunModal As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents LookUpAkunPiutang As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents lbltotal As DevExpress.XtraEditors.LabelControl
    Friend WithEvents ProgressBarControl1 As DevExpress.XtraEditors.ProgressBarControl
    Friend WithEvents Label19 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Button2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents ButtonCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel6 As Panel
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents PanelControl1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents colKodeHutang As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTanggalFaktur As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colTanggalJT As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colSupplier As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colNominal As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents colDelete As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemTextEditKode As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemDateEditTanggalFaktur As DevExpress.XtraEditors.Repository.RepositoryItemDateEdit
    Friend WithEvents RepositoryItemSearchLookUpEditSupplier As DevExpress.XtraEditors.Repository.RepositoryItemSearchLookUpEdit
    Friend WithEvents RepositoryItemSearchLookUpEditSupplierView As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents RepositoryItemTextEditNominal As DevExpress.XtraEditors.Repository.RepositoryItemTextEdit
    Friend WithEvents RepositoryItemButtonEditDelete As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
End Class
