<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FDEBITNOTEEDIT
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
        Me.GroupHeader = New DevExpress.XtraEditors.GroupControl()
        Me.txtKeterangan = New DevExpress.XtraEditors.MemoEdit()
        Me.LabelControl7 = New DevExpress.XtraEditors.LabelControl()
        Me.dtTanggalDebitNote = New System.Windows.Forms.DateTimePicker()
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl()
        Me.dtTanggalFaktur = New System.Windows.Forms.DateTimePicker()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.txtSupplier = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl()
        Me.lookupFakturPembelian = New DevExpress.XtraEditors.LookUpEdit()
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl()
        Me.txtKodeDebitNote = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl()
        Me.PanelSummary = New DevExpress.XtraEditors.PanelControl()
        Me.btnKeluar = New DevExpress.XtraEditors.SimpleButton()
        Me.btnSimpanEksekusi = New DevExpress.XtraEditors.SimpleButton()
        Me.btnPreviewDampak = New DevExpress.XtraEditors.SimpleButton()
        Me.lblJumlahBarang = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl17 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDampakHutang = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl16 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDampakPpn = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl15 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDampakHpp = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl14 = New DevExpress.XtraEditors.LabelControl()
        Me.txtDampakPersediaan = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl13 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTotalBaru = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl12 = New DevExpress.XtraEditors.LabelControl()
        Me.txtTotalLama = New DevExpress.XtraEditors.TextEdit()
        Me.LabelControl11 = New DevExpress.XtraEditors.LabelControl()
        Me.LabelControl10 = New DevExpress.XtraEditors.LabelControl()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.CLBarcode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLNamaBarang = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLKodeLokasi = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLSatuan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLQtyLama = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLQtyBaru = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLSelisihQty = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLHargaLama = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLHargaBaru = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLSelisihHarga = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLTotalLama = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLTotalBaru = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLDampakNilai = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLStatusPerubahan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLHapus = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryHapus = New DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit()
        Me.CLKodeBarang = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLKonversi = New DevExpress.XtraGrid.Columns.GridColumn()
        CType(Me.GroupHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupHeader.SuspendLayout()
        CType(Me.txtKeterangan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtSupplier.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lookupFakturPembelian.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtKodeDebitNote.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelSummary, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSummary.SuspendLayout()
        CType(Me.txtDampakHutang.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDampakPpn.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDampakHpp.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtDampakPersediaan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalBaru.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtTotalLama.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryHapus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupHeader
        '
        Me.GroupHeader.Controls.Add(Me.txtKeterangan)
        Me.GroupHeader.Controls.Add(Me.LabelControl7)
        Me.GroupHeader.Controls.Add(Me.dtTanggalDebitNote)
        Me.GroupHeader.Controls.Add(Me.LabelControl6)
        Me.GroupHeader.Controls.Add(Me.dtTanggalFaktur)
        Me.GroupHeader.Controls.Add(Me.LabelControl5)
        Me.GroupHeader.Controls.Add(Me.txtSupplier)
        Me.GroupHeader.Controls.Add(Me.LabelControl4)
        Me.GroupHeader.Controls.Add(Me.lookupFakturPembelian)
        Me.GroupHeader.Controls.Add(Me.LabelControl3)
        Me.GroupHeader.Controls.Add(Me.txtKodeDebitNote)
        Me.GroupHeader.Controls.Add(Me.LabelControl2)
        Me.GroupHeader.Controls.Add(Me.LabelControl1)
        Me.GroupHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupHeader.Location = New System.Drawing.Point(0, 0)
        Me.GroupHeader.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GroupHeader.Name = "GroupHeader"
        Me.GroupHeader.Size = New System.Drawing.Size(2226, 288)
        Me.GroupHeader.TabIndex = 0
        Me.GroupHeader.Text = "Informasi Debit Note"
        '
        'txtKeterangan
        '
        Me.txtKeterangan.Location = New System.Drawing.Point(1496, 105)
        Me.txtKeterangan.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtKeterangan.Name = "txtKeterangan"
        Me.txtKeterangan.Properties.NullValuePrompt = "Tuliskan alasan koreksi pembelian..."
        Me.txtKeterangan.Size = New System.Drawing.Size(694, 144)
        Me.txtKeterangan.TabIndex = 5
        '
        'LabelControl7
        '
        Me.LabelControl7.Location = New System.Drawing.Point(1496, 70)
        Me.LabelControl7.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LabelControl7.Name = "LabelControl7"
        Me.LabelControl7.Size = New System.Drawing.Size(111, 25)
        Me.LabelControl7.TabIndex = 12
        Me.LabelControl7.Text = "Keterangan"
        '
        'dtTanggalDebitNote
        '
        Me.dtTanggalDebitNote.CustomFormat = "dd MMMM yyyy"
        Me.dtTanggalDebitNote.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtTanggalDebitNote.Location = New System.Drawing.Point(1100, 197)
        Me.dtTanggalDebitNote.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dtTanggalDebitNote.Name = "dtTanggalDebitNote"
        Me.dtTanggalDebitNote.Size = New System.Drawing.Size(349, 31)
        Me.dtTanggalDebitNote.TabIndex = 4
        '
        'LabelControl6
        '
        Me.LabelControl6.Location = New System.Drawing.Point(1100, 162)
        Me.LabelControl6.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LabelControl6.Name = "LabelControl6"
        Me.LabelControl6.Size = New System.Drawing.Size(185, 25)
        Me.LabelControl6.TabIndex = 10
        Me.LabelControl6.Text = "Tanggal Debit Note"
        '
        'dtTanggalFaktur
        '
        Me.dtTanggalFaktur.CustomFormat = "dd MMMM yyyy"
        Me.dtTanggalFaktur.Enabled = False
        Me.dtTanggalFaktur.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtTanggalFaktur.Location = New System.Drawing.Point(1100, 105)
        Me.dtTanggalFaktur.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.dtTanggalFaktur.Name = "dtTanggalFaktur"
        Me.dtTanggalFaktur.Size = New System.Drawing.Size(349, 31)
        Me.dtTanggalFaktur.TabIndex = 3
        '
        'LabelControl5
        '
        Me.LabelControl5.Location = New System.Drawing.Point(1100, 70)
        Me.LabelControl5.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(145, 25)
        Me.LabelControl5.TabIndex = 8
        Me.LabelControl5.Text = "Tanggal Faktur"
        '
        'txtSupplier
        '
        Me.txtSupplier.Location = New System.Drawing.Point(579, 197)
        Me.txtSupplier.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtSupplier.Name = "txtSupplier"
        Me.txtSupplier.Properties.ReadOnly = True
        Me.txtSupplier.Size = New System.Drawing.Size(476, 40)
        Me.txtSupplier.TabIndex = 2
        '
        'LabelControl4
        '
        Me.LabelControl4.Location = New System.Drawing.Point(579, 162)
        Me.LabelControl4.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LabelControl4.Name = "LabelControl4"
        Me.LabelControl4.Size = New System.Drawing.Size(79, 25)
        Me.LabelControl4.TabIndex = 6
        Me.LabelControl4.Text = "Supplier"
        '
        'lookupFakturPembelian
        '
        Me.lookupFakturPembelian.Location = New System.Drawing.Point(579, 105)
        Me.lookupFakturPembelian.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lookupFakturPembelian.Name = "lookupFakturPembelian"
        Me.lookupFakturPembelian.Properties.BestFitMode = DevExpress.XtraEditors.Controls.BestFitMode.BestFitResizePopup
        Me.lookupFakturPembelian.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.lookupFakturPembelian.Properties.NullText = "Pilih faktur pembelian..."
        Me.lookupFakturPembelian.Properties.PopupFilterMode = DevExpress.XtraEditors.PopupFilterMode.StartsWith
        Me.lookupFakturPembelian.Properties.ShowFooter = False
        Me.lookupFakturPembelian.Properties.ShowHeader = False
        Me.lookupFakturPembelian.Size = New System.Drawing.Size(476, 40)
        Me.lookupFakturPembelian.TabIndex = 1
        '
        'LabelControl3
        '
        Me.LabelControl3.Location = New System.Drawing.Point(579, 70)
        Me.LabelControl3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LabelControl3.Name = "LabelControl3"
        Me.LabelControl3.Size = New System.Drawing.Size(168, 25)
        Me.LabelControl3.TabIndex = 4
        Me.LabelControl3.Text = "Faktur Pembelian"
        '
        'txtKodeDebitNote
        '
        Me.txtKodeDebitNote.Location = New System.Drawing.Point(36, 197)
        Me.txtKodeDebitNote.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtKodeDebitNote.Name = "txtKodeDebitNote"
        Me.txtKodeDebitNote.Properties.ReadOnly = True
        Me.txtKodeDebitNote.Size = New System.Drawing.Size(498, 40)
        Me.txtKodeDebitNote.TabIndex = 0
        '
        'LabelControl2
        '
        Me.LabelControl2.Location = New System.Drawing.Point(36, 162)
        Me.LabelControl2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LabelControl2.Name = "LabelControl2"
        Me.LabelControl2.Size = New System.Drawing.Size(170, 25)
        Me.LabelControl2.TabIndex = 2
        Me.LabelControl2.Text = "Nomor Debit Note"
        '
        'LabelControl1
        '
        Me.LabelControl1.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl1.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.LabelControl1.Appearance.Options.UseFont = True
        Me.LabelControl1.Appearance.Options.UseForeColor = True
        Me.LabelControl1.Location = New System.Drawing.Point(36, 70)
        Me.LabelControl1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LabelControl1.Name = "LabelControl1"
        Me.LabelControl1.Size = New System.Drawing.Size(476, 45)
        Me.LabelControl1.TabIndex = 0
        Me.LabelControl1.Text = "Koreksi Faktur Pembelian"
        '
        'PanelSummary
        '
        Me.PanelSummary.Controls.Add(Me.btnKeluar)
        Me.PanelSummary.Controls.Add(Me.btnSimpanEksekusi)
        Me.PanelSummary.Controls.Add(Me.btnPreviewDampak)
        Me.PanelSummary.Controls.Add(Me.lblJumlahBarang)
        Me.PanelSummary.Controls.Add(Me.LabelControl17)
        Me.PanelSummary.Controls.Add(Me.txtDampakHutang)
        Me.PanelSummary.Controls.Add(Me.LabelControl16)
        Me.PanelSummary.Controls.Add(Me.txtDampakPpn)
        Me.PanelSummary.Controls.Add(Me.LabelControl15)
        Me.PanelSummary.Controls.Add(Me.txtDampakHpp)
        Me.PanelSummary.Controls.Add(Me.LabelControl14)
        Me.PanelSummary.Controls.Add(Me.txtDampakPersediaan)
        Me.PanelSummary.Controls.Add(Me.LabelControl13)
        Me.PanelSummary.Controls.Add(Me.txtTotalBaru)
        Me.PanelSummary.Controls.Add(Me.LabelControl12)
        Me.PanelSummary.Controls.Add(Me.txtTotalLama)
        Me.PanelSummary.Controls.Add(Me.LabelControl11)
        Me.PanelSummary.Controls.Add(Me.LabelControl10)
        Me.PanelSummary.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelSummary.Location = New System.Drawing.Point(0, 1078)
        Me.PanelSummary.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PanelSummary.Name = "PanelSummary"
        Me.PanelSummary.Size = New System.Drawing.Size(2226, 267)
        Me.PanelSummary.TabIndex = 2
        '
        'btnKeluar
        '
        Me.btnKeluar.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnKeluar.Appearance.Options.UseFont = True
        Me.btnKeluar.Location = New System.Drawing.Point(1983, 172)
        Me.btnKeluar.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnKeluar.Name = "btnKeluar"
        Me.btnKeluar.Size = New System.Drawing.Size(207, 66)
        Me.btnKeluar.TabIndex = 3
        Me.btnKeluar.Text = "Keluar"
        '
        'btnSimpanEksekusi
        '
        Me.btnSimpanEksekusi.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnSimpanEksekusi.Appearance.Options.UseFont = True
        Me.btnSimpanEksekusi.Enabled = False
        Me.btnSimpanEksekusi.Location = New System.Drawing.Point(1707, 172)
        Me.btnSimpanEksekusi.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnSimpanEksekusi.Name = "btnSimpanEksekusi"
        Me.btnSimpanEksekusi.Size = New System.Drawing.Size(255, 66)
        Me.btnSimpanEksekusi.TabIndex = 2
        Me.btnSimpanEksekusi.Text = "Simpan && Eksekusi"
        '
        'btnPreviewDampak
        '
        Me.btnPreviewDampak.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnPreviewDampak.Appearance.Options.UseFont = True
        Me.btnPreviewDampak.Location = New System.Drawing.Point(1431, 172)
        Me.btnPreviewDampak.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnPreviewDampak.Name = "btnPreviewDampak"
        Me.btnPreviewDampak.Size = New System.Drawing.Size(255, 66)
        Me.btnPreviewDampak.TabIndex = 1
        Me.btnPreviewDampak.Text = "Preview Dampak"
        '
        'lblJumlahBarang
        '
        Me.lblJumlahBarang.Appearance.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblJumlahBarang.Appearance.Options.UseFont = True
        Me.lblJumlahBarang.Location = New System.Drawing.Point(237, 197)
        Me.lblJumlahBarang.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.lblJumlahBarang.Name = "lblJumlahBarang"
        Me.lblJumlahBarang.Size = New System.Drawing.Size(17, 33)
        Me.lblJumlahBarang.TabIndex = 17
        Me.lblJumlahBarang.Text = "0"
        '
        'LabelControl17
        '
        Me.LabelControl17.Location = New System.Drawing.Point(36, 200)
        Me.LabelControl17.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LabelControl17.Name = "LabelControl17"
        Me.LabelControl17.Size = New System.Drawing.Size(195, 25)
        Me.LabelControl17.TabIndex = 16
        Me.LabelControl17.Text = "Barang Terdampak :"
        '
        'txtDampakHutang
        '
        Me.txtDampakHutang.Location = New System.Drawing.Point(1815, 95)
        Me.txtDampakHutang.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtDampakHutang.Name = "txtDampakHutang"
        Me.txtDampakHutang.Properties.Appearance.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.txtDampakHutang.Properties.Appearance.Options.UseFont = True
        Me.txtDampakHutang.Properties.Appearance.Options.UseTextOptions = True
        Me.txtDampakHutang.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtDampakHutang.Properties.DisplayFormat.FormatString = "n2"
        Me.txtDampakHutang.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtDampakHutang.Properties.ReadOnly = True
        Me.txtDampakHutang.Size = New System.Drawing.Size(375, 50)
        Me.txtDampakHutang.TabIndex = 15
        '
        'LabelControl16
        '
        Me.LabelControl16.Location = New System.Drawing.Point(1815, 61)
        Me.LabelControl16.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LabelControl16.Name = "LabelControl16"
        Me.LabelControl16.Size = New System.Drawing.Size(154, 25)
        Me.LabelControl16.TabIndex = 14
        Me.LabelControl16.Text = "Dampak Hutang"
        '
        'txtDampakPpn
        '
        Me.txtDampakPpn.Location = New System.Drawing.Point(1431, 95)
        Me.txtDampakPpn.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtDampakPpn.Name = "txtDampakPpn"
        Me.txtDampakPpn.Properties.Appearance.Options.UseTextOptions = True
        Me.txtDampakPpn.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtDampakPpn.Properties.DisplayFormat.FormatString = "n2"
        Me.txtDampakPpn.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtDampakPpn.Properties.ReadOnly = True
        Me.txtDampakPpn.Size = New System.Drawing.Size(345, 40)
        Me.txtDampakPpn.TabIndex = 13
        '
        'LabelControl15
        '
        Me.LabelControl15.Location = New System.Drawing.Point(1431, 61)
        Me.LabelControl15.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LabelControl15.Name = "LabelControl15"
        Me.LabelControl15.Size = New System.Drawing.Size(128, 25)
        Me.LabelControl15.TabIndex = 12
        Me.LabelControl15.Text = "Dampak PPN"
        '
        'txtDampakHpp
        '
        Me.txtDampakHpp.Location = New System.Drawing.Point(1047, 95)
        Me.txtDampakHpp.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtDampakHpp.Name = "txtDampakHpp"
        Me.txtDampakHpp.Properties.Appearance.Options.UseTextOptions = True
        Me.txtDampakHpp.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtDampakHpp.Properties.DisplayFormat.FormatString = "n2"
        Me.txtDampakHpp.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtDampakHpp.Properties.ReadOnly = True
        Me.txtDampakHpp.Size = New System.Drawing.Size(345, 40)
        Me.txtDampakHpp.TabIndex = 11
        '
        'LabelControl14
        '
        Me.LabelControl14.Location = New System.Drawing.Point(1047, 61)
        Me.LabelControl14.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LabelControl14.Name = "LabelControl14"
        Me.LabelControl14.Size = New System.Drawing.Size(128, 25)
        Me.LabelControl14.TabIndex = 10
        Me.LabelControl14.Text = "Dampak HPP"
        '
        'txtDampakPersediaan
        '
        Me.txtDampakPersediaan.Location = New System.Drawing.Point(663, 95)
        Me.txtDampakPersediaan.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtDampakPersediaan.Name = "txtDampakPersediaan"
        Me.txtDampakPersediaan.Properties.Appearance.Options.UseTextOptions = True
        Me.txtDampakPersediaan.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtDampakPersediaan.Properties.DisplayFormat.FormatString = "n2"
        Me.txtDampakPersediaan.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtDampakPersediaan.Properties.ReadOnly = True
        Me.txtDampakPersediaan.Size = New System.Drawing.Size(345, 40)
        Me.txtDampakPersediaan.TabIndex = 9
        '
        'LabelControl13
        '
        Me.LabelControl13.Location = New System.Drawing.Point(663, 61)
        Me.LabelControl13.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LabelControl13.Name = "LabelControl13"
        Me.LabelControl13.Size = New System.Drawing.Size(194, 25)
        Me.LabelControl13.TabIndex = 8
        Me.LabelControl13.Text = "Dampak Persediaan"
        '
        'txtTotalBaru
        '
        Me.txtTotalBaru.Location = New System.Drawing.Point(315, 95)
        Me.txtTotalBaru.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtTotalBaru.Name = "txtTotalBaru"
        Me.txtTotalBaru.Properties.Appearance.Options.UseTextOptions = True
        Me.txtTotalBaru.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtTotalBaru.Properties.DisplayFormat.FormatString = "n2"
        Me.txtTotalBaru.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtTotalBaru.Properties.ReadOnly = True
        Me.txtTotalBaru.Size = New System.Drawing.Size(309, 40)
        Me.txtTotalBaru.TabIndex = 7
        '
        'LabelControl12
        '
        Me.LabelControl12.Location = New System.Drawing.Point(315, 61)
        Me.LabelControl12.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LabelControl12.Name = "LabelControl12"
        Me.LabelControl12.Size = New System.Drawing.Size(99, 25)
        Me.LabelControl12.TabIndex = 6
        Me.LabelControl12.Text = "Total Baru"
        '
        'txtTotalLama
        '
        Me.txtTotalLama.Location = New System.Drawing.Point(36, 95)
        Me.txtTotalLama.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtTotalLama.Name = "txtTotalLama"
        Me.txtTotalLama.Properties.Appearance.Options.UseTextOptions = True
        Me.txtTotalLama.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtTotalLama.Properties.DisplayFormat.FormatString = "n2"
        Me.txtTotalLama.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.txtTotalLama.Properties.ReadOnly = True
        Me.txtTotalLama.Size = New System.Drawing.Size(240, 40)
        Me.txtTotalLama.TabIndex = 5
        '
        'LabelControl11
        '
        Me.LabelControl11.Location = New System.Drawing.Point(36, 61)
        Me.LabelControl11.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LabelControl11.Name = "LabelControl11"
        Me.LabelControl11.Size = New System.Drawing.Size(107, 25)
        Me.LabelControl11.TabIndex = 4
        Me.LabelControl11.Text = "Total Lama"
        '
        'LabelControl10
        '
        Me.LabelControl10.Appearance.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.LabelControl10.Appearance.Options.UseFont = True
        Me.LabelControl10.Location = New System.Drawing.Point(36, 19)
        Me.LabelControl10.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LabelControl10.Name = "LabelControl10"
        Me.LabelControl10.Size = New System.Drawing.Size(229, 29)
        Me.LabelControl10.TabIndex = 0
        Me.LabelControl10.Text = "Ringkasan Dampak"
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GridControl1.Location = New System.Drawing.Point(0, 288)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryHapus})
        Me.GridControl1.Size = New System.Drawing.Size(2226, 790)
        Me.GridControl1.TabIndex = 1
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.CLBarcode, Me.CLNamaBarang, Me.CLKodeLokasi, Me.CLSatuan, Me.CLQtyLama, Me.CLQtyBaru, Me.CLSelisihQty, Me.CLHargaLama, Me.CLHargaBaru, Me.CLSelisihHarga, Me.CLTotalLama, Me.CLTotalBaru, Me.CLDampakNilai, Me.CLStatusPerubahan, Me.CLHapus, Me.CLKodeBarang, Me.CLKonversi})
        Me.GridView1.DetailHeight = 547
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsBehavior.AllowAddRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridView1.OptionsBehavior.AllowDeleteRows = DevExpress.Utils.DefaultBoolean.[True]
        Me.GridView1.OptionsEditForm.PopupEditFormWidth = 1200
        Me.GridView1.OptionsNavigation.EnterMoveNextColumn = True
        Me.GridView1.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridView1.OptionsView.ShowFooter = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        Me.GridView1.ViewCaption = "Detail Koreksi Barang"
        '
        'CLBarcode
        '
        Me.CLBarcode.Caption = "Barcode"
        Me.CLBarcode.FieldName = "Barcode"
        Me.CLBarcode.MinWidth = 135
        Me.CLBarcode.Name = "CLBarcode"
        Me.CLBarcode.Visible = True
        Me.CLBarcode.VisibleIndex = 0
        Me.CLBarcode.Width = 157
        '
        'CLNamaBarang
        '
        Me.CLNamaBarang.Caption = "Nama Barang"
        Me.CLNamaBarang.FieldName = "NamaBarang"
        Me.CLNamaBarang.MinWidth = 225
        Me.CLNamaBarang.Name = "CLNamaBarang"
        Me.CLNamaBarang.Visible = True
        Me.CLNamaBarang.VisibleIndex = 1
        Me.CLNamaBarang.Width = 285
        '
        'CLKodeLokasi
        '
        Me.CLKodeLokasi.Caption = "Lokasi"
        Me.CLKodeLokasi.FieldName = "KodeLokasi"
        Me.CLKodeLokasi.MinWidth = 30
        Me.CLKodeLokasi.Name = "CLKodeLokasi"
        Me.CLKodeLokasi.Visible = True
        Me.CLKodeLokasi.VisibleIndex = 2
        Me.CLKodeLokasi.Width = 112
        '
        'CLSatuan
        '
        Me.CLSatuan.Caption = "Satuan"
        Me.CLSatuan.FieldName = "Satuan"
        Me.CLSatuan.MinWidth = 30
        Me.CLSatuan.Name = "CLSatuan"
        Me.CLSatuan.Visible = True
        Me.CLSatuan.VisibleIndex = 3
        Me.CLSatuan.Width = 97
        '
        'CLQtyLama
        '
        Me.CLQtyLama.Caption = "Qty Lama"
        Me.CLQtyLama.DisplayFormat.FormatString = "n2"
        Me.CLQtyLama.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.CLQtyLama.FieldName = "QtyLama"
        Me.CLQtyLama.MinWidth = 30
        Me.CLQtyLama.Name = "CLQtyLama"
        Me.CLQtyLama.OptionsColumn.AllowEdit = False
        Me.CLQtyLama.OptionsColumn.ReadOnly = True
        Me.CLQtyLama.Visible = True
        Me.CLQtyLama.VisibleIndex = 4
        Me.CLQtyLama.Width = 105
        '
        'CLQtyBaru
        '
        Me.CLQtyBaru.Caption = "Qty Baru"
        Me.CLQtyBaru.DisplayFormat.FormatString = "n2"
        Me.CLQtyBaru.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.CLQtyBaru.FieldName = "QtyBaru"
        Me.CLQtyBaru.MinWidth = 30
        Me.CLQtyBaru.Name = "CLQtyBaru"
        Me.CLQtyBaru.Visible = True
        Me.CLQtyBaru.VisibleIndex = 5
        Me.CLQtyBaru.Width = 105
        '
        'CLSelisihQty
        '
        Me.CLSelisihQty.Caption = "Selisih Qty"
        Me.CLSelisihQty.DisplayFormat.FormatString = "+0.##;-0.##;0"
        Me.CLSelisihQty.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.CLSelisihQty.FieldName = "SelisihQty"
        Me.CLSelisihQty.MinWidth = 30
        Me.CLSelisihQty.Name = "CLSelisihQty"
        Me.CLSelisihQty.OptionsColumn.AllowEdit = False
        Me.CLSelisihQty.OptionsColumn.ReadOnly = True
        Me.CLSelisihQty.Visible = True
        Me.CLSelisihQty.VisibleIndex = 6
        Me.CLSelisihQty.Width = 112
        '
        'CLHargaLama
        '
        Me.CLHargaLama.Caption = "Harga Lama"
        Me.CLHargaLama.DisplayFormat.FormatString = "n2"
        Me.CLHargaLama.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.CLHargaLama.FieldName = "HargaLama"
        Me.CLHargaLama.MinWidth = 30
        Me.CLHargaLama.Name = "CLHargaLama"
        Me.CLHargaLama.OptionsColumn.AllowEdit = False
        Me.CLHargaLama.OptionsColumn.ReadOnly = True
        Me.CLHargaLama.Visible = True
        Me.CLHargaLama.VisibleIndex = 7
        Me.CLHargaLama.Width = 135
        '
        'CLHargaBaru
        '
        Me.CLHargaBaru.Caption = "Harga Baru"
        Me.CLHargaBaru.DisplayFormat.FormatString = "n2"
        Me.CLHargaBaru.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.CLHargaBaru.FieldName = "HargaBaru"
        Me.CLHargaBaru.MinWidth = 30
        Me.CLHargaBaru.Name = "CLHargaBaru"
        Me.CLHargaBaru.Visible = True
        Me.CLHargaBaru.VisibleIndex = 8
        Me.CLHargaBaru.Width = 135
        '
        'CLSelisihHarga
        '
        Me.CLSelisihHarga.Caption = "Selisih Harga"
        Me.CLSelisihHarga.DisplayFormat.FormatString = "+0.##;-0.##;0"
        Me.CLSelisihHarga.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.CLSelisihHarga.FieldName = "SelisihHarga"
        Me.CLSelisihHarga.MinWidth = 30
        Me.CLSelisihHarga.Name = "CLSelisihHarga"
        Me.CLSelisihHarga.OptionsColumn.AllowEdit = False
        Me.CLSelisihHarga.OptionsColumn.ReadOnly = True
        Me.CLSelisihHarga.Visible = True
        Me.CLSelisihHarga.VisibleIndex = 9
        Me.CLSelisihHarga.Width = 135
        '
        'CLTotalLama
        '
        Me.CLTotalLama.Caption = "Total Lama"
        Me.CLTotalLama.DisplayFormat.FormatString = "n2"
        Me.CLTotalLama.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.CLTotalLama.FieldName = "TotalLama"
        Me.CLTotalLama.MinWidth = 30
        Me.CLTotalLama.Name = "CLTotalLama"
        Me.CLTotalLama.OptionsColumn.AllowEdit = False
        Me.CLTotalLama.OptionsColumn.ReadOnly = True
        Me.CLTotalLama.Visible = True
        Me.CLTotalLama.VisibleIndex = 10
        Me.CLTotalLama.Width = 142
        '
        'CLTotalBaru
        '
        Me.CLTotalBaru.Caption = "Total Baru"
        Me.CLTotalBaru.DisplayFormat.FormatString = "n2"
        Me.CLTotalBaru.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.CLTotalBaru.FieldName = "TotalBaru"
        Me.CLTotalBaru.MinWidth = 30
        Me.CLTotalBaru.Name = "CLTotalBaru"
        Me.CLTotalBaru.OptionsColumn.AllowEdit = False
        Me.CLTotalBaru.OptionsColumn.ReadOnly = True
        Me.CLTotalBaru.Visible = True
        Me.CLTotalBaru.VisibleIndex = 11
        Me.CLTotalBaru.Width = 142
        '
        'CLDampakNilai
        '
        Me.CLDampakNilai.Caption = "Dampak Nilai"
        Me.CLDampakNilai.DisplayFormat.FormatString = "+0.##;-0.##;0"
        Me.CLDampakNilai.DisplayFormat.FormatType = DevExpress.Utils.FormatType.Numeric
        Me.CLDampakNilai.FieldName = "DampakNilai"
        Me.CLDampakNilai.MinWidth = 30
        Me.CLDampakNilai.Name = "CLDampakNilai"
        Me.CLDampakNilai.OptionsColumn.AllowEdit = False
        Me.CLDampakNilai.OptionsColumn.ReadOnly = True
        Me.CLDampakNilai.Visible = True
        Me.CLDampakNilai.VisibleIndex = 12
        Me.CLDampakNilai.Width = 142
        '
        'CLStatusPerubahan
        '
        Me.CLStatusPerubahan.Caption = "Status Perubahan"
        Me.CLStatusPerubahan.FieldName = "StatusPerubahan"
        Me.CLStatusPerubahan.MinWidth = 157
        Me.CLStatusPerubahan.Name = "CLStatusPerubahan"
        Me.CLStatusPerubahan.OptionsColumn.AllowEdit = False
        Me.CLStatusPerubahan.OptionsColumn.ReadOnly = True
        Me.CLStatusPerubahan.Visible = True
        Me.CLStatusPerubahan.VisibleIndex = 13
        Me.CLStatusPerubahan.Width = 180
        '
        'CLHapus
        '
        Me.CLHapus.Caption = "Hapus"
        Me.CLHapus.ColumnEdit = Me.RepositoryHapus
        Me.CLHapus.MinWidth = 30
        Me.CLHapus.Name = "CLHapus"
        Me.CLHapus.Visible = True
        Me.CLHapus.VisibleIndex = 14
        Me.CLHapus.Width = 82
        '
        'RepositoryHapus
        '
        Me.RepositoryHapus.AutoHeight = False
        Me.RepositoryHapus.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Delete)})
        Me.RepositoryHapus.Name = "RepositoryHapus"
        Me.RepositoryHapus.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'CLKodeBarang
        '
        Me.CLKodeBarang.Caption = "Kode Barang"
        Me.CLKodeBarang.FieldName = "KodeBarang"
        Me.CLKodeBarang.MinWidth = 30
        Me.CLKodeBarang.Name = "CLKodeBarang"
        Me.CLKodeBarang.Width = 112
        '
        'CLKonversi
        '
        Me.CLKonversi.Caption = "Konversi"
        Me.CLKonversi.FieldName = "Konversi"
        Me.CLKonversi.MinWidth = 30
        Me.CLKonversi.Name = "CLKonversi"
        Me.CLKonversi.Width = 112
        '
        'FDEBITNOTEEDIT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(2226, 1345)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.PanelSummary)
        Me.Controls.Add(Me.GroupHeader)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MinimumSize = New System.Drawing.Size(1875, 1172)
        Me.Name = "FDEBITNOTEEDIT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Debit Note Pembelian"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.GroupHeader, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupHeader.ResumeLayout(False)
        Me.GroupHeader.PerformLayout()
        CType(Me.txtKeterangan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtSupplier.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lookupFakturPembelian.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtKodeDebitNote.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelSummary, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSummary.ResumeLayout(False)
        Me.PanelSummary.PerformLayout()
        CType(Me.txtDampakHutang.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDampakPpn.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDampakHpp.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtDampakPersediaan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalBaru.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtTotalLama.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryHapus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupHeader As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtKeterangan As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents LabelControl7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtTanggalDebitNote As System.Windows.Forms.DateTimePicker
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents dtTanggalFaktur As System.Windows.Forms.DateTimePicker
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtSupplier As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lookupFakturPembelian As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtKodeDebitNote As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents PanelSummary As DevExpress.XtraEditors.PanelControl
    Friend WithEvents btnKeluar As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnSimpanEksekusi As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnPreviewDampak As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents lblJumlahBarang As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl17 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtDampakHutang As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl16 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtDampakPpn As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl15 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtDampakHpp As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl14 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtDampakPersediaan As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl13 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTotalBaru As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl12 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtTotalLama As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl11 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl10 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents CLBarcode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLNamaBarang As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLKodeLokasi As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLSatuan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLQtyLama As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLQtyBaru As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLSelisihQty As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLHargaLama As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLHargaBaru As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLSelisihHarga As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLTotalLama As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLTotalBaru As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLDampakNilai As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLStatusPerubahan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLHapus As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryHapus As DevExpress.XtraEditors.Repository.RepositoryItemButtonEdit
    Friend WithEvents CLKodeBarang As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLKonversi As DevExpress.XtraGrid.Columns.GridColumn
End Class
