<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FPembayaranPiutangEdit
    Inherits DevExpress.XtraEditors.XtraForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FPembayaranPiutangEdit))
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.CheckEdit3 = New DevExpress.XtraEditors.CheckEdit()
        Me.CheckEdit2 = New DevExpress.XtraEditors.CheckEdit()
        Me.SearchLookUpEdit2 = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.GridView2 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        Me.TextEditDistribusi = New DevExpress.XtraEditors.TextEdit()
        Me.SimpleButtonDistribusi = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton1 = New DevExpress.XtraEditors.SimpleButton()
        Me.DTSDTanggal = New DevExpress.XtraEditors.DateEdit()
        Me.DTDRTanggal = New DevExpress.XtraEditors.DateEdit()
        Me.SearchLookUpEdit1 = New DevExpress.XtraEditors.SearchLookUpEdit()
        Me.SearchLookUpEdit1View = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.CheckEdit1 = New DevExpress.XtraEditors.CheckEdit()
        Me.DTBayar = New DevExpress.XtraEditors.DateEdit()
        Me.TextEdit1 = New DevExpress.XtraEditors.TextEdit()
        Me.PanelControl1 = New DevExpress.XtraEditors.PanelControl()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl9 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl8 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.MemoEdit1 = New DevExpress.XtraEditors.MemoEdit()
        Me.SimpleButton4 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton3 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton2 = New DevExpress.XtraEditors.SimpleButton()
        Me.SimpleButton5 = New DevExpress.XtraEditors.SimpleButton()
        Me.LookUpEdit2 = New DevExpress.XtraEditors.LookUpEdit()
        Me.LookUpEdit1 = New DevExpress.XtraEditors.LookUpEdit()
        Me.TextEdit5 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit4 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit3 = New DevExpress.XtraEditors.TextEdit()
        Me.TextEdit2 = New DevExpress.XtraEditors.TextEdit()
        Me.PEMBAYARANHUTANG = New TALDEDOR.PEMBAYARANHUTANG()
        Me.PHDETAILBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.colKode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTanggalFaktur = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colPelanggan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colTotalBayar = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colBayar = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colNominalBayar = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colKodeAkun = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colKodeAkunBayar = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.colStatus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLHapus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemButtonEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        CType(Me.CheckEdit3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEditDistribusi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTSDTanggal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTSDTanggal.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTDRTanggal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTDRTanggal.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTBayar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DTBayar.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelControl1.SuspendLayout()
        CType(Me.MemoEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit5.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit4.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit3.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PEMBAYARANHUTANG, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PHDETAILBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.CheckEdit3)
        Me.GroupControl1.Controls.Add(Me.CheckEdit2)
        Me.GroupControl1.Controls.Add(Me.SearchLookUpEdit2)
        Me.GroupControl1.Controls.Add(Me.LabelControl6)
        Me.GroupControl1.Controls.Add(Me.LabelControl5)
        Me.GroupControl1.Controls.Add(Me.LabelControl3)
        Me.GroupControl1.Controls.Add(Me.LabelControl2)
        Me.GroupControl1.Controls.Add(Me.LabelControl1)
        Me.GroupControl1.Controls.Add(Me.LabelControl14)
        Me.GroupControl1.Controls.Add(Me.TextEditDistribusi)
        Me.GroupControl1.Controls.Add(Me.SimpleButtonDistribusi)
        Me.GroupControl1.Controls.Add(Me.SimpleButton1)
        Me.GroupControl1.Controls.Add(Me.DTSDTanggal)
        Me.GroupControl1.Controls.Add(Me.DTDRTanggal)
        Me.GroupControl1.Controls.Add(Me.SearchLookUpEdit1)
        Me.GroupControl1.Controls.Add(Me.CheckEdit1)
        Me.GroupControl1.Controls.Add(Me.DTBayar)
        Me.GroupControl1.Controls.Add(Me.TextEdit1)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(1696, 206)
        Me.GroupControl1.TabIndex = 0
        Me.GroupControl1.Text = "Pembayaran Piutang"
        '
        'CheckEdit3
        '
        Me.CheckEdit3.Location = New System.Drawing.Point(491, 100)
        Me.CheckEdit3.Name = "CheckEdit3"
        Me.CheckEdit3.Properties.Caption = "Pelanggan"
        Me.CheckEdit3.Size = New System.Drawing.Size(150, 40)
        Me.CheckEdit3.TabIndex = 29
        '
        'CheckEdit2
        '
        Me.CheckEdit2.Location = New System.Drawing.Point(491, 43)
        Me.CheckEdit2.Name = "CheckEdit2"
        Me.CheckEdit2.Properties.Caption = "RTP"
        Me.CheckEdit2.Size = New System.Drawing.Size(150, 40)
        Me.CheckEdit2.TabIndex = 28
        '
        'SearchLookUpEdit2
        '
        Me.SearchLookUpEdit2.Location = New System.Drawing.Point(666, 45)
        Me.SearchLookUpEdit2.Name = "SearchLookUpEdit2"
        Me.SearchLookUpEdit2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEdit2.Properties.PopupView = Me.GridView2
        Me.SearchLookUpEdit2.Size = New System.Drawing.Size(367, 40)
        Me.SearchLookUpEdit2.TabIndex = 27
        '
        'GridView2
        '
        Me.GridView2.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.GridView2.Name = "GridView2"
        Me.GridView2.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.GridView2.OptionsView.ShowGroupPanel = False
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(887, 159)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(33, 25)
        Me.LabelControl6.TabIndex = 21
        Me.LabelControl6.Text = "s.d."
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(584, 155)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(75, 25)
        Me.LabelControl5.TabIndex = 20
        Me.LabelControl5.Text = "Tanggal"
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(1053, 77)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(65, 25)
        Me.LabelControl3.TabIndex = 18
        Me.LabelControl3.Text = "Alamat"
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(6, 99)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(135, 25)
        Me.LabelControl2.TabIndex = 17
        Me.LabelControl2.Text = "Tanggal Bayar"
        '
        'LabelControl1
        '
        Me.LabelControl1.Location = New System.Drawing.Point(6, 51)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(154, 25)
        Me.LabelControl1.TabIndex = 16
        Me.LabelControl1.Text = "No. Pembayaran"
        '
        'LabelControl14
        '
        Me.LabelControl14.Location = New System.Drawing.Point(1303, 159)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(76, 25)
        Me.LabelControl14.TabIndex = 24
        Me.LabelControl14.Text = "Nominal"
        '
        'TextEditDistribusi
        '
        Me.TextEditDistribusi.EditValue = "0"
        Me.TextEditDistribusi.Location = New System.Drawing.Point(1388, 151)
        Me.TextEditDistribusi.Name = "TextEditDistribusi"
        Me.TextEditDistribusi.Properties.Appearance.Options.UseTextOptions = True
        Me.TextEditDistribusi.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.TextEditDistribusi.Size = New System.Drawing.Size(180, 40)
        Me.TextEditDistribusi.TabIndex = 25
        '
        'SimpleButtonDistribusi
        '
        Me.SimpleButtonDistribusi.Location = New System.Drawing.Point(1574, 148)
        Me.SimpleButtonDistribusi.Name = "SimpleButtonDistribusi"
        Me.SimpleButtonDistribusi.Size = New System.Drawing.Size(111, 46)
        Me.SimpleButtonDistribusi.TabIndex = 26
        Me.SimpleButtonDistribusi.Text = "Distribusi"
        '
        'SimpleButton1
        '
        Me.SimpleButton1.ImageOptions.Image = CType(resources.GetObject("SimpleButton1.ImageOptions.Image"), System.Drawing.Image)
        Me.SimpleButton1.Location = New System.Drawing.Point(1147, 148)
        Me.SimpleButton1.Name = "SimpleButton1"
        Me.SimpleButton1.Size = New System.Drawing.Size(150, 46)
        Me.SimpleButton1.TabIndex = 15
        Me.SimpleButton1.Text = "Filter"
        '
        'DTSDTanggal
        '
        Me.DTSDTanggal.EditValue = Nothing
        Me.DTSDTanggal.Location = New System.Drawing.Point(934, 151)
        Me.DTSDTanggal.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.DTSDTanggal.Name = "DTSDTanggal"
        Me.DTSDTanggal.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DTSDTanggal.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DTSDTanggal.Properties.DisplayFormat.FormatString = "dd-MMM-yyyy"
        Me.DTSDTanggal.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DTSDTanggal.Properties.EditFormat.FormatString = "dd-MMM-yyyy"
        Me.DTSDTanggal.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DTSDTanggal.Size = New System.Drawing.Size(206, 40)
        Me.DTSDTanggal.TabIndex = 14
        '
        'DTDRTanggal
        '
        Me.DTDRTanggal.EditValue = Nothing
        Me.DTDRTanggal.Location = New System.Drawing.Point(666, 152)
        Me.DTDRTanggal.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.DTDRTanggal.Name = "DTDRTanggal"
        Me.DTDRTanggal.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DTDRTanggal.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DTDRTanggal.Properties.DisplayFormat.FormatString = "dd-MMM-yyyy"
        Me.DTDRTanggal.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DTDRTanggal.Properties.EditFormat.FormatString = "dd-MMM-yyyy"
        Me.DTDRTanggal.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DTDRTanggal.Size = New System.Drawing.Size(206, 40)
        Me.DTDRTanggal.TabIndex = 13
        '
        'SearchLookUpEdit1
        '
        Me.SearchLookUpEdit1.Location = New System.Drawing.Point(666, 98)
        Me.SearchLookUpEdit1.Name = "SearchLookUpEdit1"
        Me.SearchLookUpEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.SearchLookUpEdit1.Properties.PopupView = Me.SearchLookUpEdit1View
        Me.SearchLookUpEdit1.Size = New System.Drawing.Size(367, 40)
        Me.SearchLookUpEdit1.TabIndex = 12
        '
        'SearchLookUpEdit1View
        '
        Me.SearchLookUpEdit1View.FocusRectStyle = DevExpress.XtraGrid.Views.Grid.DrawFocusRectStyle.RowFocus
        Me.SearchLookUpEdit1View.Name = "SearchLookUpEdit1View"
        Me.SearchLookUpEdit1View.OptionsSelection.EnableAppearanceFocusedCell = False
        Me.SearchLookUpEdit1View.OptionsView.ShowGroupPanel = False
        '
        'CheckEdit1
        '
        Me.CheckEdit1.Location = New System.Drawing.Point(185, 141)
        Me.CheckEdit1.Name = "CheckEdit1"
        Me.CheckEdit1.Properties.Caption = "Dengan BG"
        Me.CheckEdit1.Size = New System.Drawing.Size(150, 40)
        Me.CheckEdit1.TabIndex = 11
        '
        'DTBayar
        '
        Me.DTBayar.EditValue = Nothing
        Me.DTBayar.Location = New System.Drawing.Point(185, 92)
        Me.DTBayar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.DTBayar.Name = "DTBayar"
        Me.DTBayar.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DTBayar.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DTBayar.Properties.DisplayFormat.FormatString = "dd-MMM-yyyy"
        Me.DTBayar.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DTBayar.Properties.EditFormat.FormatString = "dd-MMM-yyyy"
        Me.DTBayar.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DTBayar.Size = New System.Drawing.Size(288, 40)
        Me.DTBayar.TabIndex = 10
        '
        'TextEdit1
        '
        Me.TextEdit1.Location = New System.Drawing.Point(185, 44)
        Me.TextEdit1.Name = "TextEdit1"
        Me.TextEdit1.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TextEdit1.Properties.Appearance.Options.UseBackColor = True
        Me.TextEdit1.Size = New System.Drawing.Size(288, 40)
        Me.TextEdit1.TabIndex = 0
        '
        'PanelControl1
        '
        Me.PanelControl1.Controls.Add(Me.LabelControl13)
        Me.PanelControl1.Controls.Add(Me.LabelControl12)
        Me.PanelControl1.Controls.Add(Me.LabelControl11)
        Me.PanelControl1.Controls.Add(Me.LabelControl10)
        Me.PanelControl1.Controls.Add(Me.LabelControl9)
        Me.PanelControl1.Controls.Add(Me.LabelControl8)
        Me.PanelControl1.Controls.Add(Me.LabelControl7)
        Me.PanelControl1.Controls.Add(Me.MemoEdit1)
        Me.PanelControl1.Controls.Add(Me.SimpleButton4)
        Me.PanelControl1.Controls.Add(Me.SimpleButton3)
        Me.PanelControl1.Controls.Add(Me.SimpleButton2)
        Me.PanelControl1.Controls.Add(Me.SimpleButton5)
        Me.PanelControl1.Controls.Add(Me.LookUpEdit2)
        Me.PanelControl1.Controls.Add(Me.LookUpEdit1)
        Me.PanelControl1.Controls.Add(Me.TextEdit5)
        Me.PanelControl1.Controls.Add(Me.TextEdit4)
        Me.PanelControl1.Controls.Add(Me.TextEdit3)
        Me.PanelControl1.Controls.Add(Me.TextEdit2)
        Me.PanelControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelControl1.Location = New System.Drawing.Point(0, 583)
        Me.PanelControl1.Name = "PanelControl1"
        Me.PanelControl1.Size = New System.Drawing.Size(1696, 267)
        Me.PanelControl1.TabIndex = 1
        '
        'LabelControl13
        '
        Me.LabelControl13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl13.Location = New System.Drawing.Point(1159, 105)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(142, 25)
        Me.LabelControl13.TabIndex = 27
        Me.LabelControl13.Text = "Akun Potongan"
        '
        'LabelControl12
        '
        Me.LabelControl12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl12.Location = New System.Drawing.Point(1159, 59)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(104, 25)
        Me.LabelControl12.TabIndex = 26
        Me.LabelControl12.Text = "Akun Biaya"
        '
        'LabelControl11
        '
        Me.LabelControl11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl11.Location = New System.Drawing.Point(765, 149)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(46, 25)
        Me.LabelControl11.TabIndex = 25
        Me.LabelControl11.Text = "Total"
        '
        'LabelControl10
        '
        Me.LabelControl10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl10.Location = New System.Drawing.Point(765, 105)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(88, 25)
        Me.LabelControl10.TabIndex = 24
        Me.LabelControl10.Text = "Potongan"
        '
        'LabelControl9
        '
        Me.LabelControl9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl9.Location = New System.Drawing.Point(765, 59)
        Me.LabelControl9.Name = "LabelControl9"
        Me.LabelControl9.Size = New System.Drawing.Size(50, 25)
        Me.LabelControl9.TabIndex = 23
        Me.LabelControl9.Text = "Biaya"
        '
        'LabelControl8
        '
        Me.LabelControl8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl8.Location = New System.Drawing.Point(765, 13)
        Me.LabelControl8.Name = "LabelControl8"
        Me.LabelControl8.Size = New System.Drawing.Size(77, 25)
        Me.LabelControl8.TabIndex = 22
        Me.LabelControl8.Text = "Subtotal"
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(22, 25)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(107, 25)
        Me.LabelControl7.TabIndex = 21
        Me.LabelControl7.Text = "Keterangan"
        '
        'MemoEdit1
        '
        Me.MemoEdit1.Location = New System.Drawing.Point(22, 56)
        Me.MemoEdit1.Name = "MemoEdit1"
        Me.MemoEdit1.Size = New System.Drawing.Size(680, 127)
        Me.MemoEdit1.TabIndex = 10
        '
        'SimpleButton4
        '
        Me.SimpleButton4.ImageOptions.SvgImage = My.Resources.Resources.clearheaderandfooter1
        Me.SimpleButton4.Location = New System.Drawing.Point(629, 198)
        Me.SimpleButton4.Name = "SimpleButton4"
        Me.SimpleButton4.Size = New System.Drawing.Size(197, 57)
        Me.SimpleButton4.TabIndex = 9
        Me.SimpleButton4.Text = "KELUAR"
        '
        'SimpleButton3
        '
        Me.SimpleButton3.ImageOptions.SvgImage = My.Resources.Resources.print
        Me.SimpleButton3.Location = New System.Drawing.Point(428, 198)
        Me.SimpleButton3.Name = "SimpleButton3"
        Me.SimpleButton3.Size = New System.Drawing.Size(197, 57)
        Me.SimpleButton3.TabIndex = 8
        Me.SimpleButton3.Text = "CETAK"
        '
        'SimpleButton2
        '
        Me.SimpleButton2.ImageOptions.SvgImage = My.Resources.Resources.trackingchanges_accept
        Me.SimpleButton2.Location = New System.Drawing.Point(225, 198)
        Me.SimpleButton2.Name = "SimpleButton2"
        Me.SimpleButton2.Size = New System.Drawing.Size(197, 57)
        Me.SimpleButton2.TabIndex = 7
        Me.SimpleButton2.Text = "Cek Jurnal"
        '
        'SimpleButton5
        '
        Me.SimpleButton5.ImageOptions.SvgImage = My.Resources.Resources.save5
        Me.SimpleButton5.Location = New System.Drawing.Point(22, 198)
        Me.SimpleButton5.Name = "SimpleButton5"
        Me.SimpleButton5.Size = New System.Drawing.Size(197, 57)
        Me.SimpleButton5.TabIndex = 6
        Me.SimpleButton5.Text = "SIMPAN"
        '
        'LookUpEdit2
        '
        Me.LookUpEdit2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LookUpEdit2.Location = New System.Drawing.Point(1314, 98)
        Me.LookUpEdit2.Name = "LookUpEdit2"
        Me.LookUpEdit2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEdit2.Size = New System.Drawing.Size(353, 40)
        Me.LookUpEdit2.TabIndex = 5
        '
        'LookUpEdit1
        '
        Me.LookUpEdit1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LookUpEdit1.Location = New System.Drawing.Point(1314, 52)
        Me.LookUpEdit1.Name = "LookUpEdit1"
        Me.LookUpEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEdit1.Size = New System.Drawing.Size(353, 40)
        Me.LookUpEdit1.TabIndex = 4
        '
        'TextEdit5
        '
        Me.TextEdit5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEdit5.EditValue = "0"
        Me.TextEdit5.Location = New System.Drawing.Point(892, 143)
        Me.TextEdit5.Name = "TextEdit5"
        Me.TextEdit5.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextEdit5.Properties.Appearance.Options.UseBackColor = True
        Me.TextEdit5.Properties.Appearance.Options.UseTextOptions = True
        Me.TextEdit5.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.TextEdit5.Size = New System.Drawing.Size(261, 40)
        Me.TextEdit5.TabIndex = 3
        '
        'TextEdit4
        '
        Me.TextEdit4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEdit4.EditValue = "0"
        Me.TextEdit4.Location = New System.Drawing.Point(892, 98)
        Me.TextEdit4.Name = "TextEdit4"
        Me.TextEdit4.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextEdit4.Properties.Appearance.Options.UseBackColor = True
        Me.TextEdit4.Properties.Appearance.Options.UseTextOptions = True
        Me.TextEdit4.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.TextEdit4.Size = New System.Drawing.Size(261, 40)
        Me.TextEdit4.TabIndex = 2
        '
        'TextEdit3
        '
        Me.TextEdit3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEdit3.EditValue = "0"
        Me.TextEdit3.Location = New System.Drawing.Point(892, 52)
        Me.TextEdit3.Name = "TextEdit3"
        Me.TextEdit3.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextEdit3.Properties.Appearance.Options.UseBackColor = True
        Me.TextEdit3.Properties.Appearance.Options.UseTextOptions = True
        Me.TextEdit3.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.TextEdit3.Size = New System.Drawing.Size(261, 40)
        Me.TextEdit3.TabIndex = 1
        '
        'TextEdit2
        '
        Me.TextEdit2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextEdit2.EditValue = "0"
        Me.TextEdit2.Location = New System.Drawing.Point(892, 6)
        Me.TextEdit2.Name = "TextEdit2"
        Me.TextEdit2.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextEdit2.Properties.Appearance.Options.UseBackColor = True
        Me.TextEdit2.Properties.Appearance.Options.UseTextOptions = True
        Me.TextEdit2.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.TextEdit2.Size = New System.Drawing.Size(261, 40)
        Me.TextEdit2.TabIndex = 0
        '
        'PEMBAYARANHUTANG
        '
        Me.PEMBAYARANHUTANG.DataSetName = "PEMBAYARANHUTANG"
        Me.PEMBAYARANHUTANG.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'PHDETAILBindingSource
        '
        Me.PHDETAILBindingSource.DataMember = "PHDETAIL"
        Me.PHDETAILBindingSource.DataSource = Me.PEMBAYARANHUTANG
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Location = New System.Drawing.Point(0, 206)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemButtonEdit1})
        Me.GridControl1.Size = New System.Drawing.Size(1696, 377)
        Me.GridControl1.TabIndex = 4
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.colKode, Me.colTanggalFaktur, Me.colPelanggan, Me.colTotalBayar, Me.colBayar, Me.colNominalBayar, Me.colKodeAkun, Me.colKodeAkunBayar, Me.colStatus, Me.CLHapus})
        Me.GridView1.DetailHeight = 461
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridView1.OptionsEditForm.PopupEditFormWidth = 1067
        Me.GridView1.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'colKode
        '
        Me.colKode.AppearanceHeader.Options.UseTextOptions = True
        Me.colKode.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colKode.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colKode.Caption = "Kode"
        Me.colKode.FieldName = "Kode"
        Me.colKode.MinWidth = 40
        Me.colKode.Name = "colKode"
        Me.colKode.Visible = True
        Me.colKode.VisibleIndex = 0
        Me.colKode.Width = 268
        '
        'colTanggalFaktur
        '
        Me.colTanggalFaktur.AppearanceHeader.Options.UseTextOptions = True
        Me.colTanggalFaktur.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colTanggalFaktur.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colTanggalFaktur.Caption = "TanggalFaktur"
        Me.colTanggalFaktur.FieldName = "TanggalFaktur"
        Me.colTanggalFaktur.MinWidth = 40
        Me.colTanggalFaktur.Name = "colTanggalFaktur"
        Me.colTanggalFaktur.OptionsColumn.AllowEdit = False
        Me.colTanggalFaktur.Visible = True
        Me.colTanggalFaktur.VisibleIndex = 1
        Me.colTanggalFaktur.Width = 168
        '
        'colPelanggan
        '
        Me.colPelanggan.AppearanceHeader.Options.UseTextOptions = True
        Me.colPelanggan.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colPelanggan.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colPelanggan.Caption = "Pelanggan"
        Me.colPelanggan.FieldName = "Pelanggan"
        Me.colPelanggan.MinWidth = 40
        Me.colPelanggan.Name = "colPelanggan"
        Me.colPelanggan.OptionsColumn.AllowEdit = False
        Me.colPelanggan.Visible = True
        Me.colPelanggan.VisibleIndex = 2
        Me.colPelanggan.Width = 483
        '
        'colTotalBayar
        '
        Me.colTotalBayar.AppearanceHeader.Options.UseTextOptions = True
        Me.colTotalBayar.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colTotalBayar.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colTotalBayar.Caption = "TotalBayar"
        Me.colTotalBayar.DisplayFormat.FormatString = "N0"
        Me.colTotalBayar.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colTotalBayar.FieldName = "TotalBayar"
        Me.colTotalBayar.MinWidth = 40
        Me.colTotalBayar.Name = "colTotalBayar"
        Me.colTotalBayar.OptionsColumn.AllowEdit = False
        Me.colTotalBayar.Visible = True
        Me.colTotalBayar.VisibleIndex = 3
        Me.colTotalBayar.Width = 120
        '
        'colBayar
        '
        Me.colBayar.AppearanceHeader.Options.UseTextOptions = True
        Me.colBayar.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colBayar.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colBayar.Caption = "Bayar"
        Me.colBayar.DisplayFormat.FormatString = "N0"
        Me.colBayar.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colBayar.FieldName = "Bayar"
        Me.colBayar.MinWidth = 40
        Me.colBayar.Name = "colBayar"
        Me.colBayar.OptionsColumn.AllowEdit = False
        Me.colBayar.Visible = True
        Me.colBayar.VisibleIndex = 4
        Me.colBayar.Width = 120
        '
        'colNominalBayar
        '
        Me.colNominalBayar.AppearanceCell.ForeColor = System.Drawing.Color.Blue
        Me.colNominalBayar.AppearanceCell.Options.UseForeColor = True
        Me.colNominalBayar.AppearanceHeader.ForeColor = System.Drawing.Color.Blue
        Me.colNominalBayar.AppearanceHeader.Options.UseForeColor = True
        Me.colNominalBayar.AppearanceHeader.Options.UseTextOptions = True
        Me.colNominalBayar.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colNominalBayar.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colNominalBayar.Caption = "NominalBayar"
        Me.colNominalBayar.DisplayFormat.FormatString = "N0"
        Me.colNominalBayar.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.colNominalBayar.FieldName = "NominalBayar"
        Me.colNominalBayar.MinWidth = 40
        Me.colNominalBayar.Name = "colNominalBayar"
        Me.colNominalBayar.Visible = True
        Me.colNominalBayar.VisibleIndex = 5
        Me.colNominalBayar.Width = 120
        '
        'colKodeAkun
        '
        Me.colKodeAkun.AppearanceHeader.Options.UseTextOptions = True
        Me.colKodeAkun.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colKodeAkun.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colKodeAkun.Caption = "KodeAkun"
        Me.colKodeAkun.FieldName = "KodeAkun"
        Me.colKodeAkun.MinWidth = 40
        Me.colKodeAkun.Name = "colKodeAkun"
        Me.colKodeAkun.OptionsColumn.AllowEdit = False
        Me.colKodeAkun.Visible = True
        Me.colKodeAkun.VisibleIndex = 6
        Me.colKodeAkun.Width = 161
        '
        'colKodeAkunBayar
        '
        Me.colKodeAkunBayar.AppearanceHeader.Options.UseTextOptions = True
        Me.colKodeAkunBayar.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colKodeAkunBayar.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colKodeAkunBayar.Caption = "KodeAkunBayar"
        Me.colKodeAkunBayar.FieldName = "KodeAkunBayar"
        Me.colKodeAkunBayar.MinWidth = 40
        Me.colKodeAkunBayar.Name = "colKodeAkunBayar"
        Me.colKodeAkunBayar.Visible = True
        Me.colKodeAkunBayar.VisibleIndex = 7
        Me.colKodeAkunBayar.Width = 172
        '
        'colStatus
        '
        Me.colStatus.AppearanceHeader.Options.UseTextOptions = True
        Me.colStatus.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.colStatus.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.colStatus.Caption = "Status"
        Me.colStatus.FieldName = "Status"
        Me.colStatus.MinWidth = 40
        Me.colStatus.Name = "colStatus"
        Me.colStatus.OptionsColumn.AllowEdit = False
        Me.colStatus.Visible = True
        Me.colStatus.VisibleIndex = 8
        Me.colStatus.Width = 96
        '
        'CLHapus
        '
        Me.CLHapus.AppearanceHeader.Options.UseTextOptions = True
        Me.CLHapus.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CLHapus.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.CLHapus.Caption = "Hapus"
        Me.CLHapus.ColumnEdit = Me.RepositoryItemButtonEdit1
        Me.CLHapus.MinWidth = 40
        Me.CLHapus.Name = "CLHapus"
        Me.CLHapus.Visible = True
        Me.CLHapus.VisibleIndex = 9
        Me.CLHapus.Width = 70
        '
        'RepositoryItemButtonEdit1
        '
        Me.RepositoryItemButtonEdit1.AutoHeight = False
        Me.RepositoryItemButtonEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.RepositoryItemButtonEdit1.Name = "RepositoryItemButtonEdit1"
        Me.RepositoryItemButtonEdit1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.HideTextEditor
        '
        'FPembayaranPiutangEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1696, 850)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.PanelControl1)
        Me.Controls.Add(Me.GroupControl1)
        Me.Name = "FPembayaranPiutangEdit"
        Me.Text = "Pembayaran Piutang Edit"
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        CType(Me.CheckEdit3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEditDistribusi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTSDTanggal.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTSDTanggal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTDRTanggal.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTDRTanggal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchLookUpEdit1View, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTBayar.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DTBayar.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelControl1.ResumeLayout(False)
        Me.PanelControl1.PerformLayout()
        CType(Me.MemoEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit5.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit4.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit3.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PEMBAYARANHUTANG, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PHDETAILBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemButtonEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
