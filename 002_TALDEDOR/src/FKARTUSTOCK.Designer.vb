<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FKARTUSTOCK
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
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New DevExpress.XtraEditors.LabelControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label9 = New DevExpress.XtraEditors.LabelControl()
        Me.txtsaldoawal = New DevExpress.XtraEditors.TextEdit()
        Me.Label6 = New DevExpress.XtraEditors.LabelControl()
        Me.Label7 = New DevExpress.XtraEditors.LabelControl()
        Me.Label8 = New DevExpress.XtraEditors.LabelControl()
        Me.txtsaldo = New DevExpress.XtraEditors.TextEdit()
        Me.txtsaldokredit = New DevExpress.XtraEditors.TextEdit()
        Me.txtsaldodebet = New DevExpress.XtraEditors.TextEdit()
        Me.Button3 = New DevExpress.XtraEditors.SimpleButton()
        Me.DateTimePicker2 = New DevExpress.XtraEditors.DateEdit()
        Me.DateTimePicker1 = New DevExpress.XtraEditors.DateEdit()
        Me.LookUpEdit2 = New DevExpress.XtraEditors.LookUpEdit()
        Me.LookUpEdit1 = New DevExpress.XtraEditors.LookUpEdit()
        Me.Button2 = New DevExpress.XtraEditors.SimpleButton()
        Me.Button1 = New DevExpress.XtraEditors.SimpleButton()
        Me.Label5 = New DevExpress.XtraEditors.LabelControl()
        Me.Label4 = New DevExpress.XtraEditors.LabelControl()
        Me.Label3 = New DevExpress.XtraEditors.LabelControl()
        Me.CheckBox1 = New DevExpress.XtraEditors.CheckEdit()
        Me.Label2 = New DevExpress.XtraEditors.LabelControl()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.KartuStockBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.DSSTock = New TALDEDOR.DSSTock()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.KodeTransaksi = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Tanggal = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Keterangan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.QtyIn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.QtyOut = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Saldo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.HPP = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.TotalHPP = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.SaldoHPP = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.txtsaldoawal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtsaldo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtsaldokredit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtsaldodebet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateTimePicker2.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateTimePicker2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateTimePicker1.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateTimePicker1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CheckBox1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KartuStockBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DSSTock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1805, 95)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 28)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(263, 46)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "KARTU STOCK"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.txtsaldoawal)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.txtsaldo)
        Me.Panel2.Controls.Add(Me.txtsaldokredit)
        Me.Panel2.Controls.Add(Me.txtsaldodebet)
        Me.Panel2.Controls.Add(Me.Button3)
        Me.Panel2.Controls.Add(Me.DateTimePicker2)
        Me.Panel2.Controls.Add(Me.DateTimePicker1)
        Me.Panel2.Controls.Add(Me.LookUpEdit2)
        Me.Panel2.Controls.Add(Me.LookUpEdit1)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.CheckBox1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 95)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(491, 842)
        Me.Panel2.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 404)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(63, 25)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Saldo"
        '
        'txtsaldoawal
        '
        Me.txtsaldoawal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtsaldoawal.Location = New System.Drawing.Point(212, 401)
        Me.txtsaldoawal.Margin = New System.Windows.Forms.Padding(5)
        Me.txtsaldoawal.Name = "txtsaldoawal"
        Me.txtsaldoawal.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtsaldoawal.Properties.Appearance.Options.UseBackColor = True
        Me.txtsaldoawal.Properties.Appearance.Options.UseTextOptions = True
        Me.txtsaldoawal.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtsaldoawal.Properties.ReadOnly = True
        Me.txtsaldoawal.Size = New System.Drawing.Size(264, 33)
        Me.txtsaldoawal.TabIndex = 24
        Me.txtsaldoawal.EditValue = "0"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 539)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 25)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Saldo"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 491)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 25)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Keluar"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(16, 448)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 25)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Masuk"
        '
        'txtsaldo
        '
        Me.txtsaldo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtsaldo.Location = New System.Drawing.Point(212, 531)
        Me.txtsaldo.Margin = New System.Windows.Forms.Padding(5)
        Me.txtsaldo.Name = "txtsaldo"
        Me.txtsaldo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtsaldo.Properties.Appearance.Options.UseBackColor = True
        Me.txtsaldo.Properties.Appearance.Options.UseTextOptions = True
        Me.txtsaldo.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtsaldo.Properties.ReadOnly = True
        Me.txtsaldo.Size = New System.Drawing.Size(264, 33)
        Me.txtsaldo.TabIndex = 20
        Me.txtsaldo.EditValue = "0"
        '
        'txtsaldokredit
        '
        Me.txtsaldokredit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtsaldokredit.Location = New System.Drawing.Point(212, 488)
        Me.txtsaldokredit.Margin = New System.Windows.Forms.Padding(5)
        Me.txtsaldokredit.Name = "txtsaldokredit"
        Me.txtsaldokredit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtsaldokredit.Properties.Appearance.Options.UseBackColor = True
        Me.txtsaldokredit.Properties.Appearance.Options.UseTextOptions = True
        Me.txtsaldokredit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtsaldokredit.Properties.ReadOnly = True
        Me.txtsaldokredit.Size = New System.Drawing.Size(264, 33)
        Me.txtsaldokredit.TabIndex = 19
        Me.txtsaldokredit.EditValue = "0"
        '
        'txtsaldodebet
        '
        Me.txtsaldodebet.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtsaldodebet.Location = New System.Drawing.Point(212, 445)
        Me.txtsaldodebet.Margin = New System.Windows.Forms.Padding(5)
        Me.txtsaldodebet.Name = "txtsaldodebet"
        Me.txtsaldodebet.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtsaldodebet.Properties.Appearance.Options.UseBackColor = True
        Me.txtsaldodebet.Properties.Appearance.Options.UseTextOptions = True
        Me.txtsaldodebet.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtsaldodebet.Properties.ReadOnly = True
        Me.txtsaldodebet.Size = New System.Drawing.Size(264, 33)
        Me.txtsaldodebet.TabIndex = 18
        Me.txtsaldodebet.EditValue = "0"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(16, 299)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(149, 59)
        Me.Button3.TabIndex = 11
        Me.Button3.Text = "FILTER"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.EditValue = Nothing
        Me.DateTimePicker2.Location = New System.Drawing.Point(212, 244)
        Me.DateTimePicker2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateTimePicker2.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateTimePicker2.Properties.DisplayFormat.FormatString = "dd-MMM-yyyy"
        Me.DateTimePicker2.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateTimePicker2.Properties.EditFormat.FormatString = "dd-MMM-yyyy"
        Me.DateTimePicker2.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateTimePicker2.Size = New System.Drawing.Size(269, 33)
        Me.DateTimePicker2.TabIndex = 10
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.EditValue = Nothing
        Me.DateTimePicker1.Location = New System.Drawing.Point(212, 189)
        Me.DateTimePicker1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateTimePicker1.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateTimePicker1.Properties.DisplayFormat.FormatString = "dd-MMM-yyyy"
        Me.DateTimePicker1.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateTimePicker1.Properties.EditFormat.FormatString = "dd-MMM-yyyy"
        Me.DateTimePicker1.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateTimePicker1.Size = New System.Drawing.Size(269, 33)
        Me.DateTimePicker1.TabIndex = 9
        '
        'LookUpEdit2
        '
        Me.LookUpEdit2.Location = New System.Drawing.Point(212, 125)
        Me.LookUpEdit2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LookUpEdit2.Name = "LookUpEdit2"
        Me.LookUpEdit2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEdit2.Size = New System.Drawing.Size(269, 40)
        Me.LookUpEdit2.TabIndex = 8
        '
        'LookUpEdit1
        '
        Me.LookUpEdit1.Location = New System.Drawing.Point(212, 22)
        Me.LookUpEdit1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.LookUpEdit1.Name = "LookUpEdit1"
        Me.LookUpEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEdit1.Size = New System.Drawing.Size(269, 40)
        Me.LookUpEdit1.TabIndex = 7
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(332, 299)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(149, 59)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "KELUAR"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(176, 299)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(149, 59)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "PRINT"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 250)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(136, 25)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Smp Tanggal"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 195)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(116, 25)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Dr Tanggal"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 140)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 25)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Lokasi"
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(16, 81)
        Me.CheckBox1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Properties.Caption = "Semua Lokasi"
        Me.CheckBox1.Size = New System.Drawing.Size(171, 34)
        Me.CheckBox1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 26)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 25)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Barang"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GridControl1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(491, 95)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1314, 842)
        Me.Panel3.TabIndex = 1
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.KartuStockBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1})
        Me.GridControl1.Size = New System.Drawing.Size(1314, 842)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'KartuStockBindingSource
        '
        Me.KartuStockBindingSource.DataMember = "KartuStock"
        Me.KartuStockBindingSource.DataSource = Me.DSSTock
        '
        'DSSTock
        '
        Me.DSSTock.DataSetName = "DSSTock"
        Me.DSSTock.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.KodeTransaksi, Me.Tanggal, Me.Keterangan, Me.QtyIn, Me.QtyOut, Me.Saldo, Me.HPP, Me.TotalHPP, Me.SaldoHPP})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsCustomization.AllowSort = False
        Me.GridView1.OptionsView.RowAutoHeight = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'KodeTransaksi
        '
        Me.KodeTransaksi.Caption = "KodeTransaksi"
        Me.KodeTransaksi.FieldName = "KodeTransaksi"
        Me.KodeTransaksi.MinWidth = 40
        Me.KodeTransaksi.Name = "KodeTransaksi"
        Me.KodeTransaksi.Visible = True
        Me.KodeTransaksi.VisibleIndex = 0
        Me.KodeTransaksi.Width = 150
        '
        'Tanggal
        '
        Me.Tanggal.Caption = "Tanggal"
        Me.Tanggal.FieldName = "Tanggal"
        Me.Tanggal.MinWidth = 40
        Me.Tanggal.Name = "Tanggal"
        Me.Tanggal.Visible = True
        Me.Tanggal.VisibleIndex = 1
        Me.Tanggal.Width = 150
        '
        'Keterangan
        '
        Me.Keterangan.Caption = "Keterangan"
        Me.Keterangan.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.Keterangan.FieldName = "Keterangan"
        Me.Keterangan.MinWidth = 40
        Me.Keterangan.Name = "Keterangan"
        Me.Keterangan.Visible = True
        Me.Keterangan.VisibleIndex = 2
        Me.Keterangan.Width = 150
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'QtyIn
        '
        Me.QtyIn.Caption = "QtyIn"
        Me.QtyIn.FieldName = "QtyIn"
        Me.QtyIn.MinWidth = 40
        Me.QtyIn.Name = "QtyIn"
        Me.QtyIn.UnboundDataType = GetType(Decimal)
        Me.QtyIn.Visible = True
        Me.QtyIn.VisibleIndex = 3
        Me.QtyIn.Width = 150
        '
        'QtyOut
        '
        Me.QtyOut.Caption = "QtyOut"
        Me.QtyOut.FieldName = "QtyOut"
        Me.QtyOut.MinWidth = 40
        Me.QtyOut.Name = "QtyOut"
        Me.QtyOut.UnboundDataType = GetType(Decimal)
        Me.QtyOut.Visible = True
        Me.QtyOut.VisibleIndex = 4
        Me.QtyOut.Width = 150
        '
        'Saldo
        '
        Me.Saldo.Caption = "Saldo"
        Me.Saldo.FieldName = "Saldo"
        Me.Saldo.MinWidth = 40
        Me.Saldo.Name = "Saldo"
        Me.Saldo.UnboundDataType = GetType(Decimal)
        Me.Saldo.Visible = True
        Me.Saldo.VisibleIndex = 5
        Me.Saldo.Width = 150
        '
        'HPP
        '
        Me.HPP.Caption = "HPP"
        Me.HPP.FieldName = "HPP"
        Me.HPP.MinWidth = 40
        Me.HPP.Name = "HPP"
        Me.HPP.UnboundDataType = GetType(Decimal)
        Me.HPP.Visible = True
        Me.HPP.VisibleIndex = 6
        Me.HPP.Width = 150
        '
        'TotalHPP
        '
        Me.TotalHPP.Caption = "TotalHPP"
        Me.TotalHPP.FieldName = "TotalHPP"
        Me.TotalHPP.MinWidth = 40
        Me.TotalHPP.Name = "TotalHPP"
        Me.TotalHPP.UnboundDataType = GetType(Decimal)
        Me.TotalHPP.Visible = True
        Me.TotalHPP.VisibleIndex = 7
        Me.TotalHPP.Width = 150
        '
        'SaldoHPP
        '
        Me.SaldoHPP.Caption = "SaldoHPP"
        Me.SaldoHPP.FieldName = "SaldoHPP"
        Me.SaldoHPP.MinWidth = 40
        Me.SaldoHPP.Name = "SaldoHPP"
        Me.SaldoHPP.UnboundDataType = GetType(Decimal)
        Me.SaldoHPP.Visible = True
        Me.SaldoHPP.VisibleIndex = 8
        Me.SaldoHPP.Width = 150
        '
        'FKARTUSTOCK
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1805, 937)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "FKARTUSTOCK"
        Me.Text = "KARTU STOCK"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.txtsaldoawal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtsaldo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtsaldokredit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtsaldodebet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateTimePicker2.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateTimePicker2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateTimePicker1.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateTimePicker1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CheckBox1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KartuStockBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DSSTock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Panel2 As Panel
    Friend WithEvents LookUpEdit1 As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Button2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Button1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Label5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Label4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Label3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents CheckBox1 As DevExpress.XtraEditors.CheckEdit
    Friend WithEvents Label2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Panel3 As Panel
    Friend WithEvents DateTimePicker2 As DevExpress.XtraEditors.DateEdit
    Friend WithEvents DateTimePicker1 As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LookUpEdit2 As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Button3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Label6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Label7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Label8 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtsaldo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtsaldokredit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtsaldodebet As DevExpress.XtraEditors.TextEdit
    Friend WithEvents Label9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtsaldoawal As DevExpress.XtraEditors.TextEdit
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents KodeTransaksi As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Tanggal As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Keterangan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents QtyIn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents QtyOut As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Saldo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents HPP As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents TotalHPP As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents SaldoHPP As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents KartuStockBindingSource As BindingSource
    Friend WithEvents DSSTock As TALDEDOR.DSSTock
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
End Class
