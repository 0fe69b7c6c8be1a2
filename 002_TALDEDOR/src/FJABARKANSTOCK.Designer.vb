<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FJABARKANSTOCK
    Inherits System.Windows.Forms.Form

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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LookupPelanggan = New DevExpress.XtraEditors.LookUpEdit()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtsaldo = New System.Windows.Forms.TextBox()
        Me.txtsaldokredit = New System.Windows.Forms.TextBox()
        Me.txtsaldodebet = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.sampaitanggal = New System.Windows.Forms.DateTimePicker()
        Me.dttanggal = New System.Windows.Forms.DateTimePicker()
        Me.LookUpLokasi = New DevExpress.XtraEditors.LookUpEdit()
        Me.LookUpBarang = New DevExpress.XtraEditors.LookUpEdit()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.kodesi = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.tanggalfaktur = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.qtyin = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.qtyout = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.saldo = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.LookupPelanggan.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpLokasi.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LookUpBarang.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(983, 61)
        Me.Panel1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(19, 18)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(245, 29)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "JABARKAN STOCK DO"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LookupPelanggan)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.txtsaldo)
        Me.Panel2.Controls.Add(Me.txtsaldokredit)
        Me.Panel2.Controls.Add(Me.txtsaldodebet)
        Me.Panel2.Controls.Add(Me.Button3)
        Me.Panel2.Controls.Add(Me.sampaitanggal)
        Me.Panel2.Controls.Add(Me.dttanggal)
        Me.Panel2.Controls.Add(Me.LookUpLokasi)
        Me.Panel2.Controls.Add(Me.LookUpBarang)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 61)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(286, 475)
        Me.Panel2.TabIndex = 2
        '
        'LookupPelanggan
        '
        Me.LookupPelanggan.Location = New System.Drawing.Point(126, 62)
        Me.LookupPelanggan.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.LookupPelanggan.Name = "LookupPelanggan"
        Me.LookupPelanggan.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookupPelanggan.Size = New System.Drawing.Size(155, 22)
        Me.LookupPelanggan.TabIndex = 25
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 65)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 17)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Pelanggan"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 373)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 17)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Saldo"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 341)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 17)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Keluar"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 312)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 17)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Masuk"
        '
        'txtsaldo
        '
        Me.txtsaldo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtsaldo.Location = New System.Drawing.Point(124, 367)
        Me.txtsaldo.Name = "txtsaldo"
        Me.txtsaldo.Size = New System.Drawing.Size(156, 22)
        Me.txtsaldo.TabIndex = 20
        Me.txtsaldo.Text = "0"
        Me.txtsaldo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtsaldokredit
        '
        Me.txtsaldokredit.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtsaldokredit.Location = New System.Drawing.Point(124, 338)
        Me.txtsaldokredit.Name = "txtsaldokredit"
        Me.txtsaldokredit.Size = New System.Drawing.Size(156, 22)
        Me.txtsaldokredit.TabIndex = 19
        Me.txtsaldokredit.Text = "0"
        Me.txtsaldokredit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtsaldodebet
        '
        Me.txtsaldodebet.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtsaldodebet.Location = New System.Drawing.Point(124, 309)
        Me.txtsaldodebet.Name = "txtsaldodebet"
        Me.txtsaldodebet.Size = New System.Drawing.Size(156, 22)
        Me.txtsaldodebet.TabIndex = 18
        Me.txtsaldodebet.Text = "0"
        Me.txtsaldodebet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(9, 260)
        Me.Button3.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(87, 38)
        Me.Button3.TabIndex = 11
        Me.Button3.Text = "FILTER"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'sampaitanggal
        '
        Me.sampaitanggal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.sampaitanggal.Location = New System.Drawing.Point(125, 207)
        Me.sampaitanggal.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.sampaitanggal.Name = "sampaitanggal"
        Me.sampaitanggal.Size = New System.Drawing.Size(156, 22)
        Me.sampaitanggal.TabIndex = 10
        '
        'dttanggal
        '
        Me.dttanggal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dttanggal.Location = New System.Drawing.Point(126, 160)
        Me.dttanggal.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.dttanggal.Name = "dttanggal"
        Me.dttanggal.Size = New System.Drawing.Size(156, 22)
        Me.dttanggal.TabIndex = 9
        '
        'LookUpLokasi
        '
        Me.LookUpLokasi.Location = New System.Drawing.Point(126, 111)
        Me.LookUpLokasi.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.LookUpLokasi.Name = "LookUpLokasi"
        Me.LookUpLokasi.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpLokasi.Size = New System.Drawing.Size(155, 22)
        Me.LookUpLokasi.TabIndex = 8
        '
        'LookUpBarang
        '
        Me.LookUpBarang.Location = New System.Drawing.Point(125, 14)
        Me.LookUpBarang.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.LookUpBarang.Name = "LookUpBarang"
        Me.LookUpBarang.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpBarang.Size = New System.Drawing.Size(157, 22)
        Me.LookUpBarang.TabIndex = 7
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(194, 260)
        Me.Button2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(87, 38)
        Me.Button2.TabIndex = 6
        Me.Button2.Text = "KELUAR"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(103, 260)
        Me.Button1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(87, 38)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "PRINT"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 212)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 17)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Smp Tanggal"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 165)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 17)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Dr Tanggal"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 114)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 17)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Lokasi"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 17)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 17)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Barang"
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GridControl1.Location = New System.Drawing.Point(286, 61)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(697, 475)
        Me.GridControl1.TabIndex = 3
        Me.GridControl1.UseEmbeddedNavigator = True
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.kodesi, Me.tanggalfaktur, Me.qtyin, Me.qtyout, Me.saldo})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsCustomization.AllowGroup = False
        Me.GridView1.OptionsView.ShowAutoFilterRow = True
        Me.GridView1.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.ShowAlways
        Me.GridView1.OptionsView.ShowGroupPanel = False
        '
        'kodesi
        '
        Me.kodesi.Caption = "kodesi"
        Me.kodesi.FieldName = "kodesi"
        Me.kodesi.Name = "kodesi"
        Me.kodesi.UnboundType = DevExpress.Data.UnboundColumnType.[String]
        Me.kodesi.Visible = True
        Me.kodesi.VisibleIndex = 0
        '
        'tanggalfaktur
        '
        Me.tanggalfaktur.Caption = "tanggalfaktur"
        Me.tanggalfaktur.FieldName = "tanggalfaktur"
        Me.tanggalfaktur.Name = "tanggalfaktur"
        Me.tanggalfaktur.UnboundType = DevExpress.Data.UnboundColumnType.DateTime
        Me.tanggalfaktur.Visible = True
        Me.tanggalfaktur.VisibleIndex = 1
        '
        'qtyin
        '
        Me.qtyin.Caption = "qtyin"
        Me.qtyin.FieldName = "qtyin"
        Me.qtyin.Name = "qtyin"
        Me.qtyin.UnboundType = DevExpress.Data.UnboundColumnType.Decimal
        Me.qtyin.Visible = True
        Me.qtyin.VisibleIndex = 2
        '
        'qtyout
        '
        Me.qtyout.Caption = "qtyout"
        Me.qtyout.FieldName = "qtyout"
        Me.qtyout.Name = "qtyout"
        Me.qtyout.UnboundType = DevExpress.Data.UnboundColumnType.Decimal
        Me.qtyout.Visible = True
        Me.qtyout.VisibleIndex = 3
        '
        'saldo
        '
        Me.saldo.Caption = "saldo"
        Me.saldo.FieldName = "saldo"
        Me.saldo.Name = "saldo"
        Me.saldo.UnboundType = DevExpress.Data.UnboundColumnType.Decimal
        Me.saldo.Visible = True
        Me.saldo.VisibleIndex = 4
        '
        'FJABARKANSTOCK
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(983, 536)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FJABARKANSTOCK"
        Me.Text = "FJABARKANSTOCK"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.LookupPelanggan.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpLokasi.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LookUpBarang.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents txtsaldo As TextBox
    Friend WithEvents txtsaldokredit As TextBox
    Friend WithEvents txtsaldodebet As TextBox
    Friend WithEvents Button3 As Button
    Friend WithEvents sampaitanggal As DateTimePicker
    Friend WithEvents dttanggal As DateTimePicker
    Friend WithEvents LookUpLokasi As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents LookUpBarang As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Button2 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents LookupPelanggan As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Label9 As Label
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents kodesi As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents tanggalfaktur As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents qtyin As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents qtyout As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents saldo As DevExpress.XtraGrid.Columns.GridColumn
End Class
