<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBUKUBESAR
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
        Me.Panel3 = New DevExpress.XtraEditors.PanelControl()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.BUKUBESARBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.BB_DB = New TALDEDOR.BB_DB()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.KodeTransaksi = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Tanggal = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Keterangan = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.Objek = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.Divisi = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.D = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.K = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Saldo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Button3 = New DevExpress.XtraEditors.SimpleButton()
        Me.DateTimePicker2 = New DevExpress.XtraEditors.DateEdit()
        Me.DateTimePicker1 = New DevExpress.XtraEditors.DateEdit()
        Me.LookUpEdit1 = New DevExpress.XtraEditors.LookUpEdit()
        Me.Button2 = New DevExpress.XtraEditors.SimpleButton()
        Me.Button1 = New DevExpress.XtraEditors.SimpleButton()
        Me.Label5 = New DevExpress.XtraEditors.LabelControl()
        Me.Label4 = New DevExpress.XtraEditors.LabelControl()
        Me.Label2 = New DevExpress.XtraEditors.LabelControl()
        Me.Label1 = New DevExpress.XtraEditors.LabelControl()
        Me.Panel2 = New DevExpress.XtraEditors.PanelControl()
        Me.Label9 = New DevExpress.XtraEditors.LabelControl()
        Me.txtsaldoawal = New DevExpress.XtraEditors.TextEdit()
        Me.Label3 = New DevExpress.XtraEditors.LabelControl()
        Me.Label6 = New DevExpress.XtraEditors.LabelControl()
        Me.Label7 = New DevExpress.XtraEditors.LabelControl()
        Me.txtsaldo = New DevExpress.XtraEditors.TextEdit()
        Me.txtsaldokredit = New DevExpress.XtraEditors.TextEdit()
        Me.txtsaldodebet = New DevExpress.XtraEditors.TextEdit()
        Me.Panel1 = New DevExpress.XtraEditors.PanelControl()
        CType(Me.Panel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BUKUBESARBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BB_DB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateTimePicker2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateTimePicker2.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateTimePicker1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DateTimePicker1.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Panel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.txtsaldoawal.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtsaldo.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtsaldokredit.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtsaldodebet.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Panel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.GridControl1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(490, 97)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1838, 958)
        Me.Panel3.TabIndex = 4
        '
        'GridControl1
        '
        Me.GridControl1.DataSource = Me.BUKUBESARBindingSource
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(3, 3)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoEdit1, Me.RepositoryItemMemoEdit2, Me.RepositoryItemMemoEdit3})
        Me.GridControl1.Size = New System.Drawing.Size(1832, 952)
        Me.GridControl1.TabIndex = 1
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'BUKUBESARBindingSource
        '
        Me.BUKUBESARBindingSource.DataMember = "BUKUBESAR"
        Me.BUKUBESARBindingSource.DataSource = Me.BB_DB
        '
        'BB_DB
        '
        Me.BB_DB.DataSetName = "BB_DB"
        Me.BB_DB.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.KodeTransaksi, Me.Tanggal, Me.Keterangan, Me.Objek, Me.Divisi, Me.D, Me.K, Me.Saldo})
        Me.GridView1.DetailHeight = 547
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsCustomization.AllowGroup = False
        Me.GridView1.OptionsCustomization.AllowSort = False
        Me.GridView1.OptionsEditForm.PopupEditFormWidth = 1371
        Me.GridView1.OptionsView.RowAutoHeight = True
        Me.GridView1.OptionsView.ShowAutoFilterRow = True
        Me.GridView1.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.ShowAlways
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'KodeTransaksi
        '
        Me.KodeTransaksi.Caption = "KodeTransaksi"
        Me.KodeTransaksi.FieldName = "KodeTransaksi"
        Me.KodeTransaksi.MinWidth = 34
        Me.KodeTransaksi.Name = "KodeTransaksi"
        Me.KodeTransaksi.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.KodeTransaksi.Visible = True
        Me.KodeTransaksi.VisibleIndex = 0
        Me.KodeTransaksi.Width = 129
        '
        'Tanggal
        '
        Me.Tanggal.Caption = "Tanggal"
        Me.Tanggal.FieldName = "Tanggal"
        Me.Tanggal.MinWidth = 34
        Me.Tanggal.Name = "Tanggal"
        Me.Tanggal.UnboundType = DevExpress.Data.UnboundColumnType.DateTime
        Me.Tanggal.Visible = True
        Me.Tanggal.VisibleIndex = 1
        Me.Tanggal.Width = 129
        '
        'Keterangan
        '
        Me.Keterangan.Caption = "Keterangan"
        Me.Keterangan.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.Keterangan.FieldName = "Keterangan"
        Me.Keterangan.MinWidth = 39
        Me.Keterangan.Name = "Keterangan"
        Me.Keterangan.Visible = True
        Me.Keterangan.VisibleIndex = 2
        Me.Keterangan.Width = 129
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        Me.RepositoryItemMemoEdit1.ScrollBars = System.Windows.Forms.ScrollBars.None
        '
        'Objek
        '
        Me.Objek.Caption = "Objek"
        Me.Objek.ColumnEdit = Me.RepositoryItemMemoEdit2
        Me.Objek.FieldName = "Objek"
        Me.Objek.MinWidth = 34
        Me.Objek.Name = "Objek"
        Me.Objek.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.Objek.Visible = True
        Me.Objek.VisibleIndex = 3
        Me.Objek.Width = 129
        '
        'RepositoryItemMemoEdit2
        '
        Me.RepositoryItemMemoEdit2.Name = "RepositoryItemMemoEdit2"
        '
        'Divisi
        '
        Me.Divisi.Caption = "Divisi"
        Me.Divisi.ColumnEdit = Me.RepositoryItemMemoEdit3
        Me.Divisi.FieldName = "Divisi"
        Me.Divisi.MinWidth = 40
        Me.Divisi.Name = "Divisi"
        Me.Divisi.Visible = True
        Me.Divisi.VisibleIndex = 4
        Me.Divisi.Width = 150
        '
        'RepositoryItemMemoEdit3
        '
        Me.RepositoryItemMemoEdit3.Name = "RepositoryItemMemoEdit3"
        '
        'D
        '
        Me.D.Caption = "D"
        Me.D.FieldName = "D"
        Me.D.MinWidth = 34
        Me.D.Name = "D"
        Me.D.UnboundDataType = GetType(Decimal)
        Me.D.Visible = True
        Me.D.VisibleIndex = 5
        Me.D.Width = 129
        '
        'K
        '
        Me.K.Caption = "K"
        Me.K.FieldName = "K"
        Me.K.MinWidth = 34
        Me.K.Name = "K"
        Me.K.UnboundDataType = GetType(Decimal)
        Me.K.Visible = True
        Me.K.VisibleIndex = 6
        Me.K.Width = 129
        '
        'Saldo
        '
        Me.Saldo.Caption = "Saldo"
        Me.Saldo.FieldName = "Saldo"
        Me.Saldo.MinWidth = 40
        Me.Saldo.Name = "Saldo"
        Me.Saldo.UnboundDataType = GetType(Decimal)
        Me.Saldo.Visible = True
        Me.Saldo.VisibleIndex = 7
        Me.Saldo.Width = 129
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(12, 161)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(149, 59)
        Me.Button3.TabIndex = 11
        Me.Button3.Text = "FILTER"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.EditValue = Nothing
        Me.DateTimePicker2.Location = New System.Drawing.Point(167, 103)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateTimePicker2.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateTimePicker2.Properties.DisplayFormat.FormatString = "dd/MM/yyyy"
        Me.DateTimePicker2.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateTimePicker2.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.DateTimePicker2.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateTimePicker2.Properties.MaskSettings.Set("mask", "dd/MM/yyyy")
        Me.DateTimePicker2.Size = New System.Drawing.Size(311, 40)
        Me.DateTimePicker2.TabIndex = 10
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.EditValue = Nothing
        Me.DateTimePicker1.Location = New System.Drawing.Point(167, 58)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateTimePicker1.Properties.CalendarTimeProperties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.DateTimePicker1.Properties.DisplayFormat.FormatString = "dd/MM/yyyy"
        Me.DateTimePicker1.Properties.DisplayFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateTimePicker1.Properties.EditFormat.FormatString = "dd/MM/yyyy"
        Me.DateTimePicker1.Properties.EditFormat.FormatType = DevExpress.Utils.FormatType.DateTime
        Me.DateTimePicker1.Properties.MaskSettings.Set("mask", "dd/MM/yyyy")
        Me.DateTimePicker1.Size = New System.Drawing.Size(311, 40)
        Me.DateTimePicker1.TabIndex = 9
        '
        'LookUpEdit1
        '
        Me.LookUpEdit1.Location = New System.Drawing.Point(167, 14)
        Me.LookUpEdit1.Name = "LookUpEdit1"
        Me.LookUpEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEdit1.Size = New System.Drawing.Size(311, 40)
        Me.LookUpEdit1.TabIndex = 7
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(322, 161)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(160, 59)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "KELUAR"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(167, 161)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(149, 59)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "PRINT"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(15, 109)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(124, 25)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Smp Tanggal"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(15, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 25)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Dr Tanggal"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(15, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 25)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Kode Akun"
        '
        'Label1
        '
        Me.Label1.Appearance.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Appearance.Options.UseFont = True
        Me.Label1.Location = New System.Drawing.Point(33, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(214, 45)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "BUKU BESAR"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.txtsaldoawal)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.txtsaldo)
        Me.Panel2.Controls.Add(Me.txtsaldokredit)
        Me.Panel2.Controls.Add(Me.txtsaldodebet)
        Me.Panel2.Controls.Add(Me.Button3)
        Me.Panel2.Controls.Add(Me.DateTimePicker2)
        Me.Panel2.Controls.Add(Me.DateTimePicker1)
        Me.Panel2.Controls.Add(Me.LookUpEdit1)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 97)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(490, 958)
        Me.Panel2.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(22, 253)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(103, 25)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Saldo Awal"
        '
        'txtsaldoawal
        '
        Me.txtsaldoawal.EditValue = "0"
        Me.txtsaldoawal.Enabled = False
        Me.txtsaldoawal.Location = New System.Drawing.Point(167, 245)
        Me.txtsaldoawal.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtsaldoawal.Name = "txtsaldoawal"
        Me.txtsaldoawal.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtsaldoawal.Properties.Appearance.Options.UseBackColor = True
        Me.txtsaldoawal.Properties.Appearance.Options.UseTextOptions = True
        Me.txtsaldoawal.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtsaldoawal.Size = New System.Drawing.Size(311, 40)
        Me.txtsaldoawal.TabIndex = 18
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(22, 387)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 25)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Saldo Akhir"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(22, 343)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 25)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Kredit"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(22, 300)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 25)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Debet"
        '
        'txtsaldo
        '
        Me.txtsaldo.EditValue = "0"
        Me.txtsaldo.Enabled = False
        Me.txtsaldo.Location = New System.Drawing.Point(167, 379)
        Me.txtsaldo.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtsaldo.Name = "txtsaldo"
        Me.txtsaldo.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtsaldo.Properties.Appearance.Options.UseBackColor = True
        Me.txtsaldo.Properties.Appearance.Options.UseTextOptions = True
        Me.txtsaldo.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtsaldo.Size = New System.Drawing.Size(311, 40)
        Me.txtsaldo.TabIndex = 14
        '
        'txtsaldokredit
        '
        Me.txtsaldokredit.EditValue = "0"
        Me.txtsaldokredit.Enabled = False
        Me.txtsaldokredit.Location = New System.Drawing.Point(167, 335)
        Me.txtsaldokredit.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtsaldokredit.Name = "txtsaldokredit"
        Me.txtsaldokredit.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtsaldokredit.Properties.Appearance.Options.UseBackColor = True
        Me.txtsaldokredit.Properties.Appearance.Options.UseTextOptions = True
        Me.txtsaldokredit.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtsaldokredit.Size = New System.Drawing.Size(311, 40)
        Me.txtsaldokredit.TabIndex = 13
        '
        'txtsaldodebet
        '
        Me.txtsaldodebet.EditValue = "0"
        Me.txtsaldodebet.Enabled = False
        Me.txtsaldodebet.Location = New System.Drawing.Point(167, 292)
        Me.txtsaldodebet.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.txtsaldodebet.Name = "txtsaldodebet"
        Me.txtsaldodebet.Properties.Appearance.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtsaldodebet.Properties.Appearance.Options.UseBackColor = True
        Me.txtsaldodebet.Properties.Appearance.Options.UseTextOptions = True
        Me.txtsaldodebet.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.txtsaldodebet.Size = New System.Drawing.Size(311, 40)
        Me.txtsaldodebet.TabIndex = 12
        '
        'Panel1
        '
        Me.Panel1.Appearance.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel1.Appearance.Options.UseBackColor = True
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(2328, 97)
        Me.Panel1.TabIndex = 3
        '
        'FBUKUBESAR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(2328, 1055)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.Name = "FBUKUBESAR"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BUKU BESAR"
        CType(Me.Panel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BUKUBESARBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BB_DB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateTimePicker2.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateTimePicker2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateTimePicker1.Properties.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DateTimePicker1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Panel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.txtsaldoawal.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtsaldo.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtsaldokredit.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtsaldodebet.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Panel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel3 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents Button3 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents DateTimePicker2 As DevExpress.XtraEditors.DateEdit
    Friend WithEvents DateTimePicker1 As DevExpress.XtraEditors.DateEdit
    Friend WithEvents LookUpEdit1 As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Button2 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Button1 As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents Label5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Label4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Label2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Label1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Panel2 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents Panel1 As DevExpress.XtraEditors.PanelControl
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents Label3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Label6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Label7 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtsaldo As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtsaldokredit As DevExpress.XtraEditors.TextEdit
    Friend WithEvents txtsaldodebet As DevExpress.XtraEditors.TextEdit
    Friend WithEvents KodeTransaksi As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Tanggal As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents D As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents K As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Keterangan As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Saldo As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents BUKUBESARBindingSource As BindingSource
    Friend WithEvents BB_DB As TALDEDOR.BB_DB
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents Divisi As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Label9 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtsaldoawal As DevExpress.XtraEditors.TextEdit
    Friend WithEvents RepositoryItemMemoEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents RepositoryItemMemoEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Private WithEvents Objek As DevExpress.XtraGrid.Columns.GridColumn
End Class
