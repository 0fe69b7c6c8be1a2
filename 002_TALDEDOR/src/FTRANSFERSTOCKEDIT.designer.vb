<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FTRANSFERSTOCKEDIT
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FTRANSFERSTOCKEDIT))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New DevExpress.XtraEditors.PanelControl()
        Me.Button1 = New DevExpress.XtraEditors.SimpleButton()
        Me.Button2 = New DevExpress.XtraEditors.SimpleButton()
        Me.Panel3 = New DevExpress.XtraEditors.GroupControl()
        Me.LookUpEdit1 = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtketerangan = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dttanggal = New System.Windows.Forms.DateTimePicker()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtkodepo = New DevExpress.XtraEditors.TextEdit()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.CLBarcode = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLNamaBarang = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLQty = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLSatuan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLHarga = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLTotalHarga = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CLLokasi = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl()
        Me.txttotalakhir = New DevExpress.XtraEditors.TextEdit()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.Panel5 = New DevExpress.XtraEditors.PanelControl()
        Me.Panel1.SuspendLayout()
        CType(Me.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Panel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtkodepo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txttotalakhir.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Panel5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(2328, 0)
        Me.Panel1.TabIndex = 154
        Me.Panel1.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(373, 42)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "TRANSFER STOCK"
        '
        'Panel2
        '
        Me.Panel2.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Panel2.Appearance.Options.UseBackColor = True
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(0, 0)
        Me.Panel2.TabIndex = 172
        Me.Panel2.Visible = False
        '
        'Button1
        '
        Me.Button1.ImageOptions.SvgImage = CType(resources.GetObject("Button1.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.Button1.Location = New System.Drawing.Point(29, 124)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(171, 70)
        Me.Button1.TabIndex = 172
        Me.Button1.Text = "SIMPAN"
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.ImageOptions.SvgImage = CType(resources.GetObject("Button2.ImageOptions.SvgImage"), DevExpress.Utils.Svg.SvgImage)
        Me.Button2.Location = New System.Drawing.Point(564, 124)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(171, 70)
        Me.Button2.TabIndex = 173
        Me.Button2.Text = "KELUAR"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.LookUpEdit1)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.txtketerangan)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.dttanggal)
        Me.Panel3.Controls.Add(Me.Label21)
        Me.Panel3.Controls.Add(Me.txtkodepo)
        Me.Panel3.Controls.Add(Me.Label9)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(5)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(2328, 228)
        Me.Panel3.TabIndex = 175
        Me.Panel3.Text = "TRANSFER STOCK"
        '
        'LookUpEdit1
        '
        Me.LookUpEdit1.Location = New System.Drawing.Point(188, 137)
        Me.LookUpEdit1.Margin = New System.Windows.Forms.Padding(5)
        Me.LookUpEdit1.Name = "LookUpEdit1"
        Me.LookUpEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEdit1.Size = New System.Drawing.Size(402, 40)
        Me.LookUpEdit1.TabIndex = 98
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(25, 143)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 25)
        Me.Label6.TabIndex = 93
        Me.Label6.Text = "Lokasi"
        '
        'txtketerangan
        '
        Me.txtketerangan.Location = New System.Drawing.Point(674, 74)
        Me.txtketerangan.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.txtketerangan.Multiline = True
        Me.txtketerangan.Name = "txtketerangan"
        Me.txtketerangan.Size = New System.Drawing.Size(1170, 123)
        Me.txtketerangan.TabIndex = 92
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(679, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(119, 25)
        Me.Label5.TabIndex = 91
        Me.Label5.Text = "Keterangan"
        '
        'dttanggal
        '
        Me.dttanggal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dttanggal.Location = New System.Drawing.Point(188, 94)
        Me.dttanggal.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.dttanggal.Name = "dttanggal"
        Me.dttanggal.Size = New System.Drawing.Size(402, 33)
        Me.dttanggal.TabIndex = 88
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(25, 99)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(87, 25)
        Me.Label21.TabIndex = 87
        Me.Label21.Text = "Tanggal"
        '
        'txtkodepo
        '
        Me.txtkodepo.Location = New System.Drawing.Point(188, 48)
        Me.txtkodepo.Name = "txtkodepo"
        Me.txtkodepo.Size = New System.Drawing.Size(402, 40)
        Me.txtkodepo.TabIndex = 86
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(25, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 25)
        Me.Label9.TabIndex = 85
        Me.Label9.Text = "No. Transfer"
        '
        'ListView1
        '
        Me.ListView1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(0, 228)
        Me.ListView1.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(2328, 899)
        Me.ListView1.TabIndex = 190
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.Visible = False
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(5)
        Me.GridControl1.Location = New System.Drawing.Point(0, 228)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(5)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(2328, 693)
        Me.GridControl1.TabIndex = 192
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.CLBarcode, Me.CLNamaBarang, Me.CLQty, Me.CLSatuan, Me.CLHarga, Me.CLTotalHarga, Me.CLLokasi})
        Me.GridView1.DetailHeight = 547
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsEditForm.PopupEditFormWidth = 1371
        Me.GridView1.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'CLBarcode
        '
        Me.CLBarcode.Caption = "Barcode"
        Me.CLBarcode.FieldName = "kodebarang"
        Me.CLBarcode.MinWidth = 43
        Me.CLBarcode.Name = "CLBarcode"
        Me.CLBarcode.Visible = True
        Me.CLBarcode.VisibleIndex = 0
        Me.CLBarcode.Width = 240
        '
        'CLNamaBarang
        '
        Me.CLNamaBarang.Caption = "NamaBarang"
        Me.CLNamaBarang.FieldName = "namabarang"
        Me.CLNamaBarang.MinWidth = 43
        Me.CLNamaBarang.Name = "CLNamaBarang"
        Me.CLNamaBarang.Visible = True
        Me.CLNamaBarang.VisibleIndex = 1
        Me.CLNamaBarang.Width = 651
        '
        'CLQty
        '
        Me.CLQty.Caption = "Qty"
        Me.CLQty.FieldName = "qty"
        Me.CLQty.MinWidth = 43
        Me.CLQty.Name = "CLQty"
        Me.CLQty.Visible = True
        Me.CLQty.VisibleIndex = 2
        Me.CLQty.Width = 154
        '
        'CLSatuan
        '
        Me.CLSatuan.Caption = "Satuan"
        Me.CLSatuan.FieldName = "satuan"
        Me.CLSatuan.MinWidth = 43
        Me.CLSatuan.Name = "CLSatuan"
        Me.CLSatuan.Visible = True
        Me.CLSatuan.VisibleIndex = 3
        Me.CLSatuan.Width = 171
        '
        'CLHarga
        '
        Me.CLHarga.Caption = "Harga"
        Me.CLHarga.FieldName = "harga"
        Me.CLHarga.MinWidth = 43
        Me.CLHarga.Name = "CLHarga"
        Me.CLHarga.Visible = True
        Me.CLHarga.VisibleIndex = 4
        Me.CLHarga.Width = 206
        '
        'CLTotalHarga
        '
        Me.CLTotalHarga.Caption = "Total"
        Me.CLTotalHarga.FieldName = "totalharga"
        Me.CLTotalHarga.MinWidth = 43
        Me.CLTotalHarga.Name = "CLTotalHarga"
        Me.CLTotalHarga.Visible = True
        Me.CLTotalHarga.VisibleIndex = 5
        Me.CLTotalHarga.Width = 206
        '
        'CLLokasi
        '
        Me.CLLokasi.Caption = "Lokasi"
        Me.CLLokasi.FieldName = "kodelokasi"
        Me.CLLokasi.MinWidth = 43
        Me.CLLokasi.Name = "CLLokasi"
        Me.CLLokasi.Visible = True
        Me.CLLokasi.VisibleIndex = 6
        Me.CLLokasi.Width = 189
        '
        'LabelControl5
        '
        Me.LabelControl5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelControl5.Location = New System.Drawing.Point(1797, 28)
        Me.LabelControl5.Name = "LabelControl5"
        Me.LabelControl5.Size = New System.Drawing.Size(101, 25)
        Me.LabelControl5.TabIndex = 188
        Me.LabelControl5.Text = "Total Akhir"
        '
        'txttotalakhir
        '
        Me.txttotalakhir.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txttotalakhir.EditValue = "0"
        Me.txttotalakhir.Enabled = False
        Me.txttotalakhir.Location = New System.Drawing.Point(1960, 13)
        Me.txttotalakhir.Name = "txttotalakhir"
        Me.txttotalakhir.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txttotalakhir.Properties.Appearance.Options.UseBackColor = True
        Me.txttotalakhir.Properties.Appearance.Options.UseTextOptions = True
        Me.txttotalakhir.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txttotalakhir.Size = New System.Drawing.Size(299, 40)
        Me.txttotalakhir.TabIndex = 189
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.Panel5.Controls.Add(Me.txttotalakhir)
        Me.Panel5.Controls.Add(Me.LabelControl5)
        Me.Panel5.Controls.Add(Me.Button1)
        Me.Panel5.Controls.Add(Me.Button2)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 921)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(5)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(2328, 206)
        Me.Panel5.TabIndex = 191
        '
        'FTRANSFERSTOCKEDIT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(2328, 1127)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "FTRANSFERSTOCKEDIT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TRANSFER STOCK EDIT"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Panel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtkodepo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txttotalakhir.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Panel5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents Button1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Button2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Panel3 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtketerangan As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dttanggal As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtkodepo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents CLBarcode As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLNamaBarang As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLQty As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLSatuan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLHarga As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLTotalHarga As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CLLokasi As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txttotalakhir As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LookUpEdit1 As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Panel5 As DevExpress.XtraEditors.PanelControl
End Class
