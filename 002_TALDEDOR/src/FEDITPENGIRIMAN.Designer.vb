<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEDITPENGIRIMAN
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ComboBoxEdit2 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.ComboBoxEdit1 = New DevExpress.XtraEditors.ComboBoxEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtkodepo = New System.Windows.Forms.TextBox()
        Me.dttanggal = New System.Windows.Forms.DateTimePicker()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Chsampaitanggal = New System.Windows.Forms.CheckBox()
        Me.Chdrtanggal = New System.Windows.Forms.CheckBox()
        Me.LookUpEdit2 = New DevExpress.XtraEditors.LookUpEdit()
        Me.Chjalursales = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lbltotal = New DevExpress.XtraEditors.LabelControl()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblitem = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CENTANGSEMUAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UNCENTANGSEMUAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CHPELANGGAN = New System.Windows.Forms.CheckBox()
        Me.txtfilterpelanggan = New System.Windows.Forms.TextBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.ComboBoxEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxEdit1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.LookUpEdit2.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1746, 55)
        Me.Panel1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(14, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(333, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "PENGIRIMAN BARANG"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel3.Controls.Add(Me.Button1)
        Me.Panel3.Controls.Add(Me.Button2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 782)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1746, 74)
        Me.Panel3.TabIndex = 2
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(23, 7)
        Me.Button1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(153, 54)
        Me.Button1.TabIndex = 135
        Me.Button1.Text = "SIMPAN"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(1620, 7)
        Me.Button2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(112, 54)
        Me.Button2.TabIndex = 136
        Me.Button2.Text = "KELUAR"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ComboBoxEdit2)
        Me.Panel2.Controls.Add(Me.ComboBoxEdit1)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.TextBox1)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.txtkodepo)
        Me.Panel2.Controls.Add(Me.dttanggal)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 55)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(366, 727)
        Me.Panel2.TabIndex = 165
        '
        'ComboBoxEdit2
        '
        Me.ComboBoxEdit2.Location = New System.Drawing.Point(121, 98)
        Me.ComboBoxEdit2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxEdit2.Name = "ComboBoxEdit2"
        Me.ComboBoxEdit2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit2.Size = New System.Drawing.Size(226, 32)
        Me.ComboBoxEdit2.TabIndex = 167
        '
        'ComboBoxEdit1
        '
        Me.ComboBoxEdit1.Location = New System.Drawing.Point(121, 60)
        Me.ComboBoxEdit1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxEdit1.Name = "ComboBoxEdit1"
        Me.ComboBoxEdit1.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.ComboBoxEdit1.Size = New System.Drawing.Size(226, 32)
        Me.ComboBoxEdit1.TabIndex = 166
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 189)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 22)
        Me.Label2.TabIndex = 165
        Me.Label2.Text = "Keterangan"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(8, 214)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(338, 108)
        Me.TextBox1.TabIndex = 164
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(4, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(83, 22)
        Me.Label9.TabIndex = 154
        Me.Label9.Text = "No. Kirim"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(4, 62)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(50, 22)
        Me.Label10.TabIndex = 156
        Me.Label10.Text = "Sopir"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(6, 100)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(74, 22)
        Me.Label23.TabIndex = 162
        Me.Label23.Text = "No Truk"
        '
        'txtkodepo
        '
        Me.txtkodepo.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtkodepo.Enabled = False
        Me.txtkodepo.Location = New System.Drawing.Point(121, 25)
        Me.txtkodepo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtkodepo.Name = "txtkodepo"
        Me.txtkodepo.Size = New System.Drawing.Size(225, 27)
        Me.txtkodepo.TabIndex = 155
        '
        'dttanggal
        '
        Me.dttanggal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dttanggal.Location = New System.Drawing.Point(121, 141)
        Me.dttanggal.Name = "dttanggal"
        Me.dttanggal.Size = New System.Drawing.Size(225, 27)
        Me.dttanggal.TabIndex = 160
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(4, 142)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(73, 22)
        Me.Label21.TabIndex = 158
        Me.Label21.Text = "Tanggal"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Button4)
        Me.Panel5.Controls.Add(Me.txtfilterpelanggan)
        Me.Panel5.Controls.Add(Me.CHPELANGGAN)
        Me.Panel5.Controls.Add(Me.Button3)
        Me.Panel5.Controls.Add(Me.DateTimePicker2)
        Me.Panel5.Controls.Add(Me.DateTimePicker1)
        Me.Panel5.Controls.Add(Me.Chsampaitanggal)
        Me.Panel5.Controls.Add(Me.Chdrtanggal)
        Me.Panel5.Controls.Add(Me.LookUpEdit2)
        Me.Panel5.Controls.Add(Me.Chjalursales)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(366, 55)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1380, 127)
        Me.Panel5.TabIndex = 167
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(1173, 32)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(161, 52)
        Me.Button3.TabIndex = 173
        Me.Button3.Text = "APPLY"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker2.Location = New System.Drawing.Point(928, 69)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(225, 27)
        Me.DateTimePicker2.TabIndex = 172
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(928, 32)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(225, 27)
        Me.DateTimePicker1.TabIndex = 171
        '
        'Chsampaitanggal
        '
        Me.Chsampaitanggal.AutoSize = True
        Me.Chsampaitanggal.Checked = True
        Me.Chsampaitanggal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chsampaitanggal.Enabled = False
        Me.Chsampaitanggal.Location = New System.Drawing.Point(772, 74)
        Me.Chsampaitanggal.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Chsampaitanggal.Name = "Chsampaitanggal"
        Me.Chsampaitanggal.Size = New System.Drawing.Size(149, 23)
        Me.Chsampaitanggal.TabIndex = 170
        Me.Chsampaitanggal.Text = "Sampai Tanggal"
        Me.Chsampaitanggal.UseVisualStyleBackColor = True
        '
        'Chdrtanggal
        '
        Me.Chdrtanggal.AutoSize = True
        Me.Chdrtanggal.Checked = True
        Me.Chdrtanggal.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chdrtanggal.Enabled = False
        Me.Chdrtanggal.Location = New System.Drawing.Point(772, 36)
        Me.Chdrtanggal.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Chdrtanggal.Name = "Chdrtanggal"
        Me.Chdrtanggal.Size = New System.Drawing.Size(126, 23)
        Me.Chdrtanggal.TabIndex = 169
        Me.Chdrtanggal.Text = "Dari Tanggal"
        Me.Chdrtanggal.UseVisualStyleBackColor = True
        '
        'LookUpEdit2
        '
        Me.LookUpEdit2.Location = New System.Drawing.Point(565, 35)
        Me.LookUpEdit2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LookUpEdit2.Name = "LookUpEdit2"
        Me.LookUpEdit2.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.LookUpEdit2.Size = New System.Drawing.Size(187, 32)
        Me.LookUpEdit2.TabIndex = 166
        '
        'Chjalursales
        '
        Me.Chjalursales.AutoSize = True
        Me.Chjalursales.Location = New System.Drawing.Point(448, 41)
        Me.Chjalursales.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Chjalursales.Name = "Chjalursales"
        Me.Chjalursales.Size = New System.Drawing.Size(110, 23)
        Me.Chjalursales.TabIndex = 168
        Me.Chjalursales.Text = "Jalur Sales"
        Me.Chjalursales.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 22)
        Me.Label3.TabIndex = 166
        Me.Label3.Text = "Filter ::"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lbltotal)
        Me.Panel4.Controls.Add(Me.Label20)
        Me.Panel4.Controls.Add(Me.Label19)
        Me.Panel4.Controls.Add(Me.lblitem)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(366, 708)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1380, 74)
        Me.Panel4.TabIndex = 168
        '
        'lbltotal
        '
        Me.lbltotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbltotal.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltotal.Appearance.Options.UseFont = True
        Me.lbltotal.Appearance.Options.UseTextOptions = True
        Me.lbltotal.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.lbltotal.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.Horizontal
        Me.lbltotal.Location = New System.Drawing.Point(1220, 17)
        Me.lbltotal.Name = "lbltotal"
        Me.lbltotal.Size = New System.Drawing.Size(145, 28)
        Me.lbltotal.TabIndex = 167
        Me.lbltotal.Text = "0"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(26, 17)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(101, 19)
        Me.Label20.TabIndex = 164
        Me.Label20.Text = "Banyak item:"
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(1138, 17)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(31, 29)
        Me.Label19.TabIndex = 162
        Me.Label19.Text = "::"
        '
        'lblitem
        '
        Me.lblitem.AutoSize = True
        Me.lblitem.Location = New System.Drawing.Point(156, 17)
        Me.lblitem.Name = "lblitem"
        Me.lblitem.Size = New System.Drawing.Size(18, 19)
        Me.lblitem.TabIndex = 158
        Me.lblitem.Text = "0"
        Me.lblitem.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(1053, 17)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(74, 29)
        Me.Label14.TabIndex = 157
        Me.Label14.Text = "Total"
        '
        'ListView1
        '
        Me.ListView1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ListView1.CheckBoxes = True
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.ForeColor = System.Drawing.Color.Black
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(366, 182)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(1380, 526)
        Me.ListView1.TabIndex = 169
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.List
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CENTANGSEMUAToolStripMenuItem, Me.UNCENTANGSEMUAToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(252, 68)
        '
        'CENTANGSEMUAToolStripMenuItem
        '
        Me.CENTANGSEMUAToolStripMenuItem.Name = "CENTANGSEMUAToolStripMenuItem"
        Me.CENTANGSEMUAToolStripMenuItem.Size = New System.Drawing.Size(251, 32)
        Me.CENTANGSEMUAToolStripMenuItem.Text = "CENTANG SEMUA"
        '
        'UNCENTANGSEMUAToolStripMenuItem
        '
        Me.UNCENTANGSEMUAToolStripMenuItem.Name = "UNCENTANGSEMUAToolStripMenuItem"
        Me.UNCENTANGSEMUAToolStripMenuItem.Size = New System.Drawing.Size(251, 32)
        Me.UNCENTANGSEMUAToolStripMenuItem.Text = "UNCENTANG SEMUA"
        '
        'CHPELANGGAN
        '
        Me.CHPELANGGAN.AutoSize = True
        Me.CHPELANGGAN.Location = New System.Drawing.Point(7, 41)
        Me.CHPELANGGAN.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.CHPELANGGAN.Name = "CHPELANGGAN"
        Me.CHPELANGGAN.Size = New System.Drawing.Size(108, 23)
        Me.CHPELANGGAN.TabIndex = 229
        Me.CHPELANGGAN.Text = "Pelanggan"
        Me.CHPELANGGAN.UseVisualStyleBackColor = True
        '
        'txtfilterpelanggan
        '
        Me.txtfilterpelanggan.Location = New System.Drawing.Point(120, 41)
        Me.txtfilterpelanggan.Margin = New System.Windows.Forms.Padding(2)
        Me.txtfilterpelanggan.Multiline = True
        Me.txtfilterpelanggan.Name = "txtfilterpelanggan"
        Me.txtfilterpelanggan.Size = New System.Drawing.Size(304, 74)
        Me.txtfilterpelanggan.TabIndex = 237
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(391, 4)
        Me.Button4.Margin = New System.Windows.Forms.Padding(2)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(33, 34)
        Me.Button4.TabIndex = 238
        Me.Button4.Text = "+"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'FEDITPENGIRIMAN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1746, 856)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "FEDITPENGIRIMAN"
        Me.Text = "PENGIRIMAN BARANG"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.ComboBoxEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxEdit1.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.LookUpEdit2.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtkodepo As System.Windows.Forms.TextBox
    Friend WithEvents dttanggal As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lbltotal As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblitem As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Chsampaitanggal As System.Windows.Forms.CheckBox
    Friend WithEvents Chdrtanggal As System.Windows.Forms.CheckBox
    Friend WithEvents LookUpEdit2 As DevExpress.XtraEditors.LookUpEdit
    Friend WithEvents Chjalursales As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents ComboBoxEdit2 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ComboBoxEdit1 As DevExpress.XtraEditors.ComboBoxEdit
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CENTANGSEMUAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UNCENTANGSEMUAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CHPELANGGAN As System.Windows.Forms.CheckBox
    Friend WithEvents txtfilterpelanggan As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
End Class
